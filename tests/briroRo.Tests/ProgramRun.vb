Imports System.Threading

''' <summary>
''' Starts briroRo.exe as the program starts itself (its Main, My.Application, frmMain's default
''' instance), in an AppDomain of its own so that its module state and forms are fresh, with its
''' settings taken from a config file that this run writes and its files kept in a folder of its own.
''' Checks run inside that AppDomain on the program's UI thread through Agent.
''' </summary>
Public NotInheritable Class ProgramRun
    Implements IDisposable

    Public ReadOnly Home As String = Path.Combine(Path.GetTempPath(), "briroRo-test-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Domain As AppDomain
    Private ReadOnly Agent As Agent

    Public Sub New(settings As Dictionary(Of String, String), ParamArray args As String())
        Dim dir As String = Path.GetDirectoryName(New Uri(GetType(ProgramRun).Assembly.CodeBase).LocalPath)
        Directory.CreateDirectory(Home)
        For Each folder In {"XDG_DATA_HOME", "XDG_CONFIG_HOME", "XDG_DOCUMENTS_DIR", "XDG_DESKTOP_DIR"}
            Environment.SetEnvironmentVariable(folder, Path.Combine(Home, folder))
            Directory.CreateDirectory(Path.Combine(Home, folder))
        Next
        Dim config As String = Path.Combine(Home, "briroRo.exe.config")
        File.WriteAllText(config, "<?xml version=""1.0""?><configuration><configSections><sectionGroup name=""userSettings"" type=""System.Configuration.UserSettingsGroup, System""><section name=""briroRo.My.MySettings"" type=""System.Configuration.ClientSettingsSection, System"" /></sectionGroup></configSections><userSettings><briroRo.My.MySettings>" &
            String.Concat(settings.Select(Function(s) "<setting name=""" & s.Key & """ serializeAs=""String""><value>" & Security.SecurityElement.Escape(s.Value) & "</value></setting>")) &
            "</briroRo.My.MySettings></userSettings></configuration>")
        Domain = AppDomain.CreateDomain("briroRo", Nothing, New AppDomainSetup With {.ApplicationBase = dir, .ConfigurationFile = config})
        Agent = CType(Domain.CreateInstanceAndUnwrap(GetType(Agent).Assembly.FullName, GetType(Agent).FullName), Agent)
        Dim program As New Thread(Sub() Domain.ExecuteAssembly(Path.Combine(dir, "briroRo.exe"), args))
        program.SetApartmentState(ApartmentState.STA)
        program.IsBackground = True
        program.Start()
    End Sub

    ''' <summary>Runs the Shared function Checks.name (no arguments) on the program's UI thread; its result as text.</summary>
    Public Function [Call](name As String, ParamArray args As Object()) As String
        Return Agent.Call(name, args)
    End Function

    ''' <summary>Waits until Checks.name answers "True".</summary>
    Public Sub WaitFor(name As String, Optional seconds As Integer = 60)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until Agent.Call(name, {}) = "True"
            If Date.Now > until Then Throw New TimeoutException("waited for " & name)
            Thread.Sleep(200)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Agent.Call(NameOf(Checks.CloseProgram), {})
        Catch
        End Try
        Try
            AppDomain.Unload(Domain)
        Catch
        End Try
    End Sub
End Class

''' <summary>Lives in the program's AppDomain and runs checks on its UI thread.</summary>
Public Class Agent
    Inherits MarshalByRefObject

    Public Function [Call](name As String, args As Object()) As String
        Dim method = GetType(Checks).GetMethod(name)
        Dim form As Form = Global.briroRo.Globals.MainFormInstance
        If form Is Nothing OrElse Not form.IsHandleCreated Then
            Return If(method.ReturnType Is GetType(Boolean), "False", Nothing)
        End If
        Return Convert.ToString(form.Invoke(Function() method.Invoke(Nothing, args)))
    End Function

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function
End Class
