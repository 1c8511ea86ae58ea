Imports System.Net

Public Class NewVersionTests
    <Fact>
    Public Sub ANewerVersionInTheVersionFileShowsTheButton()
        Using versions As New HttpListener
            ' The program's version check has to reach this listener on port 80 under /products/.
            versions.Prefixes.Add("http://+:80/products/")
            versions.Start()
            ' BeginGetContext is called once, so only one request is answered; the reply names
            ' version 9.9, which is newer than the running program.
            versions.BeginGetContext(Sub(result)
                                         Dim context As HttpListenerContext = versions.EndGetContext(result)
                                         Dim body As Byte() = System.Text.Encoding.UTF8.GetBytes("<Products><briroRo><CurrentVersion>9.9</CurrentVersion><URL>http://versions.example/briroRo/</URL></briroRo></Products>")
                                         context.Response.OutputStream.Write(body, 0, body.Length)
                                         context.Response.Close()
                                     End Sub, Nothing)
            ' The listener is already running when the program starts, so the version reply is
            ' there by the time startup completes and the button is checked.
            Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
                run.WaitFor(NameOf(Checks.Started))
                Assert.Equal("True", run.Call(NameOf(Checks.Visible), "btnNewVersion"))
                Assert.Equal("Version 9.9 is Available", run.Call(NameOf(Checks.Text), "btnNewVersion"))
            End Using
        End Using
    End Sub
End Class
