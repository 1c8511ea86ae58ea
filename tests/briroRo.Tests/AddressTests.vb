''' <summary>
''' Runs the program once with no settings only to read the screen centres of the address box and
''' Connect button, then starts the server and a fresh program, types the address and clicks Connect
''' with real input, expects that run to end within the wait with IpAddr saved, and checks that the
''' next start shows CONNECTED.
''' </summary>
Public Class AddressTests
    <Fact>
    Public Sub TheTypedAddressIsSavedConnectEndsAndTheNextStartConnects()
        Dim addressBox, connectButton As String
        Using run As New ProgramRun(New Dictionary(Of String, String))
            run.WaitFor(NameOf(Checks.StartupShown))
            addressBox = run.Call(NameOf(Checks.ScreenCenter), "txtIpAddr")
            connectButton = run.Call(NameOf(Checks.ScreenCenter), "btnConnect")
        End Using
        Using server As New ServerRun, exe As New ExeRun(New Dictionary(Of String, String))
            exe.WaitForLog("Debug File located at")
            Threading.Thread.Sleep(2000)
            ExeRun.ClickAndType(addressBox, "127.0.0.1")
            ExeRun.ClickAndType(connectButton)
            Assert.True(exe.Ended(20))
            Assert.Equal("127.0.0.1", Xml.Linq.XDocument.Load(exe.WaitForFile("user.config")).Descendants("setting").First(Function(e) e.@name = "IpAddr").Value.Trim())
            Using run As New ProgramRun(exe.Home)
                run.WaitFor(NameOf(Checks.Started))
                Assert.Equal("CONNECTED", run.Call(NameOf(Checks.Text), "lblConnected"))
            End Using
        End Using
    End Sub
End Class
