Public Class Job06ShowDeviceTests
    <Fact>
    Public Sub ClickingAFeatureFillsEveryTab()
        Using server As New ServerRun, run As New ProgramRun(Job01StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            run.Call(NameOf(Checks.ClickDevice), 12)
            Assert.Empty(run.Dialogs())
            Assert.Equal("DevRef: 12", run.Call(NameOf(Checks.Text), "lblDevReference"))
            Assert.Equal("|Name|Dimmer", run.Call(NameOf(Checks.Row), "grdDeviceFieldsHs", 3))
            Assert.Equal("|Value|40", run.Call(NameOf(Checks.Row), "grdDeviceFieldsHs4", 12))
            Assert.Contains("hs4.GetStatusControlForValue(12,40).GetLabelForValue(40)|Dim 40%", run.Call(NameOf(Checks.Row), "grdSummary", 10))
        End Using
    End Sub
End Class
