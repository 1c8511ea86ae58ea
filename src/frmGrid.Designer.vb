<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrid
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGrid))
        Me.lblFeatures = New System.Windows.Forms.Label()
        Me.grdFeatures = New System.Windows.Forms.DataGridView()
        Me.colFeatureName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFeatureDevRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsFeatureGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmAddFeatures = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenHS4DevicePageToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkShowFeatures = New System.Windows.Forms.CheckBox()
        Me.btnResetFilters = New System.Windows.Forms.Button()
        Me.lblCategories = New System.Windows.Forms.Label()
        Me.cboCategories = New System.Windows.Forms.ComboBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblLocation2 = New System.Windows.Forms.Label()
        Me.cboLocation2 = New System.Windows.Forms.ComboBox()
        Me.cboLocation1 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnSaveDevices = New System.Windows.Forms.Button()
        Me.grdDevices = New System.Windows.Forms.DataGridView()
        Me.cmsDeviceGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmAddDevice = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAddDeviceWithFeatures = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDeviceDiagnostics = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenHS4DevicePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.scDevices = New System.Windows.Forms.SplitContainer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picEventDeviceName = New System.Windows.Forms.PictureBox()
        Me.picDisplayWindow = New System.Windows.Forms.PictureBox()
        Me.tipSelectionGrid = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSearchAll = New System.Windows.Forms.CheckBox()
        CType(Me.grdFeatures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsFeatureGrid.SuspendLayout()
        CType(Me.grdDevices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDeviceGrid.SuspendLayout()
        CType(Me.scDevices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scDevices.Panel1.SuspendLayout()
        Me.scDevices.Panel2.SuspendLayout()
        Me.scDevices.SuspendLayout()
        CType(Me.picEventDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDisplayWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFeatures
        '
        Me.lblFeatures.AutoSize = True
        Me.lblFeatures.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeatures.Location = New System.Drawing.Point(6, 12)
        Me.lblFeatures.Name = "lblFeatures"
        Me.lblFeatures.Size = New System.Drawing.Size(92, 24)
        Me.lblFeatures.TabIndex = 96
        Me.lblFeatures.Text = "Features"
        '
        'grdFeatures
        '
        Me.grdFeatures.AllowUserToAddRows = False
        Me.grdFeatures.AllowUserToDeleteRows = False
        Me.grdFeatures.AllowUserToResizeRows = False
        Me.grdFeatures.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFeatures.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFeatures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFeatures.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFeatureName, Me.colFeatureDevRef})
        Me.grdFeatures.ContextMenuStrip = Me.cmsFeatureGrid
        Me.grdFeatures.Location = New System.Drawing.Point(11, 38)
        Me.grdFeatures.Name = "grdFeatures"
        Me.grdFeatures.ReadOnly = True
        Me.grdFeatures.RowHeadersVisible = False
        Me.grdFeatures.RowHeadersWidth = 82
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFeatures.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdFeatures.RowTemplate.Height = 20
        Me.grdFeatures.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFeatures.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFeatures.Size = New System.Drawing.Size(519, 895)
        Me.grdFeatures.TabIndex = 95
        '
        'colFeatureName
        '
        Me.colFeatureName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colFeatureName.HeaderText = "Name"
        Me.colFeatureName.MinimumWidth = 10
        Me.colFeatureName.Name = "colFeatureName"
        Me.colFeatureName.ReadOnly = True
        Me.colFeatureName.Width = 117
        '
        'colFeatureDevRef
        '
        Me.colFeatureDevRef.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colFeatureDevRef.HeaderText = "Ref"
        Me.colFeatureDevRef.MinimumWidth = 10
        Me.colFeatureDevRef.Name = "colFeatureDevRef"
        Me.colFeatureDevRef.ReadOnly = True
        Me.colFeatureDevRef.Width = 93
        '
        'cmsFeatureGrid
        '
        Me.cmsFeatureGrid.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsFeatureGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAddFeatures, Me.OpenHS4DevicePageToolStripMenuItem1})
        Me.cmsFeatureGrid.Name = "cmsFeatureGrid"
        Me.cmsFeatureGrid.Size = New System.Drawing.Size(469, 76)
        '
        'tsmAddFeatures
        '
        Me.tsmAddFeatures.Name = "tsmAddFeatures"
        Me.tsmAddFeatures.Size = New System.Drawing.Size(468, 36)
        Me.tsmAddFeatures.Text = "Add Selected DevRefs to Device Changes"
        '
        'OpenHS4DevicePageToolStripMenuItem1
        '
        Me.OpenHS4DevicePageToolStripMenuItem1.Name = "OpenHS4DevicePageToolStripMenuItem1"
        Me.OpenHS4DevicePageToolStripMenuItem1.Size = New System.Drawing.Size(468, 36)
        Me.OpenHS4DevicePageToolStripMenuItem1.Text = "Open HS4 Device Page"
        '
        'chkShowFeatures
        '
        Me.chkShowFeatures.AutoSize = True
        Me.chkShowFeatures.Location = New System.Drawing.Point(762, 2)
        Me.chkShowFeatures.Name = "chkShowFeatures"
        Me.chkShowFeatures.Size = New System.Drawing.Size(165, 29)
        Me.chkShowFeatures.TabIndex = 94
        Me.chkShowFeatures.Text = "ShowFeatures"
        Me.chkShowFeatures.UseVisualStyleBackColor = True
        '
        'btnResetFilters
        '
        Me.btnResetFilters.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnResetFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetFilters.Location = New System.Drawing.Point(1216, -1)
        Me.btnResetFilters.Name = "btnResetFilters"
        Me.btnResetFilters.Size = New System.Drawing.Size(104, 36)
        Me.btnResetFilters.TabIndex = 93
        Me.btnResetFilters.Text = "Reset"
        Me.btnResetFilters.UseVisualStyleBackColor = True
        '
        'lblCategories
        '
        Me.lblCategories.AutoSize = True
        Me.lblCategories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategories.Location = New System.Drawing.Point(612, 9)
        Me.lblCategories.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblCategories.Name = "lblCategories"
        Me.lblCategories.Size = New System.Drawing.Size(100, 25)
        Me.lblCategories.TabIndex = 92
        Me.lblCategories.Text = "Category"
        '
        'cboCategories
        '
        Me.cboCategories.FormattingEnabled = True
        Me.cboCategories.Location = New System.Drawing.Point(598, 34)
        Me.cboCategories.Margin = New System.Windows.Forms.Padding(6)
        Me.cboCategories.Name = "cboCategories"
        Me.cboCategories.Size = New System.Drawing.Size(329, 32)
        Me.cboCategories.TabIndex = 91
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(329, 9)
        Me.lblLocation.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(94, 25)
        Me.lblLocation.TabIndex = 90
        Me.lblLocation.Text = "Location"
        '
        'lblLocation2
        '
        Me.lblLocation2.AutoSize = True
        Me.lblLocation2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation2.Location = New System.Drawing.Point(14, 9)
        Me.lblLocation2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblLocation2.Name = "lblLocation2"
        Me.lblLocation2.Size = New System.Drawing.Size(106, 25)
        Me.lblLocation2.TabIndex = 89
        Me.lblLocation2.Text = "Location2"
        '
        'cboLocation2
        '
        Me.cboLocation2.FormattingEnabled = True
        Me.cboLocation2.Location = New System.Drawing.Point(3, 34)
        Me.cboLocation2.Margin = New System.Windows.Forms.Padding(6)
        Me.cboLocation2.Name = "cboLocation2"
        Me.cboLocation2.Size = New System.Drawing.Size(305, 32)
        Me.cboLocation2.TabIndex = 88
        '
        'cboLocation1
        '
        Me.cboLocation1.FormattingEnabled = True
        Me.cboLocation1.Location = New System.Drawing.Point(316, 34)
        Me.cboLocation1.Margin = New System.Windows.Forms.Padding(6)
        Me.cboLocation1.Name = "cboLocation1"
        Me.cboLocation1.Size = New System.Drawing.Size(271, 32)
        Me.cboLocation1.TabIndex = 87
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(940, 9)
        Me.Label21.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(81, 25)
        Me.Label21.TabIndex = 86
        Me.Label21.Tag = " "
        Me.Label21.Text = "Search"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Location = New System.Drawing.Point(938, 34)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(6)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(281, 29)
        Me.txtSearch.TabIndex = 85
        '
        'btnSaveDevices
        '
        Me.btnSaveDevices.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveDevices.Location = New System.Drawing.Point(1226, 36)
        Me.btnSaveDevices.Name = "btnSaveDevices"
        Me.btnSaveDevices.Size = New System.Drawing.Size(144, 36)
        Me.btnSaveDevices.TabIndex = 84
        Me.btnSaveDevices.Text = "Save to File"
        Me.btnSaveDevices.UseVisualStyleBackColor = True
        '
        'grdDevices
        '
        Me.grdDevices.AllowUserToAddRows = False
        Me.grdDevices.AllowUserToDeleteRows = False
        Me.grdDevices.AllowUserToResizeRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdDevices.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdDevices.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDevices.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdDevices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDevices.ContextMenuStrip = Me.cmsDeviceGrid
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDevices.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdDevices.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdDevices.Location = New System.Drawing.Point(15, 12)
        Me.grdDevices.Name = "grdDevices"
        Me.grdDevices.RowHeadersVisible = False
        Me.grdDevices.RowHeadersWidth = 82
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDevices.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdDevices.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.grdDevices.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDevices.RowTemplate.Height = 20
        Me.grdDevices.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDevices.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDevices.ShowEditingIcon = False
        Me.grdDevices.Size = New System.Drawing.Size(793, 930)
        Me.grdDevices.TabIndex = 83
        '
        'cmsDeviceGrid
        '
        Me.cmsDeviceGrid.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsDeviceGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAddDevice, Me.tsmAddDeviceWithFeatures, Me.tsmDeviceDiagnostics, Me.OpenHS4DevicePageToolStripMenuItem})
        Me.cmsDeviceGrid.Name = "cmsDeviceGrid"
        Me.cmsDeviceGrid.Size = New System.Drawing.Size(604, 148)
        '
        'tsmAddDevice
        '
        Me.tsmAddDevice.Name = "tsmAddDevice"
        Me.tsmAddDevice.Size = New System.Drawing.Size(603, 36)
        Me.tsmAddDevice.Text = "Add Selected DevRefs to Device Changes"
        '
        'tsmAddDeviceWithFeatures
        '
        Me.tsmAddDeviceWithFeatures.Name = "tsmAddDeviceWithFeatures"
        Me.tsmAddDeviceWithFeatures.Size = New System.Drawing.Size(603, 36)
        Me.tsmAddDeviceWithFeatures.Text = "Add Selected DevRefs AND Features to Device Changes"
        '
        'tsmDeviceDiagnostics
        '
        Me.tsmDeviceDiagnostics.Name = "tsmDeviceDiagnostics"
        Me.tsmDeviceDiagnostics.Size = New System.Drawing.Size(603, 36)
        Me.tsmDeviceDiagnostics.Text = "Run Diagnostics on Selected Device/Feature"
        '
        'OpenHS4DevicePageToolStripMenuItem
        '
        Me.OpenHS4DevicePageToolStripMenuItem.Name = "OpenHS4DevicePageToolStripMenuItem"
        Me.OpenHS4DevicePageToolStripMenuItem.Size = New System.Drawing.Size(603, 36)
        Me.OpenHS4DevicePageToolStripMenuItem.Text = "Open HS4 Device Page"
        '
        'scDevices
        '
        Me.scDevices.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scDevices.BackColor = System.Drawing.Color.DimGray
        Me.scDevices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.scDevices.Location = New System.Drawing.Point(11, 72)
        Me.scDevices.Name = "scDevices"
        '
        'scDevices.Panel1
        '
        Me.scDevices.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.scDevices.Panel1.Controls.Add(Me.grdDevices)
        '
        'scDevices.Panel2
        '
        Me.scDevices.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.scDevices.Panel2.Controls.Add(Me.Label1)
        Me.scDevices.Panel2.Controls.Add(Me.picEventDeviceName)
        Me.scDevices.Panel2.Controls.Add(Me.grdFeatures)
        Me.scDevices.Panel2.Controls.Add(Me.lblFeatures)
        Me.scDevices.Size = New System.Drawing.Size(1365, 1010)
        Me.scDevices.SplitterDistance = 825
        Me.scDevices.TabIndex = 97
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(345, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 25)
        Me.Label1.TabIndex = 98
        Me.Label1.Text = "Copy for Event"
        '
        'picEventDeviceName
        '
        Me.picEventDeviceName.Image = CType(resources.GetObject("picEventDeviceName.Image"), System.Drawing.Image)
        Me.picEventDeviceName.Location = New System.Drawing.Point(298, 6)
        Me.picEventDeviceName.Margin = New System.Windows.Forms.Padding(6)
        Me.picEventDeviceName.Name = "picEventDeviceName"
        Me.picEventDeviceName.Size = New System.Drawing.Size(49, 31)
        Me.picEventDeviceName.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picEventDeviceName.TabIndex = 97
        Me.picEventDeviceName.TabStop = False
        '
        'picDisplayWindow
        '
        Me.picDisplayWindow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picDisplayWindow.Image = CType(resources.GetObject("picDisplayWindow.Image"), System.Drawing.Image)
        Me.picDisplayWindow.Location = New System.Drawing.Point(1329, 2)
        Me.picDisplayWindow.Margin = New System.Windows.Forms.Padding(6)
        Me.picDisplayWindow.Name = "picDisplayWindow"
        Me.picDisplayWindow.Size = New System.Drawing.Size(50, 34)
        Me.picDisplayWindow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picDisplayWindow.TabIndex = 135
        Me.picDisplayWindow.TabStop = False
        Me.tipSelectionGrid.SetToolTip(Me.picDisplayWindow, "Click to show the Information Window")
        '
        'tipSelectionGrid
        '
        Me.tipSelectionGrid.IsBalloon = True
        Me.tipSelectionGrid.ShowAlways = True
        '
        'chkSearchAll
        '
        Me.chkSearchAll.AutoSize = True
        Me.chkSearchAll.Location = New System.Drawing.Point(1068, 2)
        Me.chkSearchAll.Name = "chkSearchAll"
        Me.chkSearchAll.Size = New System.Drawing.Size(128, 29)
        Me.chkSearchAll.TabIndex = 136
        Me.chkSearchAll.Text = "Search All"
        Me.chkSearchAll.UseVisualStyleBackColor = True
        '
        'frmGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1381, 1093)
        Me.Controls.Add(Me.chkSearchAll)
        Me.Controls.Add(Me.picDisplayWindow)
        Me.Controls.Add(Me.scDevices)
        Me.Controls.Add(Me.chkShowFeatures)
        Me.Controls.Add(Me.btnResetFilters)
        Me.Controls.Add(Me.lblCategories)
        Me.Controls.Add(Me.cboCategories)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lblLocation2)
        Me.Controls.Add(Me.cboLocation2)
        Me.Controls.Add(Me.cboLocation1)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.btnSaveDevices)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmGrid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Select A Device"
        CType(Me.grdFeatures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsFeatureGrid.ResumeLayout(False)
        CType(Me.grdDevices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDeviceGrid.ResumeLayout(False)
        Me.scDevices.Panel1.ResumeLayout(False)
        Me.scDevices.Panel2.ResumeLayout(False)
        Me.scDevices.Panel2.PerformLayout()
        CType(Me.scDevices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scDevices.ResumeLayout(False)
        CType(Me.picEventDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDisplayWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblFeatures As Label
    Friend WithEvents grdFeatures As DataGridView
    Friend WithEvents colFeatureName As DataGridViewTextBoxColumn
    Friend WithEvents colFeatureDevRef As DataGridViewTextBoxColumn
    Friend WithEvents chkShowFeatures As CheckBox
    Friend WithEvents btnResetFilters As Button
    Friend WithEvents lblCategories As Label
    Friend WithEvents cboCategories As ComboBox
    Friend WithEvents lblLocation As Label
    Friend WithEvents lblLocation2 As Label
    Friend WithEvents cboLocation2 As ComboBox
    Friend WithEvents cboLocation1 As ComboBox
    Friend WithEvents Label21 As Label
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents btnSaveDevices As Button
    Friend WithEvents grdDevices As DataGridView
    Friend WithEvents scDevices As SplitContainer
    Friend WithEvents cmsFeatureGrid As ContextMenuStrip
    Friend WithEvents cmsDeviceGrid As ContextMenuStrip
    Friend WithEvents tsmAddDevice As ToolStripMenuItem
    Friend WithEvents tsmAddFeatures As ToolStripMenuItem
    Friend WithEvents tsmAddDeviceWithFeatures As ToolStripMenuItem
    Friend WithEvents tsmDeviceDiagnostics As ToolStripMenuItem
    Friend WithEvents picDisplayWindow As PictureBox
    Friend WithEvents picEventDeviceName As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents tipSelectionGrid As ToolTip
    Friend WithEvents OpenHS4DevicePageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenHS4DevicePageToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents chkSearchAll As CheckBox
End Class
