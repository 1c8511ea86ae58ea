' Stand-in for HomeSeer's legacy (HS3) scripting API, HomeSeerAPI and Scheduler.Classes, which no
' package registry serves. It holds only the members that briroRo and the stand-in server call.
' The data classes are serializable values, so they travel by value between server and program.
Namespace HomeSeerAPI
    Public Enum ePairStatusControl
        Status = 1
        Control = 2
        Both = 3
    End Enum

    Public Enum ePairControlUse
        Not_Specified = 0
        _On = 1
        _Off = 2
        _Dim = 3
    End Enum

    ''' <summary>An event record of the legacy API; the program only declares an array of them.</summary>
    Public Structure strEventData
        Public Event_Name As String
    End Structure

    Namespace Enums
        Public Enum eRelationship
            Not_Set = 0
            Indeterminate = 1
            Parent_Root = 2
            Standalone = 3
            Child = 4
        End Enum

        <Flags>
        Public Enum dvMISC
            NO_LOG = 1
            STATUS_ONLY = 2
            HIDDEN = 4
            INCLUDE_POWERFAIL = 8
            SHOW_VALUES = 16
            AUTO_VOICE_COMMAND = 32
            VOICE_COMMAND_CONFIRM = 64
            SET_DOES_NOT_CHANGE_LAST_CHANGE = 128
            NO_STATUS_TRIGGER = 256
            NO_GRAPHICS_DISPLAY = 512
            NO_STATUS_DISPLAY = 1024
            CONTROL_POPUP = 2048
            MYHS_DEVICE_CHANGE_NOTIFY = 4096
        End Enum

        Public Enum CAPIControlType
            Not_Specified = 0
            Button = 1
            ValuesRange = 2
        End Enum

        Public Enum CAPIControlButtonType
            Not_Specified = 0
        End Enum
    End Namespace

    Namespace VSVGPairs
        Public Enum VSVGPairType
            SingleValue = 1
            Range = 2
        End Enum

        <Serializable>
        Public Class VSPair
            Public Property PairType As VSVGPairType
            Public Property Value As Double
            Public Property RangeStart As Double
            Public Property RangeEnd As Double
            Public Property RangeStatusDecimals As Integer
            Public Property RangeStatusPrefix As String = ""
            Public Property RangeStatusSuffix As String = ""
        End Class
    End Namespace

    Namespace CAPI
        <Serializable>
        Public Class CAPIControl
            Public Property Ref As Integer
            Public Property Label As String = ""
            Public Property ControlValue As Double
            Public Property ControlUse As ePairControlUse
            Public Property ControlType As Enums.CAPIControlType
            Public Property ControlButtonType As Enums.CAPIControlButtonType
            ''' <summary>Nothing for a single-value control.</summary>
            Public Property Range As VSVGPairs.VSPair
        End Class

        Public Enum CAPIControlResponse
            Indeterminate = 0
            All_Success = 1
            Some_Failed = 2
            All_Failed = 3
        End Enum

        <Serializable>
        Public Class CAPIStatus
            Public Property Value As Double
            Public Property Status As String = ""
        End Class
    End Namespace

    Namespace DeviceTypeInfo_m
        <Serializable>
        Public Class DeviceTypeInfo
            Public Property Device_API_Description As String = ""
            Public Property Device_Type_Description As String = ""
            Public Property Device_SubType_Description As String = ""
        End Class
    End Namespace

    Namespace PlugExtraData
        ''' <summary>A plug-in's own data on a device: named entries and a list of unnamed ones.</summary>
        <Serializable>
        Public Class clsPlugExtraData
            Public ReadOnly Named As New Dictionary(Of String, Object)
            Public ReadOnly UnNamed As New List(Of Object)

            Public Function GetNamedKeys() As String()
                Return Named.Keys.ToArray()
            End Function

            Public Function GetNamed(key As String) As Object
                Dim value As Object = Nothing
                Named.TryGetValue(key, value)
                Return value
            End Function

            Public Function GetAllUnNamed() As Object()
                Return UnNamed.ToArray()
            End Function
        End Class
    End Namespace

    ''' <summary>The legacy (HS3) object: what the program asks of the server through it.</summary>
    Public Interface IHSApplication
        ReadOnly Property APIVersion As Double
        Function Version() As String
        Function GetINISetting(section As String, key As String, defaultValue As String, fileName As String) As String
        Function RunScriptFunc(scriptName As String, functionName As String, param As Object, wait As Boolean, singleInstance As Boolean) As Object

        Function GetDeviceByRef(ref As Integer) As Scheduler.Classes.DeviceClass
        Function DeviceExistsRef(ref As Integer) As Boolean
        ''' <summary>The ref of the device whose full name (Location2 Location Name) is given; -1 when none.</summary>
        Function GetDeviceRef(fullName As String) As Integer
        Function GetDeviceParentRefByRef(ref As Integer) As Integer
        Function DeviceValue(ref As Integer) As Integer
        Function DeviceValueEx(ref As Integer) As Double
        Function DeviceString(ref As Integer) As String
        Function DeviceStringByName(fullName As String) As String
        Function DeviceTime(ref As Integer) As Integer
        Function DeviceDateTime(ref As Integer) As Date
        Function DeviceLastChangeRef(ref As Integer) As Date
        Function DeviceVSP_GetAllStatus(ref As Integer) As VSVGPairs.VSPair()
        Function DeviceVSP_GetStatus(ref As Integer, value As Double, which As ePairStatusControl) As String
        Function DeviceVGP_GetGraphic(ref As Integer, value As Double) As String

        Function CAPIGetStatus(ref As Integer) As CAPI.CAPIStatus
        Function CAPIGetControlEx(ref As Integer, singleRangeEntry As Boolean) As CAPI.CAPIControl()
        Function CAPIGetSingleControl(ref As Integer, singleRangeEntry As Boolean, label As String, exactCase As Boolean, contains As Boolean) As CAPI.CAPIControl
        Function CAPIGetSingleControlByUse(ref As Integer, use As ePairControlUse) As CAPI.CAPIControl
        Function CAPIControlHandler(control As CAPI.CAPIControl) As CAPI.CAPIControlResponse
    End Interface
End Namespace

Namespace Scheduler.Classes
    ''' <summary>A device as the legacy API sees it, built by the server from its HS4 record.</summary>
    <Serializable>
    Public Class DeviceClass
        Public Device As HomeSeer.PluginSdk.Devices.AbstractHsDevice
        Public Relation As HomeSeerAPI.Enums.eRelationship
        Public Children As Integer() = {}
        Public Misc As HomeSeerAPI.Enums.dvMISC
        Public CodeText As String = ""
        Public TypeString As String = ""
        Public TypeDescription As New HomeSeerAPI.DeviceTypeInfo_m.DeviceTypeInfo
        Public ExtraData As HomeSeerAPI.PlugExtraData.clsPlugExtraData
        Public Note As String = ""
        Public Voice As String = ""
        Public Access As String = ""
        Public StatusSupport As Boolean
        Public CanDim As Boolean

        Public Function Ref(hs As Object) As Integer
            Return Device.Ref
        End Function
        Public Function Name(hs As Object) As String
            Return Device.Name
        End Function
        Public Function Location(hs As Object) As String
            Return Device.Location
        End Function
        Public Function Location2(hs As Object) As String
            Return Device.Location2
        End Function
        Public Function Address(hs As Object) As String
            Return Device.Address
        End Function
        Public Function [Interface](hs As Object) As String
            Return Device.Interface
        End Function
        Public Function Code(hs As Object) As String
            Return CodeText
        End Function
        Public Function Relationship(hs As Object) As HomeSeerAPI.Enums.eRelationship
            Return Relation
        End Function
        Public Function AssociatedDevices(hs As Object) As Integer()
            Return Children
        End Function
        Public Function MISC_Check(hs As Object, flag As HomeSeerAPI.Enums.dvMISC) As Boolean
            Return (Misc And flag) <> 0
        End Function
        Public Function DeviceType_Get(hs As Object) As HomeSeerAPI.DeviceTypeInfo_m.DeviceTypeInfo
            Return TypeDescription
        End Function
        Public Function Device_Type_String(hs As Object) As String
            Return TypeString
        End Function
        Public Function PlugExtraData_Get(hs As Object) As HomeSeerAPI.PlugExtraData.clsPlugExtraData
            Return ExtraData
        End Function
        Public Function UserNote(hs As Object) As String
            Return Note
        End Function
        Public Function VoiceCommand(hs As Object) As String
            Return Voice
        End Function
        Public Function UserAccess(hs As Object) As String
            Return Access
        End Function
        Public Function Status_Support(hs As Object) As Boolean
            Return StatusSupport
        End Function
        Public Function Can_Dim(hs As Object) As Boolean
            Return CanDim
        End Function
    End Class
End Namespace
