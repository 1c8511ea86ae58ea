' Part of the stand-in HomeSeer 4 server (see Program.vb): the one store that both the HS3 and the
' HS4 object answer from, read from the data file named on the command line.
Imports HomeSeerAPI.PlugExtraData

''' <summary>One device or feature and what the server keeps about it beside the HS4 record.</summary>
Public Class Record
    Public Device As AbstractHsDevice
    Public ParentRef As Integer
    Public Controls As New List(Of StatusControl)
    Public Graphics As New List(Of StatusGraphic)
    Public Misc As EMiscFlag
    Public LastChange As Date
    Public ExtraData As clsPlugExtraData
    ''' <summary>The data file's other attributes: DeviceString, Code, UserNote, VoiceCommand and the like.</summary>
    Public Attributes As New Dictionary(Of String, String)
    ''' <summary>The record's entry in the data file (its features by ref), to see whether an edit touched it.</summary>
    Public Source As String

    Public Function Text(name As String, Optional defaultText As String = "") As String
        Dim value As String = Nothing
        Return If(Attributes.TryGetValue(name, value), value, defaultText)
    End Function

    Public ReadOnly Property FullName As String
        Get
            Return (Device.Location2 & " " & Device.Location & " " & Device.Name).Trim
        End Get
    End Property

    Public Function GraphicFor(value As Double) As StatusGraphic
        Return Graphics.FirstOrDefault(Function(g) g.IsValueInRange(value))
    End Function

    ''' <summary>The image of the status graphic for the value; empty when there is none.</summary>
    Public Function ImageFor(value As Double) As String
        Return If(GraphicFor(value)?.Graphic, "")
    End Function

    Public Function ControlFor(value As Double) As StatusControl
        Return Controls.FirstOrDefault(Function(c) c.IsValueInRange(value))
    End Function

    ''' <summary>The status shown for the value: the label of its status graphic, else of its control.</summary>
    Public ReadOnly Property StatusText As String
        Get
            Dim value As Double = Device.Value
            Dim label As StatusValue = If(CType(GraphicFor(value), StatusValue), ControlFor(value))
            Return If(label Is Nothing, value.ToString(), label.GetLabelForValue(value))
        End Get
    End Property
End Class

Public Class Store
    Public ReadOnly Path As String
    Public Records As SortedDictionary(Of Integer, Record)
    Public Settings As Dictionary(Of String, String)
    Public CategoryNames As SortedDictionary(Of String, String)
    Public CategoryRefs As Dictionary(Of String, List(Of Integer))
    Public Events As List(Of Events.EventData)
    ''' <summary>Every ref changed, in order, and per devicechangeid how much of it that id has been given.</summary>
    Private ReadOnly ChangeLog As New List(Of Integer)
    Private ReadOnly ChangesSeen As New Dictionary(Of String, Integer)
    Private FileTime As Date
    ''' <summary>While the file is read again, the records as they were.</summary>
    Private Before As SortedDictionary(Of Integer, Record)

    Public Sub New(path As String)
        Me.Path = path
        Load()
    End Sub

    Public Function Find(ref As Integer) As Record
        Dim rec As Record = Nothing
        Records.TryGetValue(ref, rec)
        Return rec
    End Function

    ''' <summary>
    ''' Reads the data file again when it has been edited, as devices change, come or go on a real
    ''' server: a device or feature whose entry in the file is new or edited is queued as changed;
    ''' the others keep their state.
    ''' </summary>
    Public Sub ReloadIfEdited()
        If IO.File.GetLastWriteTimeUtc(Path) = FileTime Then Return
        Before = Records
        Load()
        Before = Nothing
    End Sub

    Private Sub Load()
        FileTime = IO.File.GetLastWriteTimeUtc(Path)
        Dim root As XElement = XDocument.Load(Path).Root
        Records = New SortedDictionary(Of Integer, Record) : Settings = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        CategoryNames = New SortedDictionary(Of String, String) : CategoryRefs = New Dictionary(Of String, List(Of Integer)) : Events = New List(Of Events.EventData)
        For Each a In root.Element("Settings").Attributes()
            Settings(a.Name.LocalName) = a.Value
        Next
        For Each c In root.Elements("Category")
            CategoryNames(c.@Id) = c.@Name
            CategoryRefs(c.@Id) = c.Elements("Ref").Select(Function(r) CInt(r.Value)).ToList()
        Next
        For Each e In root.Elements("Event")
            Events.Add(New Events.EventData With {.Event_Ref = CInt(e.@Ref), .Event_Name = e.@Name, .GroupID = CInt(e.@GroupID), .GroupName = e.@GroupName, .Flag_Enabled = CBool(e.@Enabled)})
        Next
        For Each d In root.Elements("Device")
            Dim device As Record = Add(d, New HsDevice, 0)
            For Each f In d.Elements("Feature")
                Add(f, New HsFeature, device.Device.Ref)
                device.Device.AssociatedDevices.Add(CInt(f.@Ref))
            Next
        Next
    End Sub

    Private Function Add(e As XElement, device As AbstractHsDevice, parentRef As Integer) As Record
        Dim source As String = String.Concat(e.Attributes()) & String.Concat(e.Elements().Select(Function(x) If(x.Name = "Feature", x.@Ref, x.ToString())))
        Dim old As Record = Nothing
        If Before IsNot Nothing AndAlso Before.TryGetValue(CInt(e.@Ref), old) AndAlso old.Source = source Then
            Records(old.Device.Ref) = old
            Return old
        End If
        Dim rec As New Record With {.Device = device, .ParentRef = parentRef, .Source = source}
        For Each a In e.Attributes()
            rec.Attributes(a.Name.LocalName) = a.Value
        Next
        device.Ref = CInt(e.@Ref)
        device.Name = rec.Text("Name")
        device.Location = rec.Text("Location")
        device.Location2 = rec.Text("Location2")
        device.Address = rec.Text("Address")
        device.Interface = rec.Text("Interface")
        device.Value = CDbl(rec.Text("Value", "0"))
        device.IsValueInvalid = CBool(rec.Text("IsValueInvalid", "False"))
        device.Relationship = If(parentRef = 0, ERelationship.Device, ERelationship.Feature)
        If parentRef <> 0 Then device.AssociatedDevices.Add(parentRef)
        device.TypeInfo = New TypeInfo With {.ApiType = If(parentRef = 0, EApiType.Device, EApiType.Feature),
            .Type = CInt(rec.Text("Type", "0")), .SubType = CInt(rec.Text("SubType", "0")),
            .SubTypeDescription = rec.Text("SubTypeDescription"), .Summary = rec.Text("Summary")}
        rec.Misc = CType([Enum].Parse(GetType(EMiscFlag), rec.Text("Misc", "0")), EMiscFlag)
        rec.LastChange = Date.Parse(rec.Text("LastChange", "2026-01-01T00:00:00"), Globalization.CultureInfo.InvariantCulture)
        For Each c In e.Elements("Control")
            rec.Controls.Add(ReadStatus(c, New StatusControl With {.TargetValue = CDbl(If(c.@Value, "0"))}))
        Next
        For Each g In e.Elements("Graphic")
            rec.Graphics.Add(ReadStatus(g, New StatusGraphic With {.Value = CDbl(If(g.@Value, "0")), .Graphic = g.@Image}))
        Next
        If e.Elements("ExtraData").Any() Then
            rec.ExtraData = New clsPlugExtraData
            For Each x In e.Elements("ExtraData")
                If x.@Name Is Nothing Then rec.ExtraData.UnNamed.Add(x.Value) Else rec.ExtraData.Named(x.@Name) = x.Value
            Next
        End If
        Records(device.Ref) = rec
        If Before IsNot Nothing Then Changed(device.Ref)
        Return rec
    End Function

    Private Shared Function ReadStatus(Of T As StatusValue)(e As XElement, status As T) As T
        status.Label = If(e.@Label, "")
        status.ControlUse = CType([Enum].Parse(GetType(EControlUse), If(e.@Use, "NotSpecified")), EControlUse)
        If e.@Min IsNot Nothing Then
            status.IsRange = True
            status.TargetRange = New ValueRange With {.Min = CDbl(e.@Min), .Max = CDbl(e.@Max),
                .DecimalPlaces = CInt(If(e.@Decimals, "0")), .Prefix = If(e.@Prefix, ""), .Suffix = If(e.@Suffix, "")}
        End If
        Return status
    End Function

    ''' <summary>Sets a ref's value and last change, and queues the ref as changed.</summary>
    Public Function SetValue(ref As Integer, value As Double) As Boolean
        Dim rec As Record = Find(ref)
        If rec Is Nothing Then Return False
        rec.Device.Value = value
        rec.LastChange = Date.Now
        Changed(ref)
        Return True
    End Function

    Public Sub Changed(ref As Integer)
        SyncLock ChangeLog
            ChangeLog.Add(ref)
        End SyncLock
    End Sub

    ''' <summary>The refs changed since this id last asked (since the server started, for a new id).</summary>
    Public Function TakeChanges(id As String) As List(Of Integer)
        SyncLock ChangeLog
            Dim seen As Integer = 0
            ChangesSeen.TryGetValue(id, seen)
            ChangesSeen(id) = ChangeLog.Count
            Return ChangeLog.Skip(seen).Distinct().ToList()
        End SyncLock
    End Function
End Class
