Imports System.Diagnostics

''' <summary>
''' Runs briroRo.exe as its own process, for what only a process shows: its command line and its
''' end.
''' </summary>
Public NotInheritable Class ExeRun
    Implements IDisposable

    Public ReadOnly Home As String
    Private ReadOnly Exe As Process

    Public Sub New(settings As Dictionary(Of String, String), ParamArray args As String())
        Me.New(ProgramRun.NewHome(settings), args)
    End Sub

    Public Sub New(home As String, ParamArray args As String())
        Me.Home = home
        ProgramRun.UseHome(home)
        Dim dir As String = Path.GetDirectoryName(New Uri(GetType(ExeRun).Assembly.CodeBase).LocalPath)
        Exe = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(dir, "briroRo.exe") & """ " & String.Join(" ", args)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Exe.BeginOutputReadLine()
        Exe.BeginErrorReadLine()
    End Sub

    ''' <summary>Clicks the screen at "x y" and types text there, as a user does (xdotool).</summary>
    Public Shared Sub ClickAndType(point As String, Optional text As String = "")
        Process.Start("xdotool", "mousemove " & point & " click 1").WaitForExit()
        If text <> "" Then Process.Start("xdotool", "type --delay 50 """ & text & """").WaitForExit()
    End Sub

    Public Function Ended(seconds As Integer) As Boolean
        Return Exe.WaitForExit(seconds * 1000)
    End Function

    ''' <summary>Waits for a file of that name to appear in the run's home; its path.</summary>
    Public Function WaitForFile(name As String, Optional seconds As Integer = 30) As String
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do
            Dim found As String = Directory.GetFiles(Home, name, SearchOption.AllDirectories).FirstOrDefault()
            If found IsNot Nothing Then Return found
            If Date.Now > until Then Throw New TimeoutException("no " & name)
            Threading.Thread.Sleep(200)
        Loop
    End Function

    ''' <summary>
    ''' Waits until the program's debug file holds a line containing text; with pressReturn, pressing
    ''' Return (xdotool) meanwhile over the middle of the 1600x1200 screen, where its dialogs open.
    ''' </summary>
    Public Sub WaitForLog(text As String, Optional pressReturn As Boolean = False)
        Dim until As Date = Date.Now.AddSeconds(60)
        Dim debugFile As String = WaitForFile("galteRelDEBUG.txt")
        Do Until ReadShared(debugFile).Contains(text)
            If Date.Now > until Then Throw New TimeoutException("the debug file never said " & text)
            If pressReturn Then Process.Start("xdotool", "mousemove 800 600 key Return").WaitForExit()
            Threading.Thread.Sleep(If(pressReturn, 1500, 200))
        Loop
    End Sub

    Private Shared Function ReadShared(file As String) As String
        Using reader As New StreamReader(New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Exe.HasExited Then Exe.Kill()
        Exe.WaitForExit()
        Directory.Delete(Home, True)
    End Sub
End Class
