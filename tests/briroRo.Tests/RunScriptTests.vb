''' <summary>
''' Fills in a script name, entry point and parameters and runs the script, checking the call the
''' server receives. A second run on the same home then checks that the three boxes come back.
''' </summary>
Public Class RunScriptTests
    <Fact>
    Public Sub RunScriptCallsTheServerAndItsFieldsComeBack()
        Using server As New ServerRun
            Dim home As String = ProgramRun.NewHome(StartTests.Connected())
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                run.Call(NameOf(Checks.SetText), "txtScriptName", "lights.vb")
                run.Call(NameOf(Checks.SetText), "txtScriptEntryPoint", "Main")
                run.Call(NameOf(Checks.SetText), "txtScriptParms", "on")
                run.Call(NameOf(Checks.Click), "btnRunScript")
                server.WaitFor("RunScriptFunc lights.vb Main on")
                ' Closes the program as a user does, so the box texts are kept in the home for the
                ' next run.
                run.Stop()
            End Using
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                ' The three texts are joined with bars, so one assertion checks all of them in
                ' order.
                Assert.Equal("lights.vb|Main|on", String.Join("|", {"txtScriptName", "txtScriptEntryPoint", "txtScriptParms"}.Select(Function(box) run.Call(NameOf(Checks.Text), box))))
            End Using
        End Using
    End Sub
End Class
