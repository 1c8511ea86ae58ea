''' <summary>
''' Checks that clicking a device grid header sorts the grid and that the sort survives a restart.
''' One fake server spans two program runs on the same home, so the second run reads the setting the
''' first saved.
''' </summary>
Public Class SortTests
    <Fact>
    Public Sub AHeaderClickSortsTheGridAndTheSortComesBack()
        Using server As New ServerRun
            Dim home As String = ProgramRun.NewHome(StartTests.Connected())
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                run.Call(NameOf(Checks.ClickHeader), "grdDevices", 2)
                Assert.StartsWith("Ground Floor|Living Room|Dimmer|0012", run.Call(NameOf(Checks.Row), "grdDevices", 0))
                run.Stop()
            End Using
            ' Reusing the home is what lets the second run find SavedSort; its first row must
            ' match the sorted order.
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                Assert.Equal("Name ASC", run.Call(NameOf(Checks.Setting), "SavedSort"))
                Assert.StartsWith("Ground Floor|Living Room|Dimmer|0012", run.Call(NameOf(Checks.Row), "grdDevices", 0))
            End Using
        End Using
    End Sub
End Class
