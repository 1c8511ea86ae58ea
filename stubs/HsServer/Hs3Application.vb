' Part of the stand-in HomeSeer 4 server (see Program.vb): the legacy HS3 object. Its view is
' computed from the same Store's HS4 records.
Imports HomeSeerAPI
Imports HomeSeerAPI.CAPI
Imports Scheduler.Classes

Public Class Hs3Application
    Inherits MarshalByRefObject
    Implements IHSApplication

    Private ReadOnly Store As Store
    Private ReadOnly Hs4 As Hs4Controller

    Public Sub New(store As Store, hs4 As Hs4Controller)
        Me.Store = store
        Me.Hs4 = hs4
    End Sub

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public ReadOnly Property APIVersion As Double Implements IHSApplication.APIVersion
        Get
            Return Hs4.APIVersion
        End Get
    End Property

    ''' <summary>
    ''' Reads the Version setting from the Store instead of reporting the version of a running
    ''' server.
    ''' </summary>
    Public Function Version() As String Implements IHSApplication.Version
        Return Hs4.GetINISetting("Settings", "Version", "", "")
    End Function

    ''' <summary>
    ''' The section and fileName arguments are passed on, but the Hs4 object looks up only the key,
    ''' unlike HomeSeer, which reads the named section of the named INI file.
    ''' </summary>
    Public Function GetINISetting(section As String, key As String, defaultValue As String, fileName As String) As String Implements IHSApplication.GetINISetting
        Return Hs4.GetINISetting(section, key, defaultValue, fileName)
    End Function

    ''' <summary>
    ''' Only prints the call and returns Nothing. HomeSeer runs the named script function and
    ''' returns its result, and here the wait and singleInstance arguments are ignored.
    ''' </summary>
    Public Function RunScriptFunc(scriptName As String, functionName As String, param As Object, wait As Boolean, singleInstance As Boolean) As Object Implements IHSApplication.RunScriptFunc
        Console.WriteLine("RunScriptFunc " & scriptName & " " & functionName & " " & Convert.ToString(param))
        Return Nothing
    End Function

    Public Function GetDeviceByRef(ref As Integer) As DeviceClass Implements IHSApplication.GetDeviceByRef
        Dim rec As Record = Store.Find(ref)
        If rec Is Nothing Then Return Nothing
        Dim d As AbstractHsDevice = rec.Device
        Dim relation As Enums.eRelationship = If(rec.ParentRef <> 0, Enums.eRelationship.Child,
            If(d.AssociatedDevices.Count > 0, Enums.eRelationship.Parent_Root, Enums.eRelationship.Standalone))
        Return New DeviceClass With {.Device = d, .Relation = relation, .Children = If(rec.ParentRef = 0, d.AssociatedDevices.ToArray(), {}),
            .Misc = CType(rec.Misc, Enums.dvMISC), .CodeText = rec.Text("Code"), .TypeString = d.TypeInfo.Summary,
            .TypeDescription = New DeviceTypeInfo_m.DeviceTypeInfo With {.Device_API_Description = d.TypeInfo.ApiType.ToString(),
                .Device_Type_Description = d.TypeInfo.Type.ToString(), .Device_SubType_Description = d.TypeInfo.SubTypeDescription},
            .ExtraData = rec.ExtraData, .Note = rec.Text("UserNote"), .Voice = rec.Text("VoiceCommand"), .Access = rec.Text("UserAccess"),
            .StatusSupport = rec.Controls.Count = 0, .CanDim = rec.Controls.Any(Function(c) c.ControlUse = EControlUse.Dim)}
    End Function

    Public Function DeviceExistsRef(ref As Integer) As Boolean Implements IHSApplication.DeviceExistsRef
        Return Store.Find(ref) IsNot Nothing
    End Function

    Public Function GetDeviceRef(fullName As String) As Integer Implements IHSApplication.GetDeviceRef
        Dim rec As Record = Store.Records.Values.FirstOrDefault(Function(r) r.FullName = fullName)
        Return If(rec Is Nothing, -1, rec.Device.Ref)
    End Function

    Public Function GetDeviceParentRefByRef(ref As Integer) As Integer Implements IHSApplication.GetDeviceParentRefByRef
        Return Store.Find(ref).ParentRef
    End Function

    Public Function DeviceValue(ref As Integer) As Integer Implements IHSApplication.DeviceValue
        Return CInt(Fix(DeviceValueEx(ref)))
    End Function

    Public Function DeviceValueEx(ref As Integer) As Double Implements IHSApplication.DeviceValueEx
        Return Store.Find(ref).Device.Value
    End Function

    Public Function DeviceString(ref As Integer) As String Implements IHSApplication.DeviceString
        Return Store.Find(ref).Text("DeviceString")
    End Function

    Public Function DeviceStringByName(fullName As String) As String Implements IHSApplication.DeviceStringByName
        Dim ref As Integer = GetDeviceRef(fullName)
        Return If(ref < 0, "", DeviceString(ref))
    End Function

    Public Function DeviceTime(ref As Integer) As Integer Implements IHSApplication.DeviceTime
        Return CInt(Math.Floor((Date.Now - Store.Find(ref).LastChange).TotalMinutes))
    End Function

    Public Function DeviceDateTime(ref As Integer) As Date Implements IHSApplication.DeviceDateTime
        Return Store.Find(ref).LastChange
    End Function

    Public Function DeviceLastChangeRef(ref As Integer) As Date Implements IHSApplication.DeviceLastChangeRef
        Return Store.Find(ref).LastChange
    End Function

    ''' <summary>The value/status pairs: one for each status graphic, a range kept as a range.</summary>
    Public Function DeviceVSP_GetAllStatus(ref As Integer) As VSVGPairs.VSPair() Implements IHSApplication.DeviceVSP_GetAllStatus
        Return Store.Find(ref).Graphics.Select(Function(g) Pair(g, g.Value)).ToArray()
    End Function

    Private Shared Function Pair(status As StatusValue, value As Double) As VSVGPairs.VSPair
        If Not status.IsRange Then Return New VSVGPairs.VSPair With {.PairType = VSVGPairs.VSVGPairType.SingleValue, .Value = value}
        Dim r As ValueRange = status.TargetRange
        Return New VSVGPairs.VSPair With {.PairType = VSVGPairs.VSVGPairType.Range, .RangeStart = r.Min, .RangeEnd = r.Max,
            .RangeStatusDecimals = r.DecimalPlaces, .RangeStatusPrefix = r.Prefix, .RangeStatusSuffix = r.Suffix}
    End Function

    Public Function DeviceVSP_GetStatus(ref As Integer, value As Double, which As ePairStatusControl) As String Implements IHSApplication.DeviceVSP_GetStatus
        Dim rec As Record = Store.Find(ref)
        Dim status As StatusValue = If(which = ePairStatusControl.Control, Nothing, CType(rec.GraphicFor(value), StatusValue))
        If status Is Nothing AndAlso which <> ePairStatusControl.Status Then status = rec.ControlFor(value)
        Return If(status Is Nothing, "", status.GetLabelForValue(value))
    End Function

    Public Function DeviceVGP_GetGraphic(ref As Integer, value As Double) As String Implements IHSApplication.DeviceVGP_GetGraphic
        Return Store.Find(ref).ImageFor(value)
    End Function

    Public Function CAPIGetStatus(ref As Integer) As CAPIStatus Implements IHSApplication.CAPIGetStatus
        Dim rec As Record = Store.Find(ref)
        Return New CAPIStatus With {.Value = rec.Device.Value, .Status = rec.StatusText}
    End Function

    ''' <summary>The CAPI controls: one for each status control; a range control carries its range.</summary>
    Public Function CAPIGetControlEx(ref As Integer, singleRangeEntry As Boolean) As CAPIControl() Implements IHSApplication.CAPIGetControlEx
        Return Store.Find(ref).Controls.Select(Function(c) New CAPIControl With {.Ref = ref, .Label = c.Label,
            .ControlValue = If(c.IsRange, c.TargetRange.Min, c.TargetValue),
            .ControlUse = CType(CInt(c.ControlUse), ePairControlUse),
            .ControlType = If(c.IsRange, Enums.CAPIControlType.ValuesRange, Enums.CAPIControlType.Button),
            .Range = If(c.IsRange, Pair(c, 0), Nothing)}).ToArray()
    End Function

    Public Function CAPIGetSingleControl(ref As Integer, singleRangeEntry As Boolean, label As String, exactCase As Boolean, contains As Boolean) As CAPIControl Implements IHSApplication.CAPIGetSingleControl
        Dim compare As StringComparison = If(exactCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Return CAPIGetControlEx(ref, singleRangeEntry).FirstOrDefault(Function(c) If(contains, c.Label.IndexOf(label, compare) >= 0, String.Equals(c.Label, label, compare)))
    End Function

    Public Function CAPIGetSingleControlByUse(ref As Integer, use As ePairControlUse) As CAPIControl Implements IHSApplication.CAPIGetSingleControlByUse
        Return CAPIGetControlEx(ref, True).FirstOrDefault(Function(c) c.ControlUse = use)
    End Function

    ''' <summary>
    ''' The control only changes the value stored in the Store. No plug-in or device receives it, as
    ''' it would in HomeSeer.
    ''' </summary>
    Public Function CAPIControlHandler(control As CAPIControl) As CAPIControlResponse Implements IHSApplication.CAPIControlHandler
        Console.WriteLine("CAPIControlHandler " & control.Ref & " " & control.ControlValue)
        Return If(Store.SetValue(control.Ref, control.ControlValue), CAPIControlResponse.All_Success, CAPIControlResponse.All_Failed)
    End Function
End Class
