''' <summary>
''' Covers the copy icon beside a device value. With the default code setting it copies a Visual
''' Basic line for device 12. Choosing index 1 in the language box gives the C# form and saves 1 as
''' the Code setting. A setting such as 2 copies nothing and only raises a warning.
''' </summary>
Public Class CopyCodeTests
    <Fact>
    Public Sub ACopyIconPutsTheFilledSnippetOnTheClipboardInTheChosenLanguage()
        Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            run.Call(NameOf(Checks.ClickDevice), 12)
            run.Call(NameOf(Checks.Click), "picValue")
            Assert.Equal("Dim deviceValue As Double = hs.DeviceValueEx(12)", run.Call(NameOf(Checks.ClipboardText)))
            Assert.Equal("Dim deviceValue As Double = hs.DeviceValueEx(12)", run.Call(NameOf(Checks.Text), "lblClipboard"))
            ' The clipboard is read again with no second click on picValue, so changing the
            ' language must recopy the snippet at once.
            run.Call(NameOf(Checks.SelectIndex), "cboCode", 1)
            Assert.Equal("double deviceValue = hs.DeviceValueEx(12);", run.Call(NameOf(Checks.ClipboardText)))
            Assert.Equal("1", run.Call(NameOf(Checks.Setting), "Code"))
        End Using
    End Sub

    <Fact>
    Public Sub ACodeSettingOtherThanVbOrCsWarnsAndCopiesNothing()
        Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            run.Call(NameOf(Checks.ClickDevice), 12)
            ' Emptying the label first lets the empty-text check below show that nothing at all
            ' was copied, rather than seeing text left from before.
            run.Call(NameOf(Checks.SetText), "lblClipboard", "")
            run.Call(NameOf(Checks.SetSetting), "Code", "2")
            run.Call(NameOf(Checks.Click), "picValue")
            Assert.Contains("UpdateClipboard My.Settings.Code invalid =2", run.Call(NameOf(Checks.Warnings)))
            Assert.Equal("True", run.Call(NameOf(Checks.Visible), "lblWarning"))
            Assert.Equal("", run.Call(NameOf(Checks.Text), "lblClipboard"))
        End Using
    End Sub
End Class
