' Part of the stand-in HomeSeer 4 server (see Program.vb): the HS4 object, answering from the Store.

Public Class Hs4Controller
    Inherits MarshalByRefObject
    Implements IHsController

    Private ReadOnly Store As Store

    Public Sub New(store As Store)
        Me.Store = store
    End Sub

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Private Function Setting(key As String) As String
        Dim value As String = Nothing
        Return If(Store.Settings.TryGetValue(key, value), value, "")
    End Function

    Public ReadOnly Property APIVersion As Double Implements IHsController.APIVersion
        Get
            Return Double.Parse(Setting("APIVersion"), Globalization.CultureInfo.InvariantCulture)
        End Get
    End Property

    ''' <summary>
    ''' The section and fileName arguments are ignored, so a key gives the same answer for any
    ''' section or file. HomeSeer instead reads the named section of the named INI file.
    ''' </summary>
    Public Function GetINISetting(section As String, key As String, defaultValue As String, fileName As String) As String Implements IHsController.GetINISetting
        Return If(Store.Settings.ContainsKey(key), Setting(key), defaultValue)
    End Function

    ''' <summary>
    ''' Prints to the console and ignores color, so nothing reaches a HomeSeer log.
    ''' </summary>
    Public Sub WriteLog(logType As Logging.ELogType, message As String, source As String, color As String) Implements IHsController.WriteLog
        Console.WriteLine("WriteLog " & logType.ToString() & " " & source & ": " & message)
    End Sub

    Public Function GetAllRefs() As List(Of Integer) Implements IHsController.GetAllRefs
        Return Store.Records.Keys.ToList()
    End Function

    Public Function GetAllDeviceRefs() As List(Of Integer) Implements IHsController.GetAllDeviceRefs
        Return Store.Records.Values.Where(Function(r) r.ParentRef = 0).Select(Function(r) r.Device.Ref).ToList()
    End Function

    Public Function GetAllFeatureRefs() As List(Of Integer) Implements IHsController.GetAllFeatureRefs
        Return Store.Records.Values.Where(Function(r) r.ParentRef <> 0).Select(Function(r) r.Device.Ref).ToList()
    End Function

    Public Function GetAllDevices(withFeatures As Boolean) As List(Of HsDevice) Implements IHsController.GetAllDevices
        Return GetAllDeviceRefs().Select(Function(ref) Device(ref, withFeatures)).ToList()
    End Function

    ''' <summary>The record as an HsDevice: a feature's ref answers too, as a feature-related HsDevice.</summary>
    Private Function Device(ref As Integer, withFeatures As Boolean) As HsDevice
        Dim rec As Record = Store.Find(ref)
        If rec Is Nothing Then Return Nothing
        Dim d As AbstractHsDevice = rec.Device
        Dim answer As New HsDevice With {.Ref = d.Ref, .Name = d.Name, .Location = d.Location, .Location2 = d.Location2,
            .Address = d.Address, .Interface = d.Interface, .Relationship = d.Relationship, .AssociatedDevices = d.AssociatedDevices,
            .TypeInfo = d.TypeInfo, .Value = d.Value, .IsValueInvalid = d.IsValueInvalid}
        If withFeatures Then answer.Features = d.AssociatedDevices.Select(Function(f) GetFeatureByRef(f)).ToList()
        Return answer
    End Function

    Public Function GetDeviceByRef(ref As Integer) As HsDevice Implements IHsController.GetDeviceByRef
        Return Device(ref, False)
    End Function

    Public Function GetFeatureByRef(ref As Integer) As HsFeature Implements IHsController.GetFeatureByRef
        Dim rec As Record = Store.Find(ref)
        ' A record whose Broken text is True makes this throw. The real server has no such
        ' setting; it lets callers test how they handle a failing read.
        If rec IsNot Nothing AndAlso CBool(rec.Text("Broken", "False")) Then Throw New InvalidOperationException("Feature " & ref & " cannot be read")
        Return If(rec Is Nothing, Nothing, TryCast(rec.Device, HsFeature))
    End Function

    Public Function DoesRefExist(ref As Integer) As Boolean Implements IHsController.DoesRefExist
        Return Store.Find(ref) IsNot Nothing
    End Function

    Public Function IsRefDevice(ref As Integer) As Boolean Implements IHsController.IsRefDevice
        Dim rec As Record = Store.Find(ref)
        Return rec IsNot Nothing AndAlso rec.ParentRef = 0
    End Function

    Public Function GetPropertyByRef(ref As Integer, prop As EProperty) As Object Implements IHsController.GetPropertyByRef
        Dim rec As Record = Store.Find(ref)
        Dim d As AbstractHsDevice = rec.Device
        Select Case prop
            Case EProperty.Name : Return d.Name
            Case EProperty.Location : Return d.Location
            Case EProperty.Location2 : Return d.Location2
            Case EProperty.Address : Return d.Address
            Case EProperty.Interface : Return d.Interface
            Case EProperty.Value : Return d.Value
            Case EProperty.AssociatedDevices : Return d.AssociatedDevices
            Case EProperty.DeviceType : Return d.TypeInfo
            Case EProperty.Relationship : Return d.Relationship
            Case EProperty.LastChange : Return rec.LastChange
            Case EProperty.DisplayedStatus : Return rec.StatusText
            Case EProperty.Image : Return rec.ImageFor(d.Value)
            Case EProperty.CanDim : Return rec.Controls.Any(Function(c) c.ControlUse = EControlUse.Dim)
            Case EProperty.Version : Return CDbl(rec.Text(prop.ToString(), "0"))
            Case EProperty.AdditionalStatusData : Return Nothing
            Case Else : Return rec.Text(prop.ToString())
        End Select
    End Function

    Public Function IsFlagOnRef(ref As Integer, flag As EMiscFlag) As Boolean Implements IHsController.IsFlagOnRef
        Return (Store.Find(ref).Misc And flag) <> 0
    End Function

    Public Function GetStatusControlsByRef(ref As Integer) As List(Of StatusControl) Implements IHsController.GetStatusControlsByRef
        Return Store.Find(ref).Controls
    End Function

    Public Function GetStatusControlForValue(ref As Integer, value As Double) As StatusControl Implements IHsController.GetStatusControlForValue
        Return Store.Find(ref).ControlFor(value)
    End Function

    Public Function GetStatusGraphicsByRef(ref As Integer) As List(Of StatusGraphic) Implements IHsController.GetStatusGraphicsByRef
        Return Store.Find(ref).Graphics
    End Function

    Public Function GetStatusGraphicForValue(ref As Integer, value As Double) As StatusGraphic Implements IHsController.GetStatusGraphicForValue
        Return Store.Find(ref).GraphicFor(value)
    End Function

    ''' <summary>
    ''' Sets the stored value directly, and no plug-in receives the control as it would in HomeSeer.
    ''' </summary>
    Public Function SendControlForFeatureByValue(ref As Integer, value As Double) As Boolean Implements IHsController.SendControlForFeatureByValue
        Console.WriteLine("SendControlForFeatureByValue " & ref & " " & value)
        Return Store.SetValue(ref, value)
    End Function

    Public Function IsLocation1First() As Boolean Implements IHsController.IsLocation1First
        Return CBool(Setting("bLocationFirst"))
    End Function

    Public Function GetLocation1Name() As String Implements IHsController.GetLocation1Name
        Return Setting("gLocLabel")
    End Function

    Public Function GetLocation2Name() As String Implements IHsController.GetLocation2Name
        Return Setting("gLocLabel2")
    End Function

    Public Function GetFirstLocationName() As String Implements IHsController.GetFirstLocationName
        Return If(IsLocation1First(), GetLocation1Name(), GetLocation2Name())
    End Function

    Public Function GetSecondLocationName() As String Implements IHsController.GetSecondLocationName
        Return If(IsLocation1First(), GetLocation2Name(), GetLocation1Name())
    End Function

    Public Function GetAllCategories() As Dictionary(Of String, String) Implements IHsController.GetAllCategories
        Return New Dictionary(Of String, String)(Store.CategoryNames)
    End Function

    Public Function GetRefsByCategoryId(categoryId As String) As List(Of Integer) Implements IHsController.GetRefsByCategoryId
        Dim refs As List(Of Integer) = Nothing
        Return If(Store.CategoryRefs.TryGetValue(categoryId, refs), refs, New List(Of Integer))
    End Function

    ''' <summary>
    ''' The image argument is ignored. The new id is one more than the largest existing id, so every
    ''' category key must parse as an integer; an empty store yields "1".
    ''' </summary>
    Public Function CreateCategory(name As String, image As String) As String Implements IHsController.CreateCategory
        Dim id As String = (Store.CategoryNames.Keys.Select(Function(k) CInt(k)).DefaultIfEmpty(0).Max() + 1).ToString()
        Store.CategoryNames(id) = name
        Store.CategoryRefs(id) = New List(Of Integer)
        Console.WriteLine("CreateCategory " & id & " " & name)
        Return id
    End Function

    Public Function DeleteCategoryById(categoryId As String) As Boolean Implements IHsController.DeleteCategoryById
        Console.WriteLine("DeleteCategoryById " & categoryId)
        Store.CategoryRefs.Remove(categoryId)
        Return Store.CategoryNames.Remove(categoryId)
    End Function

    Public Function AddRefToCategory(categoryId As String, ref As Integer) As List(Of Integer) Implements IHsController.AddRefToCategory
        Console.WriteLine("AddRefToCategory " & categoryId & " " & ref)
        Dim refs As List(Of Integer) = GetRefsByCategoryId(categoryId)
        If Store.CategoryNames.ContainsKey(categoryId) AndAlso Not refs.Contains(ref) Then refs.Add(ref)
        Return refs
    End Function

    Public Function RemoveRefFromCategory(categoryId As String, ref As Integer) As List(Of Integer) Implements IHsController.RemoveRefFromCategory
        Console.WriteLine("RemoveRefFromCategory " & categoryId & " " & ref)
        Dim refs As List(Of Integer) = GetRefsByCategoryId(categoryId)
        refs.Remove(ref)
        Return refs
    End Function

    Public Function GetAllEvents() As List(Of Events.EventData) Implements IHsController.GetAllEvents
        Return Store.Events
    End Function

    Private Function FindEvent(eventRef As Integer) As Events.EventData
        Return Store.Events.FirstOrDefault(Function(e) e.Event_Ref = eventRef)
    End Function

    Public Function EventEnabled(eventRef As Integer) As Boolean Implements IHsController.EventEnabled
        Return FindEvent(eventRef).Flag_Enabled
    End Function

    Private Function SetEnabled(eventRef As Integer, enabled As Boolean) As Boolean
        Dim ev As Events.EventData = FindEvent(eventRef)
        If ev Is Nothing Then Return False
        ev.Flag_Enabled = enabled
        Console.WriteLine(If(enabled, "EnableEventByRef ", "DisableEventByRef ") & eventRef)
        Return True
    End Function

    Public Function EnableEventByRef(eventRef As Integer) As Boolean Implements IHsController.EnableEventByRef
        Return SetEnabled(eventRef, True)
    End Function

    Public Function DisableEventByRef(eventRef As Integer) As Boolean Implements IHsController.DisableEventByRef
        Return SetEnabled(eventRef, False)
    End Function

    ''' <summary>
    ''' Only prints the call. The event's actions are not run, unlike in HomeSeer, which runs the
    ''' event.
    ''' </summary>
    Public Function TriggerEventByRef(eventRef As Integer) As Boolean Implements IHsController.TriggerEventByRef
        Dim ev As Events.EventData = FindEvent(eventRef)
        If ev Is Nothing Then Return False
        Console.WriteLine("TriggerEventByRef " & eventRef & " " & ev.Event_Name)
        Return True
    End Function
End Class
