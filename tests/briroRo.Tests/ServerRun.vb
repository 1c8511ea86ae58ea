Imports System.Diagnostics

''' <summary>Runs the stand-in HomeSeer server on a copy of its sample data, and keeps what it prints.</summary>
Public NotInheritable Class ServerRun
    Implements IDisposable

    Public ReadOnly DataFile As String = Path.Combine(Path.GetTempPath(), "briroRo-sample-" & Guid.NewGuid().ToString("N") & ".xml")
    Private ReadOnly Server As Process
    Private ReadOnly Output As New List(Of String)

    ''' <summary>Starts the server on the sample data, with each text in it replaced by the replacement after it.</summary>
    Public Sub New(ParamArray textsAndReplacements As String())
        Dim dir As String = Path.GetDirectoryName(New Uri(GetType(ServerRun).Assembly.CodeBase).LocalPath)
        File.Copy(Path.Combine(dir, "sample.xml"), DataFile)
        For i As Integer = 0 To textsAndReplacements.Length - 1 Step 2
            Edit(textsAndReplacements(i), textsAndReplacements(i + 1))
        Next
        Server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(dir, "HsServer.exe") & """ """ & DataFile & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        AddHandler Server.OutputDataReceived, Sub(s, e)
                                                  SyncLock Output
                                                      If e.Data IsNot Nothing Then Output.Add(e.Data)
                                                  End SyncLock
                                              End Sub
        Server.BeginOutputReadLine()
        Try
            WaitFor("HomeSeer stand-in ready")
        Catch
            Dispose()
            Throw
        End Try
    End Sub

    ''' <summary>Edits the data file, as a user does while the server runs.</summary>
    Public Sub Edit(text As String, replacement As String)
        If text <> "" Then File.WriteAllText(DataFile, File.ReadAllText(DataFile).Replace(text, replacement))
    End Sub

    ''' <summary>Waits until the server has printed a line that starts with text; that line.</summary>
    Public Function WaitFor(text As String, Optional seconds As Integer = 20) As String
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do
            SyncLock Output
                Dim line As String = Output.FirstOrDefault(Function(l) l.StartsWith(text))
                If line IsNot Nothing Then Return line
            End SyncLock
            If Date.Now > until Then Throw New TimeoutException("server never printed " & text)
            Threading.Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>How many lines the server has printed that start with text.</summary>
    Public Function Count(text As String) As Integer
        SyncLock Output
            Return Output.Where(Function(l) l.StartsWith(text)).Count()
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
        File.Delete(DataFile)
    End Sub
End Class
