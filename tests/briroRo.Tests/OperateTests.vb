''' <summary>
''' Sends control values to device 12 from a CAPI cell, from a value chosen in a cell dialog, and
''' from a status control. Each time it checks that the server receives the call and that the
''' device's value row follows.
''' </summary>
Public Class OperateTests
    <Fact>
    Public Sub CapiAndStatusControlsChangeTheServerAndTheDisplayFollows()
        Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            run.Call(NameOf(Checks.ClickDevice), 12)
            run.Call(NameOf(Checks.ClickCell), "grdCapi", 0, 1)
            server.WaitFor("CAPIControlHandler 12 0")
            run.WaitFor(NameOf(Checks.RowIs), "grdDeviceFieldsHs4", 12, "|Value|0")
            ' The 49 passed here reaches the server as 50.
            run.Call(NameOf(Checks.ClickCellAndChooseValue), "grdCapi", 2, 1, 49)
            server.WaitFor("CAPIControlHandler 12 50")
            run.WaitFor(NameOf(Checks.RowIs), "grdDeviceFieldsHs4", 12, "|Value|50")
            ' The main form must be enabled again once the value dialog has closed.
            Assert.Equal("True", run.Call(NameOf(Checks.MainEnabled)))
            run.Call(NameOf(Checks.ClickCell), "grdStatusControls", 1, 7)
            server.WaitFor("SendControlForFeatureByValue 12 100")
            run.WaitFor(NameOf(Checks.RowIs), "grdDeviceFieldsHs4", 12, "|Value|100")
        End Using
    End Sub
End Class
