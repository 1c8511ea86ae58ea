Public Class Job06ShowDeviceTests
    <Fact>
    Public Sub ClickingAFeatureFillsEveryTab()
        Using server As New ServerRun, run As New ProgramRun(Job01StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            run.Call(NameOf(Checks.ClickDevice), 12)
            Assert.Empty(run.Dialogs())
            Assert.Equal("DevRef: 12", run.Call(NameOf(Checks.Text), "lblDevReference"))
            Assert.Contains("hs4.GetStatusControlForValue(12,40).GetLabelForValue(40)|Dim 40%", run.Call(NameOf(Checks.Row), "grdSummary", 10))
            Assert.Equal("|Name|Dimmer", run.Call(NameOf(Checks.Row), "grdDeviceFieldsHs", 3))
            Assert.Equal("|Value|40", run.Call(NameOf(Checks.Row), "grdDeviceFieldsHs4", 12))
            Assert.Equal("|Execute|1-99|Dim|ValuesRange", run.Call(NameOf(Checks.Row), "grdCapi", 2))
            Assert.Equal("|Execute|1-99|Dim 1%||Dim||Execute", run.Call(NameOf(Checks.Row), "grdStatusControls", 2).Replace("System.Drawing.Bitmap", ""))
            Assert.Equal("0=   Off|100=   On|RANGE: 1 TO 99|    1=  1%|    99=  99%", run.Call(NameOf(Checks.Items), "lstVsPairs"))
            Assert.Equal("25", run.Call(NameOf(Checks.CellImageWidth), "grdStatusGraphics", 2, 5))
            Assert.Equal("40%", run.Call(NameOf(Checks.Text), "lblLabel"))
            Assert.Equal("Level <b>40</b>", run.Call(NameOf(Checks.Text), "txtString"))
            Assert.Equal("Lights", run.Call(NameOf(Checks.Items), "lstCatDevCats"))
            run.Call(NameOf(Checks.ClickDevice), 11)
            Assert.Equal("NoLog|ShowValues", run.Call(NameOf(Checks.RedRows), "dgvMiscHs4", 2))
            Assert.Equal("NAMED ITEMS|  node=String=5| |UNNAMED ITEMS|  0=String=wired", run.Call(NameOf(Checks.Items), "lstExtraData"))
            Assert.Equal("Device|10|Lamp|Display", run.Call(NameOf(Checks.Row), "grdRelationshipsHs4", 0))
            run.Call(NameOf(Checks.ClickCell), "grdRelationshipsHs4", 0, 3)
            Assert.Equal("DevRef: 10", run.Call(NameOf(Checks.Text), "lblDevReference"))
            Assert.Equal("2", run.Call(NameOf(Checks.Rows), "grdFeatures"))
            Assert.Empty(run.Dialogs())
        End Using
    End Sub
End Class
