' Stand-in for the HomeSeer 4 plug-in SDK (HomeSeer.PluginSdk), which no package registry serves.
' It holds only the members that briroRo and the stand-in server call. The data classes are
' serializable values, so they travel by value between the server and the program.
Namespace HomeSeer.PluginSdk.Logging
    Public Enum ELogType
        Debug = 0
        Info = 1
        Warning = 2
        [Error] = 3
    End Enum
End Namespace

Namespace HomeSeer.PluginSdk.Devices.Identification
    Public Enum ERelationship
        NotSet = 0
        Device = 2
        Feature = 3
    End Enum

    Public Enum EApiType
        NotSpecified = 0
        Device = 1
        Feature = 2
    End Enum

    <Serializable>
    Public Class TypeInfo
        Public Property ApiType As EApiType
        Public Property Type As Integer
        Public Property SubType As Integer
        Public Property SubTypeDescription As String = ""
        Public Property Summary As String = ""
    End Class
End Namespace

Namespace HomeSeer.PluginSdk.Devices
    Public Enum EProperty
        Address
        AdditionalStatusData
        AssociatedDevices
        CanDim
        DeviceType
        DisplayedStatus
        Image
        [Interface]
        LastChange
        Location
        Location2
        Name
        Relationship
        UserAccess
        UserNote
        Value
        Version
        VoiceCommand
    End Enum

    <Flags>
    Public Enum EMiscFlag
        NoLog = 1
        StatusOnly = 2
        Hidden = 4
        IncludePowerfail = 8
        ShowValues = 16
        AutoVoiceCommand = 32
        VoiceCommandConfirm = 64
        SetDoesNotChangeLastChange = 128
        NoStatusTrigger = 256
        NoGraphicsDisplay = 512
        NoStatusDisplay = 1024
        ControlPopup = 2048
    End Enum

    ''' <summary>The fields that devices and features share.</summary>
    <Serializable>
    Public MustInherit Class AbstractHsDevice
        Public Property Ref As Integer
        Public Property Name As String = ""
        Public Property Location As String = ""
        Public Property Location2 As String = ""
        Public Property Address As String = ""
        Public Property [Interface] As String = ""
        Public Property Relationship As Identification.ERelationship
        Public Property AssociatedDevices As New HashSet(Of Integer)
        Public Property TypeInfo As New Identification.TypeInfo
        Public Property Value As Double
        Public Property IsValueInvalid As Boolean
    End Class

    <Serializable>
    Public Class HsDevice
        Inherits AbstractHsDevice
        Public Property Features As New List(Of HsFeature)
    End Class

    <Serializable>
    Public Class HsFeature
        Inherits AbstractHsDevice
    End Class

    ''' <summary>A span of values, written as Prefix, the value with DecimalPlaces, and Suffix.</summary>
    <Serializable>
    Public Class ValueRange
        Public Property Min As Double
        Public Property Max As Double
        Public Property DecimalPlaces As Integer
        Public Property Prefix As String = ""
        Public Property Suffix As String = ""

        Public Function GetStringForValue(value As Double) As String
            Return Prefix & Math.Round(value, DecimalPlaces).ToString("F" & DecimalPlaces) & Suffix
        End Function
    End Class

    ''' <summary>What status controls and status graphics share: one value or a range, and a label.</summary>
    <Serializable>
    Public MustInherit Class StatusValue
        Public Property Label As String = ""
        Public Property IsRange As Boolean
        Public Property TargetRange As New ValueRange
        Public Property ControlUse As Controls.EControlUse

        Protected MustOverride ReadOnly Property SingleValue As Double

        Public Function IsValueInRange(value As Double) As Boolean
            If IsRange Then Return value >= TargetRange.Min AndAlso value <= TargetRange.Max
            Return value = SingleValue
        End Function

        ''' <summary>The label for a value: a range writes the value itself; {0}, {1} ... take the additional data.</summary>
        Public Function GetLabelForValue(value As Double, Optional additionalData As String() = Nothing) As String
            Dim text As String = If(IsRange, TargetRange.GetStringForValue(value), Label)
            If additionalData IsNot Nothing Then
                For i As Integer = 0 To additionalData.Length - 1
                    text = text.Replace("{" & i & "}", additionalData(i))
                Next
            End If
            Return text
        End Function

        Public Function TryGetLabelForValue(ByRef label As String, value As Double, Optional additionalData As String() = Nothing) As Boolean
            If Not IsValueInRange(value) Then Return False
            label = GetLabelForValue(value, additionalData)
            Return True
        End Function
    End Class

    <Serializable>
    Public Class StatusGraphic
        Inherits StatusValue
        Public Property Value As Double
        Public Property Graphic As String = ""

        Protected Overrides ReadOnly Property SingleValue As Double
            Get
                Return Value
            End Get
        End Property
    End Class
