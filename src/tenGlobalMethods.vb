Imports HomeSeer.PluginSdk
Imports HomeSeerAPI

Namespace Global.tenGlobalMethods

    ''' <summary>
    ''' Full-name helpers shared by the forms and the copied script code. A full name is Location2,
    ''' Location and Name joined by single spaces and trimmed, as GetDeviceAndFeatureNames builds it.
    ''' </summary>
    Public Module ten

        Private Function FullName(dev As Devices.AbstractHsDevice) As String
            Return (dev.Location2 & " " & dev.Location & " " & dev.Name).Trim
        End Function

        ''' <summary>
        ''' Returns {device full name, feature full name}. Element 1 is "" for a device, and element 0
        ''' is "" for a feature without exactly one parent device.
        ''' </summary>
        Public Function GetFullnameByRef(hs4 As IHsController, ref As Integer) As String()
            Dim dev As Devices.HsDevice = hs4.GetDeviceByRef(ref)
            If hs4.IsRefDevice(ref) Then Return {FullName(dev), ""}
            If dev.Relationship <> ERelationship.Feature OrElse dev.AssociatedDevices.Count <> 1 Then Return {"", FullName(dev)}
            Return {FullName(hs4.GetDeviceByRef(dev.AssociatedDevices.First())), FullName(dev)}
        End Function

        ''' <summary>
        ''' Finds the ref back from a {device full name, feature full name} pair: the device's own ref
        ''' when featureName is "", else the ref of its feature with that full name; -1 when none.
        ''' </summary>
        Public Function GetFeatureRefByFullname(hs As IHSApplication, deviceName As String, featureName As String, caseSensitive As Boolean) As Integer
            Dim compare As StringComparison = If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim deviceRef As Integer = hs.GetDeviceRef(deviceName)
            If deviceRef < 1 OrElse featureName = "" Then Return deviceRef
            For Each childRef As Integer In hs.GetDeviceByRef(deviceRef).AssociatedDevices(hs)
                Dim child As Scheduler.Classes.DeviceClass = hs.GetDeviceByRef(childRef)
                Dim childName As String = (child.Location2(hs) & " " & child.Location(hs) & " " & child.Name(hs)).Trim
                If String.Equals(childName, featureName, compare) Then Return childRef
            Next
            Return -1
        End Function

    End Module

End Namespace
