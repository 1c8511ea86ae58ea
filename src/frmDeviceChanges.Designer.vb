Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeviceChanges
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
	Private components As IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Me.btnCloseDevicesForm = New System.Windows.Forms.Button()
		Me.tabctrlSelectDeviceChangeOptions = New System.Windows.Forms.TabControl()
		Me.tabSelectedDevices = New System.Windows.Forms.TabPage()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.grdSelectedDevRefs = New System.Windows.Forms.DataGridView()
		Me.colRemoveButton = New System.Windows.Forms.DataGridViewButtonColumn()
		Me.colSelectedDevRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.colSelectedDevRefName = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.tabBlockDevices = New System.Windows.Forms.TabPage()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.grdBlockedDevRefs = New System.Windows.Forms.DataGridView()
		Me.colBlockDevRefsRemove = New System.Windows.Forms.DataGridViewButtonColumn()
		Me.colBlockedDevRefsRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.colBlockedDevRefsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.btnClearBlockedDevices = New System.Windows.Forms.Button()
		Me.tabctrlSelectDeviceChangeOptions.SuspendLayout
		Me.tabSelectedDevices.SuspendLayout
		CType(Me.grdSelectedDevRefs,System.ComponentModel.ISupportInitialize).BeginInit
		Me.tabBlockDevices.SuspendLayout
		CType(Me.grdBlockedDevRefs,System.ComponentModel.ISupportInitialize).BeginInit
		Me.SuspendLayout
		'
		'btnCloseDevicesForm
		'
		Me.btnCloseDevicesForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
		Me.btnCloseDevicesForm.Location = New System.Drawing.Point(70, 700)
		Me.btnCloseDevicesForm.Name = "btnCloseDevicesForm"
		Me.btnCloseDevicesForm.Size = New System.Drawing.Size(114, 40)
		Me.btnCloseDevicesForm.TabIndex = 0
		Me.btnCloseDevicesForm.Text = "Close"
		Me.btnCloseDevicesForm.UseVisualStyleBackColor = true
		'
		'tabctrlSelectDeviceChangeOptions
		'
		Me.tabctrlSelectDeviceChangeOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.tabctrlSelectDeviceChangeOptions.Controls.Add(Me.tabSelectedDevices)
		Me.tabctrlSelectDeviceChangeOptions.Controls.Add(Me.tabBlockDevices)
		Me.tabctrlSelectDeviceChangeOptions.Location = New System.Drawing.Point(12, 12)
		Me.tabctrlSelectDeviceChangeOptions.Name = "tabctrlSelectDeviceChangeOptions"
		Me.tabctrlSelectDeviceChangeOptions.SelectedIndex = 0
		Me.tabctrlSelectDeviceChangeOptions.Size = New System.Drawing.Size(736, 682)
		Me.tabctrlSelectDeviceChangeOptions.TabIndex = 2
		'
		'tabSelectedDevices
		'
		Me.tabSelectedDevices.Controls.Add(Me.Label12)
		Me.tabSelectedDevices.Controls.Add(Me.grdSelectedDevRefs)
		Me.tabSelectedDevices.Location = New System.Drawing.Point(8, 39)
		Me.tabSelectedDevices.Name = "tabSelectedDevices"
		Me.tabSelectedDevices.Padding = New System.Windows.Forms.Padding(3)
		Me.tabSelectedDevices.Size = New System.Drawing.Size(720, 635)
		Me.tabSelectedDevices.TabIndex = 0
		Me.tabSelectedDevices.Text = "Selected DevRefs"
		Me.tabSelectedDevices.UseVisualStyleBackColor = true
		'
		'Label12
		'
		Me.Label12.AutoSize = true
		Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Label12.Location = New System.Drawing.Point(7, 8)
		Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(203, 26)
		Me.Label12.TabIndex = 122
		Me.Label12.Tag = " "
		Me.Label12.Text = "Selected DevRefs"
		'
		'grdSelectedDevRefs
		'
		Me.grdSelectedDevRefs.AllowUserToAddRows = false
		Me.grdSelectedDevRefs.AllowUserToDeleteRows = false
		Me.grdSelectedDevRefs.AllowUserToResizeColumns = false
		Me.grdSelectedDevRefs.AllowUserToResizeRows = false
		Me.grdSelectedDevRefs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.grdSelectedDevRefs.BackgroundColor = System.Drawing.Color.WhiteSmoke
		DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.grdSelectedDevRefs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
		Me.grdSelectedDevRefs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdSelectedDevRefs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRemoveButton, Me.colSelectedDevRef, Me.colSelectedDevRefName})
		Me.grdSelectedDevRefs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
		Me.grdSelectedDevRefs.Location = New System.Drawing.Point(9, 40)
		Me.grdSelectedDevRefs.Margin = New System.Windows.Forms.Padding(6)
		Me.grdSelectedDevRefs.Name = "grdSelectedDevRefs"
		Me.grdSelectedDevRefs.RowHeadersVisible = false
		Me.grdSelectedDevRefs.RowHeadersWidth = 82
		Me.grdSelectedDevRefs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.grdSelectedDevRefs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdSelectedDevRefs.Size = New System.Drawing.Size(705, 595)
		Me.grdSelectedDevRefs.TabIndex = 121
		'
		'colRemoveButton
		'
		Me.colRemoveButton.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.colRemoveButton.HeaderText = "Remove"
		Me.colRemoveButton.MinimumWidth = 25
		Me.colRemoveButton.Name = "colRemoveButton"
		Me.colRemoveButton.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.colRemoveButton.Text = "Remove"
		Me.colRemoveButton.Width = 106
		'
		'colSelectedDevRef
		'
		Me.colSelectedDevRef.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.colSelectedDevRef.HeaderText = "DevRef"
		Me.colSelectedDevRef.MinimumWidth = 10
		Me.colSelectedDevRef.Name = "colSelectedDevRef"
		Me.colSelectedDevRef.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.colSelectedDevRef.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.colSelectedDevRef.Width = 97
		'
		'colSelectedDevRefName
		'
		Me.colSelectedDevRefName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.colSelectedDevRefName.HeaderText = "Name"
		Me.colSelectedDevRefName.MinimumWidth = 10
		Me.colSelectedDevRefName.Name = "colSelectedDevRefName"
		Me.colSelectedDevRefName.Width = 120
		'
		'tabBlockDevices
		'
		Me.tabBlockDevices.Controls.Add(Me.Label1)
		Me.tabBlockDevices.Controls.Add(Me.grdBlockedDevRefs)
		Me.tabBlockDevices.Location = New System.Drawing.Point(8, 39)
		Me.tabBlockDevices.Name = "tabBlockDevices"
		Me.tabBlockDevices.Padding = New System.Windows.Forms.Padding(3)
		Me.tabBlockDevices.Size = New System.Drawing.Size(720, 635)
		Me.tabBlockDevices.TabIndex = 1
		Me.tabBlockDevices.Text = "Blocked DevRefs"
		Me.tabBlockDevices.UseVisualStyleBackColor = true
		'
		'Label1
		'
		Me.Label1.AutoSize = true
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Label1.Location = New System.Drawing.Point(7, 8)
		Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(195, 26)
		Me.Label1.TabIndex = 124
		Me.Label1.Tag = " "
		Me.Label1.Text = "Blocked DevRefs"
		'
		'grdBlockedDevRefs
		'
		Me.grdBlockedDevRefs.AllowUserToAddRows = false
		Me.grdBlockedDevRefs.AllowUserToDeleteRows = false
		Me.grdBlockedDevRefs.AllowUserToResizeColumns = false
		Me.grdBlockedDevRefs.AllowUserToResizeRows = false
		Me.grdBlockedDevRefs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.grdBlockedDevRefs.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
		Me.grdBlockedDevRefs.BackgroundColor = System.Drawing.Color.WhiteSmoke
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.grdBlockedDevRefs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
		Me.grdBlockedDevRefs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdBlockedDevRefs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colBlockDevRefsRemove, Me.colBlockedDevRefsRef, Me.colBlockedDevRefsName})
		Me.grdBlockedDevRefs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
		Me.grdBlockedDevRefs.Location = New System.Drawing.Point(9, 40)
		Me.grdBlockedDevRefs.Margin = New System.Windows.Forms.Padding(6)
		Me.grdBlockedDevRefs.Name = "grdBlockedDevRefs"
		Me.grdBlockedDevRefs.RowHeadersVisible = false
		Me.grdBlockedDevRefs.RowHeadersWidth = 82
		Me.grdBlockedDevRefs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdBlockedDevRefs.Size = New System.Drawing.Size(711, 586)
		Me.grdBlockedDevRefs.TabIndex = 123
		'
		'colBlockDevRefsRemove
		'
		Me.colBlockDevRefsRemove.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.colBlockDevRefsRemove.HeaderText = "Remove"
		Me.colBlockDevRefsRemove.MinimumWidth = 37
		Me.colBlockDevRefsRemove.Name = "colBlockDevRefsRemove"
		Me.colBlockDevRefsRemove.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.colBlockDevRefsRemove.Width = 106
		'
		'colBlockedDevRefsRef
		'
		Me.colBlockedDevRefsRef.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.colBlockedDevRefsRef.HeaderText = "DevRef"
		Me.colBlockedDevRefsRef.MinimumWidth = 15
		Me.colBlockedDevRefsRef.Name = "colBlockedDevRefsRef"
		Me.colBlockedDevRefsRef.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.colBlockedDevRefsRef.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.colBlockedDevRefsRef.Width = 97
		'
		'colBlockedDevRefsName
		'
		Me.colBlockedDevRefsName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.colBlockedDevRefsName.HeaderText = "Name"
		Me.colBlockedDevRefsName.MinimumWidth = 10
		Me.colBlockedDevRefsName.Name = "colBlockedDevRefsName"
		Me.colBlockedDevRefsName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.colBlockedDevRefsName.Width = 81
		'
		'btnClearBlockedDevices
		'
		Me.btnClearBlockedDevices.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
		Me.btnClearBlockedDevices.Location = New System.Drawing.Point(328, 700)
		Me.btnClearBlockedDevices.Name = "btnClearBlockedDevices"
		Me.btnClearBlockedDevices.Size = New System.Drawing.Size(272, 40)
		Me.btnClearBlockedDevices.TabIndex = 3
		Me.btnClearBlockedDevices.Text = "Clear Blocked Devices"
		Me.btnClearBlockedDevices.UseVisualStyleBackColor = true
		'
		'frmDeviceChanges
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(12!, 25!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(760, 799)
		Me.ControlBox = false
		Me.Controls.Add(Me.btnClearBlockedDevices)
		Me.Controls.Add(Me.tabctrlSelectDeviceChangeOptions)
		Me.Controls.Add(Me.btnCloseDevicesForm)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.Name = "frmDeviceChanges"
		Me.ShowIcon = false
		Me.ShowInTaskbar = false
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Device Select/Block Lists"
		Me.TopMost = true
		Me.tabctrlSelectDeviceChangeOptions.ResumeLayout(false)
		Me.tabSelectedDevices.ResumeLayout(false)
		Me.tabSelectedDevices.PerformLayout
		CType(Me.grdSelectedDevRefs,System.ComponentModel.ISupportInitialize).EndInit
		Me.tabBlockDevices.ResumeLayout(false)
		Me.tabBlockDevices.PerformLayout
		CType(Me.grdBlockedDevRefs,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)

End Sub

	Friend WithEvents btnCloseDevicesForm As Button
	Friend WithEvents tabctrlSelectDeviceChangeOptions As TabControl
	Friend WithEvents tabSelectedDevices As TabPage
	Friend WithEvents Label12 As Label
	Friend WithEvents grdSelectedDevRefs As DataGridView
	Friend WithEvents tabBlockDevices As TabPage
	Friend WithEvents Label1 As Label
	Friend WithEvents grdBlockedDevRefs As DataGridView
	Friend WithEvents colRemoveButton As DataGridViewButtonColumn
	Friend WithEvents colSelectedDevRef As DataGridViewTextBoxColumn
	Friend WithEvents colSelectedDevRefName As DataGridViewTextBoxColumn
	Friend WithEvents colBlockDevRefsRemove As DataGridViewButtonColumn
	Friend WithEvents colBlockedDevRefsRef As DataGridViewTextBoxColumn
	Friend WithEvents colBlockedDevRefsName As DataGridViewTextBoxColumn
	Friend WithEvents btnClearBlockedDevices As Button
End Class
