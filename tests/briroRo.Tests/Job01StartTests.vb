Public Class Job01StartTests
    <Fact>
    Public Sub WithoutAddressTheConnectTabShowsTheError()
        Using run As New ProgramRun(New Dictionary(Of String, String) From {{"IpAddr", ""}})
            run.WaitFor(NameOf(Checks.StartupShown))
            Assert.Equal("TabConnect", run.Call(NameOf(Checks.SelectedTab)))
            Assert.Equal("True", run.Call(NameOf(Checks.ConnectErrorShown)))
        End Using
    End Sub
End Class
