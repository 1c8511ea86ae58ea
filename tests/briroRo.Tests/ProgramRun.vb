Imports System.Threading

''' <summary>
''' Starts briroRo.exe as the program starts itself (its Main, My.Application, frmMain's default
''' instance), in an AppDomain of its own so that its module state and forms are fresh, with its
''' settings set before it starts and its files kept in a folder of its own.
''' Checks run inside that AppDomain on the program's UI thread through Agent.
''' </summary>
Public NotInheritable Class ProgramRun
    Implements IDisposable

    ''' <summary>The folder of this run's settings and files; a later run given the same one starts where this one ended.</summary>
    Public ReadOnly Home As String
    Private ReadOnly Domain As AppDomain
    Private ReadOnly Agent As Agent
    Private ReadOnly Program As Thread

    Public Sub New(settings As Dictionary(Of String, String), Optional home As String = Nothing)
        Me.Home = If(home, NewHome())
        Dim dir As String = Path.GetDirectoryName(New Uri(GetType(ProgramRun).Assembly.CodeBase).LocalPath)
        UseHome(Me.Home)
        Domain = AppDomain.CreateDomain("briroRo", Nothing, New AppDomainSetup With {.ApplicationBase = dir, .ConfigurationFile = Path.Combine(dir, "briroRo.exe.config")})
        Agent = CType(Domain.CreateInstanceAndUnwrap(GetType(Agent).Assembly.FullName, GetType(Agent).FullName), Agent)
        Agent.Prepare(settings)
        Program = New Thread(Sub()
                                 Try
                                     Domain.ExecuteAssembly(Path.Combine(dir, "briroRo.exe"))
                                 Catch ex As AppDomainUnloadedException
                                 End Try
                             End Sub)
        program.SetApartmentState(ApartmentState.STA)
        program.IsBackground = True
        program.Start()
    End Sub

    Public Shared Function NewHome() As String
        Return Path.Combine(Path.GetTempPath(), "briroRo-test-" & Guid.NewGuid().ToString("N"))
    End Function

    ''' <summary>Points the program's user folders (settings, debug file, Documents, Desktop) into home.</summary>
    Public Shared Sub UseHome(home As String)
        For Each folder In {"XDG_DATA_HOME", "XDG_CONFIG_HOME", "XDG_DOCUMENTS_DIR", "XDG_DESKTOP_DIR"}
            Environment.SetEnvironmentVariable(folder, Path.Combine(home, folder))
            Directory.CreateDirectory(Path.Combine(home, folder))
        Next
    End Sub

    ''' <summary>Runs the Shared function Checks.name (no arguments) on the program's UI thread; its result as text.</summary>
    Public Function [Call](name As String, ParamArray args As Object()) As String
        Return Agent.Call(name, args)
    End Function

    ''' <summary>The answers for the next message boxes (OK for any beyond them).</summary>
    Public Sub Answer(ParamArray results As DialogResult())
        Agent.Answer(results)
    End Sub

    ''' <summary>The texts of the message boxes shown since the last time this was asked.</summary>
    Public Function Dialogs() As String()
        Return Agent.TakeDialogs()
    End Function

    ''' <summary>Waits until Checks.name answers "True".</summary>
    Public Sub WaitFor(name As String, Optional seconds As Integer = 60)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until Agent.Call(name, {}) = "True"
            If Date.Now > until Then Throw New TimeoutException("waited for " & name)
            Thread.Sleep(200)
        Loop
    End Sub

    ''' <summary>Closes the program as a user does, leaving its home for a later run.</summary>
    Public Sub [Stop]()
        Try
            Agent.Call(NameOf(Checks.CloseProgram), {})
            Program.Join(10000)
            AppDomain.Unload(Domain)
        Catch
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
        Try
            Directory.Delete(Home, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>Lives in the program's AppDomain and runs checks on its UI thread.</summary>
Public Class Agent
    Inherits MarshalByRefObject

    ''' <summary>Gives the program's settings these values (each converted to its setting's type).</summary>
    Public Sub Prepare(settings As Dictionary(Of String, String))
        For Each pair In settings
            Global.briroRo.My.Settings(pair.Key) = Convert.ChangeType(pair.Value, Global.briroRo.My.Settings.Properties(pair.Key).PropertyType)
        Next
        Global.briroRo.My.Settings.Save()
    End Sub

    ''' <summary>The texts of the message boxes that the program showed, in order.</summary>
    Private ReadOnly Dialogs As New List(Of String)
    ''' <summary>How the next message boxes are answered; OK when empty.</summary>
    Private ReadOnly Answers As New Queue(Of DialogResult)

    Public Sub Answer(results As DialogResult())
        Array.ForEach(results, AddressOf Answers.Enqueue)
    End Sub

    Public Function TakeDialogs() As String()
        Dim taken As String() = Dialogs.ToArray()
        Dialogs.Clear()
        Return taken
    End Function

    Public Function [Call](name As String, args As Object()) As String
        Dim method = GetType(Checks).GetMethod(name)
        Dim form As Form = Global.briroRo.Globals.MainFormInstance
        If form Is Nothing OrElse Not form.IsHandleCreated Then
            Return If(method.ReturnType Is GetType(Boolean), "False", Nothing)
        End If
        Dim pending As IAsyncResult = form.BeginInvoke(New Func(Of Object)(Function() method.Invoke(Nothing, args)))
        Do Until pending.AsyncWaitHandle.WaitOne(100)
            AnswerMessageBox()
        Loop
        Return Convert.ToString(form.EndInvoke(pending))
    End Function

    ''' <summary>Closes an open message box with the next answer, keeping its text.</summary>
    Private Sub AnswerMessageBox()
        Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
        If box Is Nothing Then Return
        box.Invoke(Sub()
                       If box.IsDisposed OrElse box.DialogResult <> DialogResult.None Then Return
                       Dialogs.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                       box.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
                   End Sub)
    End Sub

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function
End Class
