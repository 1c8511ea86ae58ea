<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSelectValue
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnOkay = New System.Windows.Forms.Button()
        Me.cboValues = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'btnOkay
        '
        Me.btnOkay.Location = New System.Drawing.Point(199, 15)
        Me.btnOkay.Margin = New System.Windows.Forms.Padding(6)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(76, 44)
        Me.btnOkay.TabIndex = 3
        Me.btnOkay.Text = "OK"
        Me.btnOkay.UseVisualStyleBackColor = True
        '
        'cboValues
        '
        Me.cboValues.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboValues.FormattingEnabled = True
        Me.cboValues.Location = New System.Drawing.Point(15, 15)
        Me.cboValues.Margin = New System.Windows.Forms.Padding(6)
        Me.cboValues.Name = "cboValues"
        Me.cboValues.Size = New System.Drawing.Size(168, 335)
        Me.cboValues.TabIndex = 2
        '
        'frmSelectValue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(290, 338)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.cboValues)
        Me.Name = "frmSelectValue"
        Me.Text = "frmSelectValue"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnOkay As System.Windows.Forms.Button
    Friend WithEvents cboValues As System.Windows.Forms.ComboBox
End Class
