''' <summary>
''' Checks that a warning makes the log tab blink until the tab is shown, and that clicking the
''' warning label shows the warning's text and hides the label.
''' </summary>
Public Class LogTests
    <Fact>
    Public Sub TheLogTabBlinksUntilViewedAndWarningsShowOnClick()
        Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            Assert.Contains("HS4 connection successful", run.Call(NameOf(Checks.LogItems)))
            Assert.Equal("Log", run.Call(NameOf(Checks.Text), "tabLog"))
            run.Call(NameOf(Checks.SetSetting), "Code", "3")
            run.Call(NameOf(Checks.Click), "picValue")
            run.WaitFor(NameOf(Checks.TextIs), "tabLog", "** log **")
            run.WaitFor(NameOf(Checks.TextIs), "tabLog", "** LOG **")
            run.Call(NameOf(Checks.ShowTab), "tabLog")
            Assert.Equal("Log", run.Call(NameOf(Checks.Text), "tabLog"))
            ' Discards the message boxes shown so far, so the check below sees only the one opened
            ' by clicking lblWarning.
            run.Dialogs()
            run.Call(NameOf(Checks.Click), "lblWarning")
            Assert.Equal({vbCrLf & "UpdateClipboard My.Settings.Code invalid =3"}, run.Dialogs())
            Assert.Equal("False", run.Call(NameOf(Checks.Visible), "lblWarning"))
        End Using
    End Sub
End Class
