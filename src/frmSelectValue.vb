''' <summary>
''' Small dialog that places itself over the main form's device grid on load and reports OK through
''' its DialogResult.
''' </summary>
Public Class frmSelectValue

    Friend MainForm As frmMain

    Private Sub frmSelectValue_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Position adds the form, grid and tab offsets plus the first two column widths, so the
        ' dialog opens past those columns.
        Me.Left = MainForm.Left + MainForm.grdCapi.Left + MainForm.grdCapi.Columns(0).Width + MainForm.grdCapi.Columns(1).Width + MainForm.tabctrlDeviceInfo.Left + 25

        Me.Top = MainForm.Top + MainForm.grdCapi.Top + MainForm.grdCapi.ColumnHeadersHeight + MainForm.tabctrlDeviceInfo.Top + My.Computer.Screen.WorkingArea.Top + 35


    End Sub

    Private Sub btnOkay_Click(sender As Object, e As System.EventArgs) Handles btnOkay.Click
        ' Setting DialogResult closes a dialog shown with ShowDialog.
        Me.DialogResult = DialogResult.OK

    End Sub

End Class
