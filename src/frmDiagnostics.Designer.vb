<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDiagnostics
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.grdDiagnostics = New System.Windows.Forms.DataGridView()
        Me.colDeviceRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHs3Relationship = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHs4Relationship = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIsDevice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFeatureRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colErrors = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblCurrentDevRef = New System.Windows.Forms.Label()
        Me.lstDiagLog = New System.Windows.Forms.ListBox()
        Me.btnExit = New System.Windows.Forms.Button()
        CType(Me.grdDiagnostics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(22, 19)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(285, 49)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "Start Device Diagnostics"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'grdDiagnostics
        '
        Me.grdDiagnostics.AllowUserToAddRows = False
        Me.grdDiagnostics.AllowUserToDeleteRows = False
        Me.grdDiagnostics.AllowUserToResizeRows = False
        Me.grdDiagnostics.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdDiagnostics.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdDiagnostics.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDiagnostics.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDeviceRef, Me.colName, Me.colHs3Relationship, Me.colHs4Relationship, Me.colIsDevice, Me.colFeatureRef, Me.colErrors})
        Me.grdDiagnostics.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdDiagnostics.Location = New System.Drawing.Point(35, 329)
        Me.grdDiagnostics.MultiSelect = False
        Me.grdDiagnostics.Name = "grdDiagnostics"
        Me.grdDiagnostics.RowHeadersVisible = False
        Me.grdDiagnostics.RowHeadersWidth = 82
        Me.grdDiagnostics.RowTemplate.Height = 33
        Me.grdDiagnostics.Size = New System.Drawing.Size(1854, 547)
        Me.grdDiagnostics.TabIndex = 1
        '
        'colDeviceRef
        '
        Me.colDeviceRef.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDeviceRef.HeaderText = "Device Ref"
        Me.colDeviceRef.MinimumWidth = 10
        Me.colDeviceRef.Name = "colDeviceRef"
        Me.colDeviceRef.Width = 150
        '
        'colName
        '
        Me.colName.HeaderText = "LOC2 | LOC | NAME"
        Me.colName.MinimumWidth = 10
        Me.colName.Name = "colName"
        Me.colName.Width = 174
        '
        'colHs3Relationship
        '
        Me.colHs3Relationship.HeaderText = "HS3 Relationship"
        Me.colHs3Relationship.MinimumWidth = 10
        Me.colHs3Relationship.Name = "colHs3Relationship"
        Me.colHs3Relationship.Width = 205
        '
        'colHs4Relationship
        '
        Me.colHs4Relationship.HeaderText = "HS4 Relationship"
        Me.colHs4Relationship.MinimumWidth = 10
        Me.colHs4Relationship.Name = "colHs4Relationship"
        Me.colHs4Relationship.Width = 205
        '
        'colIsDevice
        '
        Me.colIsDevice.HeaderText = "HS4 IsRefDevice"
        Me.colIsDevice.MinimumWidth = 10
        Me.colIsDevice.Name = "colIsDevice"
        Me.colIsDevice.Visible = False
        Me.colIsDevice.Width = 201
        '
        'colFeatureRef
        '
        Me.colFeatureRef.HeaderText = "Child Ref"
        Me.colFeatureRef.MinimumWidth = 10
        Me.colFeatureRef.Name = "colFeatureRef"
        Me.colFeatureRef.Width = 135
        '
        'colErrors
        '
        Me.colErrors.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colErrors.HeaderText = "Comments"
        Me.colErrors.MinimumWidth = 10
        Me.colErrors.Name = "colErrors"
        Me.colErrors.Width = 300
        '
        'lblCurrentDevRef
        '
        Me.lblCurrentDevRef.AutoSize = True
        Me.lblCurrentDevRef.Location = New System.Drawing.Point(348, 31)
        Me.lblCurrentDevRef.Name = "lblCurrentDevRef"
        Me.lblCurrentDevRef.Size = New System.Drawing.Size(77, 25)
        Me.lblCurrentDevRef.TabIndex = 2
        Me.lblCurrentDevRef.Text = "Label1"
        '
        'lstDiagLog
        '
        Me.lstDiagLog.FormattingEnabled = True
        Me.lstDiagLog.HorizontalScrollbar = True
        Me.lstDiagLog.ItemHeight = 25
        Me.lstDiagLog.Location = New System.Drawing.Point(22, 95)
        Me.lstDiagLog.Name = "lstDiagLog"
        Me.lstDiagLog.Size = New System.Drawing.Size(1867, 204)
        Me.lstDiagLog.TabIndex = 3
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(137, 890)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(141, 51)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frmDiagnostics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2010, 953)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lstDiagLog)
        Me.Controls.Add(Me.lblCurrentDevRef)
        Me.Controls.Add(Me.grdDiagnostics)
        Me.Controls.Add(Me.btnStart)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDiagnostics"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Device Diagnostics"
        CType(Me.grdDiagnostics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnStart As Button
    Friend WithEvents grdDiagnostics As DataGridView
    Friend WithEvents lblCurrentDevRef As Label
    Friend WithEvents lstDiagLog As ListBox
    Friend WithEvents btnExit As Button
    Friend WithEvents colDeviceRef As DataGridViewTextBoxColumn
    Friend WithEvents colName As DataGridViewTextBoxColumn
    Friend WithEvents colHs3Relationship As DataGridViewTextBoxColumn
    Friend WithEvents colHs4Relationship As DataGridViewTextBoxColumn
    Friend WithEvents colIsDevice As DataGridViewTextBoxColumn
    Friend WithEvents colFeatureRef As DataGridViewTextBoxColumn
    Friend WithEvents colErrors As DataGridViewTextBoxColumn
End Class
