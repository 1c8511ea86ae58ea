''' <summary>
''' Checks the event grid's rows, that the trigger cell asks before triggering, and that the enable
''' cell turns an event on in both the server and the grid.
''' </summary>
Public Class EventTests
    <Fact>
    Public Sub EventsAreListedTriggeredAfterConfirmingAndEnabled()
        Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            Assert.Equal("Night|Lights Off|00001|1|True|Trigger|Edit", run.Call(NameOf(Checks.Row), "grdEvents", 0))
            Assert.Equal("Day|Morning Heat|00002|2|False|Trigger|Edit", run.Call(NameOf(Checks.Row), "grdEvents", 1))
            ' The first trigger click is answered No and the second Yes, so two confirmation boxes
            ' are shown but the server sees exactly one trigger.
            run.Answer(DialogResult.No, DialogResult.Yes)
            run.Call(NameOf(Checks.ClickCell), "grdEvents", 0, 5)
            run.Call(NameOf(Checks.ClickCell), "grdEvents", 0, 5)
            Assert.Equal("TriggerEventByRef 1 Lights Off", server.WaitFor("TriggerEventByRef"))
            Assert.Equal(1, server.Count("TriggerEventByRef"))
            Assert.Equal(2, run.Dialogs().Length)
            run.Call(NameOf(Checks.ClickCell), "grdEvents", 1, 4)
            server.WaitFor("EnableEventByRef 2")
            Assert.Equal("Day|Morning Heat|00002|2|True|Trigger|Edit", run.Call(NameOf(Checks.Row), "grdEvents", 1))
        End Using
    End Sub
End Class