End Namespace

Namespace HomeSeer.PluginSdk.Devices.Controls
    Public Enum EControlUse
        NotSpecified = 0
        [On] = 1
        Off = 2
        [Dim] = 3
    End Enum

    <Serializable>
    Public Class StatusControl
        Inherits StatusValue
        Public Property TargetValue As Double

        Protected Overrides ReadOnly Property SingleValue As Double
            Get
                Return TargetValue
            End Get
        End Property
    End Class
End Namespace

Namespace HomeSeer.PluginSdk.Events
    <Serializable>
    Public Class EventData
        Public Property Event_Ref As Integer
        Public Property Event_Name As String = ""
        Public Property GroupID As Integer
        Public Property GroupName As String = ""
        Public Property Flag_Enabled As Boolean
    End Class
End Namespace

Namespace HomeSeer.PluginSdk
    ''' <summary>The HS4 object: what the program asks of the server.</summary>
    Public Interface IHsController
        ReadOnly Property APIVersion As Double
        Function GetINISetting(section As String, key As String, defaultValue As String, fileName As String) As String
        Sub WriteLog(logType As Logging.ELogType, message As String, source As String, color As String)

        Function GetAllRefs() As List(Of Integer)
        Function GetAllDeviceRefs() As List(Of Integer)
        Function GetAllFeatureRefs() As List(Of Integer)
        Function GetAllDevices(withFeatures As Boolean) As List(Of Devices.HsDevice)
        Function GetDeviceByRef(ref As Integer) As Devices.HsDevice
        Function GetFeatureByRef(ref As Integer) As Devices.HsFeature
        Function DoesRefExist(ref As Integer) As Boolean
        Function IsRefDevice(ref As Integer) As Boolean
        Function GetPropertyByRef(ref As Integer, prop As Devices.EProperty) As Object
        Function IsFlagOnRef(ref As Integer, flag As Devices.EMiscFlag) As Boolean

        Function GetStatusControlsByRef(ref As Integer) As List(Of Devices.Controls.StatusControl)
        Function GetStatusControlForValue(ref As Integer, value As Double) As Devices.Controls.StatusControl
        Function GetStatusGraphicsByRef(ref As Integer) As List(Of Devices.StatusGraphic)
        Function GetStatusGraphicForValue(ref As Integer, value As Double) As Devices.StatusGraphic
        Function SendControlForFeatureByValue(ref As Integer, value As Double) As Boolean

        Function IsLocation1First() As Boolean
        Function GetLocation1Name() As String
        Function GetLocation2Name() As String
        Function GetFirstLocationName() As String
        Function GetSecondLocationName() As String

        Function GetAllCategories() As Dictionary(Of String, String)
        Function GetRefsByCategoryId(categoryId As String) As List(Of Integer)
        Function CreateCategory(name As String, image As String) As String
        Function DeleteCategoryById(categoryId As String) As Boolean
        Function AddRefToCategory(categoryId As String, ref As Integer) As List(Of Integer)
        Function RemoveRefFromCategory(categoryId As String, ref As Integer) As List(Of Integer)

        Function GetAllEvents() As List(Of Events.EventData)
        Function EventEnabled(eventRef As Integer) As Boolean
        Function EnableEventByRef(eventRef As Integer) As Boolean
        Function DisableEventByRef(eventRef As Integer) As Boolean
        Function TriggerEventByRef(eventRef As Integer) As Boolean
    End Interface
End Namespace
