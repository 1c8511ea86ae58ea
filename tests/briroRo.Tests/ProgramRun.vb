Imports System.Threading

''' <summary>
''' Starts briroRo.exe as the program starts itself (its Main, My.Application, frmMain's default
''' instance), in an AppDomain of its own so that its module state and forms are fresh, with its
''' settings and files kept in a folder of its own.
''' Checks run inside that AppDomain on the program's UI thread through Agent.
''' </summary>
Public NotInheritable Class ProgramRun
    Implements IDisposable

    ''' <summary>The folder of this run's settings and files; a later run given the same one starts where this one ended.</summary>
    Public ReadOnly Home As String
    Private ReadOnly Domain As AppDomain
    Private ReadOnly Agent As Agent
    Private ReadOnly Program As Thread
    Private Shared SettingsFolder As String

    Private OwnsHome As Boolean

    ''' <summary>A run in a new home, deleted at the end.</summary>
    Public Sub New(settings As Dictionary(Of String, String))
        Me.New(NewHome(settings))
        OwnsHome = True
    End Sub

    Public Sub New(home As String)
        Me.Home = home
        Dim dir As String = Path.GetDirectoryName(New Uri(GetType(ProgramRun).Assembly.CodeBase).LocalPath)
        UseHome(home)
        Domain = AppDomain.CreateDomain("briroRo.exe", Nothing, New AppDomainSetup With {.ApplicationBase = dir, .ConfigurationFile = Path.Combine(dir, "briroRo.exe.config")})
        Agent = CType(Domain.CreateInstanceAndUnwrap(GetType(Agent).Assembly.FullName, GetType(Agent).FullName), Agent)
        Program = New Thread(Sub()
                                 Try
                                     Domain.ExecuteAssembly(Path.Combine(dir, "briroRo.exe"))
                                 Catch ex As AppDomainUnloadedException
                                 End Try
                             End Sub)
        Program.SetApartmentState(ApartmentState.STA)
        Program.IsBackground = True
        Program.Start()
    End Sub

    ''' <summary>
    ''' A new home whose user.config holds these settings, where the program keeps it: in a folder
    ''' that one bare start of the program shows.
    ''' </summary>
    Public Shared Function NewHome(settings As Dictionary(Of String, String)) As String
        Dim home As String = Path.Combine(Path.GetTempPath(), "briroRo-test-" & Guid.NewGuid().ToString("N"))
        If SettingsFolder Is Nothing Then
            Using bare As New ExeRun(home)
                SettingsFolder = Path.GetDirectoryName(bare.WaitForFile("user.config")).Substring(home.Length + 1)
            End Using
        End If
        UseHome(home)
        Directory.CreateDirectory(Path.Combine(home, SettingsFolder))
        File.WriteAllText(Path.Combine(home, SettingsFolder, "user.config"), "<?xml version=""1.0"" encoding=""utf-8""?><configuration><configSections><sectionGroup name=""userSettings"" type=""System.Configuration.UserSettingsGroup, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089""><section name=""briroRo.My.MySettings"" type=""System.Configuration.ClientSettingsSection, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"" requirePermission=""false"" /></sectionGroup></configSections><userSettings><briroRo.My.MySettings>" &
            String.Concat(settings.Select(Function(pair) "<setting name=""" & pair.Key & """ serializeAs=""String""><value>" & Security.SecurityElement.Escape(pair.Value) & "</value></setting>")) &
            "</briroRo.My.MySettings></userSettings></configuration>")
        Return home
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

    ''' <summary>Waits until the program has shown this many message boxes (answering them); their texts.</summary>
    Public Function WaitForDialogs(count As Integer) As String()
        Dim shown As New List(Of String)
        Dim until As Date = Date.Now.AddSeconds(30)
        Do While shown.Count < count AndAlso Date.Now < until
            Agent.AnswerMessageBox()
            shown.AddRange(Agent.TakeDialogs())
            Thread.Sleep(200)
        Loop
        Return shown.ToArray()
    End Function

    ''' <summary>Waits until Checks.name answers "True".</summary>
    Public Sub WaitFor(name As String, ParamArray args As Object())
        Dim until As Date = Date.Now.AddSeconds(60)
        Do Until Agent.Call(name, args) = "True"
            Agent.AnswerMessageBox()
            If Date.Now > until Then Throw New TimeoutException("waited for " & name & "; message boxes: " & String.Join(" / ", Dialogs()) & "; debug file: " &
                String.Join(vbLf, Directory.GetFiles(Home, "galteRelDEBUG.txt", SearchOption.AllDirectories).Select(Function(f) File.ReadAllText(f))))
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
            If OwnsHome Then Directory.Delete(Home, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>Lives in the program's AppDomain and runs checks on its UI thread.</summary>
Public Class Agent
    Inherits MarshalByRefObject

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

    ''' <summary>Closes an open modal window (a message box, a folder or value dialog) with the next answer; a message box's text is kept.</summary>
    Public Sub AnswerMessageBox()
        Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If box Is Nothing Then Return
        box.Invoke(Sub()
                       If box.IsDisposed OrElse box.DialogResult <> DialogResult.None Then Return
                       Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       Dialogs.Add(If(text Is Nothing, box.Name, CStr(text.GetValue(box))))
                       box.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
                   End Sub)
    End Sub

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function
End Class
