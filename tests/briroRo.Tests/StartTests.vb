''' <summary>
''' Start-up tests cover three cases: a missing address, a reachable server that fills the grids
''' without dialogs, and a server that is unreachable or too old. Connected supplies the settings
''' used by these tests and by SortTests.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub WithoutAddressTheConnectTabShowsTheError()
        ' An empty IpAddr is enough to keep the program on the connect tab.
        Using run As New ProgramRun(New Dictionary(Of String, String) From {{"IpAddr", ""}})
            run.WaitFor(NameOf(Checks.StartupShown))
            Assert.Equal("TabConnect", run.Call(NameOf(Checks.SelectedTab)))
            Assert.Equal("True", run.Call(NameOf(Checks.Visible), "txtConnectError"))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectedItListsEveryDeviceFeatureAndEventAndLogsChanges()
        Using server As New ServerRun, run As New ProgramRun(Connected())
            run.WaitFor(NameOf(Checks.Started))
            Assert.Equal("10", run.Call(NameOf(Checks.Rows), "grdDevices"))
            Assert.Equal("2", run.Call(NameOf(Checks.Rows), "grdEvents"))
            Assert.Equal("True", run.Call(NameOf(Checks.JsonLogging)))
            Assert.Empty(run.Dialogs())
        End Using
    End Sub

    <Fact>
    Public Sub AnUnreachableServerShowsWhereTheDebugFileIsAndAnOlderOneIsRefused()
        ' No ServerRun is open here, so the loopback address has nothing answering.
        Using run As New ProgramRun(Connected())
            Assert.StartsWith("Debug File Location: " & vbCrLf & vbCrLf, run.WaitForDialogs(1).Single())
        End Using
        ' The fake server reports version 3, and the version warning is expected as the first of
        ' two dialogs.
        Using server As New ServerRun("APIVersion=""4.0""", "APIVersion=""3.0"""), run As New ProgramRun(Connected())
            Assert.StartsWith("Successfully connected to HS, but Version 3", run.WaitForDialogs(2).First())
            Assert.Equal("True", run.Call(NameOf(Checks.Visible), "txtConnectError"))
        End Using
    End Sub

    ''' <summary>
    ''' Points the program at the loopback address where ServerRun listens.
    ''' </summary>
    Public Shared Function Connected() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"IpAddr", "127.0.0.1"}}
    End Function
End Class
