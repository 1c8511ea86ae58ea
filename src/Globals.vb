' Holds program-wide state as Friend fields of a module, so every form and routine in the assembly
' reads and writes the same single copies. Connection state, device tables and lookup
' dictionaries, form references, layout limits and device-change counters all sit side by side,
' with no synchronization, so callers must coordinate their own access.
Imports System.Reflection
Imports System.Net.WebRequestMethods
Module Globals

    Private Const MaxTabNumber = 13

    Friend MainFormInstance As frmMain
    Friend HsEvents() As HomeSeerAPI.strEventData
    Friend DebugFile As String
    Friend DebugWriter As IO.StreamWriter
    Friend HtmlWriter As System.IO.StreamWriter
    Friend BaseUrl As String

    Friend WebControlWidth As Integer
    Friend WebControlHeight As Integer
    ''' <summary>
    ''' The table and view start as Nothing and must be assigned before use.
    ''' </summary>
    Friend dtDevices As System.Data.DataTable
    Friend dvDevices As System.Data.DataView
    ''' <summary>
    ''' Two controller references are kept side by side, one typed by the plugin SDK and one by the
    ''' legacy API, with ApiVersion alongside.
    ''' </summary>
    Friend ControllerV4 As HomeSeer.PluginSdk.IHsController
    Friend LegacyApplication As HomeSeerAPI.IHSApplication
    Friend ApiVersion As Double
    Friend HsConnected As Boolean = False
    ''' <summary>
    ''' colDevices is created here, but colCategories below is not and stays Nothing until assigned.
    ''' </summary>
    Friend colDevices As New Dictionary(Of Integer, String())
    Friend colCategories As Dictionary(Of String, String)
    Friend GridFormInstance As frmGrid
    Friend JsonUrl As String
    Friend ProgramStartingUp As Boolean = True
    Friend CurrentDevRef As Integer = 0
    Friend CurrentSort As String = ""
    Friend LastMiscFieldSelected As Integer = 0
    ''' <summary>
    ''' These are the default lower bounds for the main form size, 805 wide by 625 high.
    ''' </summary>
    Friend MinFormHeight As Integer = 625
    Friend MinFormWidth As Integer = 805
    Friend DuplicateNames As New Dictionary(Of String, String)
    Friend StartupStopWatch As New Stopwatch
    Friend DocumentLoaded As Boolean = False
    Friend AllFullNames As New Dictionary(Of String, String)
    Friend WritingToClipBoard As Boolean = False
    Friend dicDeviceCategories As New Dictionary(Of Integer, String)
    Friend Code As New Dictionary(Of String, String())
    Friend CodeParm1 As String = ""
    Friend CodeParm2 As String = ""
    Friend ScriptingReferenceDefined As Boolean = False
    Friend WarningMessage As String = ""
    Friend LastWindowState As FormWindowState = FormWindowState.Normal
    Friend JsonInterval As Integer = 100
    Friend JsonValuesByRef As New Dictionary(Of Integer, Double)
    Friend FilteredDeviceRefs As New List(Of Integer)
    Friend TotalDeviceChanges As Integer = 0
    Friend IntervalDeviceChanges As Double = 0
    Friend JsonEnabled As Boolean = False
    Friend BlockedRefs As New List(Of Integer)
    Friend DeviceChangesForm As frmDeviceChanges
    Friend SelectedRefs As New List(Of Integer)
    Friend TabPages As New List(Of TabPage)
    Friend HsDeviceCount As Integer

    ''' <summary>
    ''' None is 0, which is also what an unassigned variable of this enum type holds.
    ''' </summary>
    Public Enum DeviceChangesMode
        None = 0
        AllDevices = 1
        FilteredDevices = 2
        SelectedDevices = 3
    End Enum

    ''' <summary>
    ''' Holds DateTime.MinValue until first assigned.
    ''' </summary>
    Friend FirstDeviceChangeTime As DateTime

End Module
