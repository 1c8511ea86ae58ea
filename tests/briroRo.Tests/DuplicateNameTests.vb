''' <summary>
''' Checks that refs 41 and 42, which share one device and feature full name, are listed together.
''' Copying ref 42's name cell warns of the duplicate but still copies a lookup by the two names,
''' with the ref as a trailing note.
''' </summary>
Public Class DuplicateNameTests
    <Fact>
    Public Sub RefsSharingAFullNameAreListedAndCopyingTheRefWarns()
        Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            Assert.Equal("DEVICE=Ground Floor Garage Sensor   FEATURE=Ground Floor Garage Motion   [ 0041 0042 ]", run.Call(NameOf(Checks.Items), "lstDuplicateNames"))
            run.Call(NameOf(Checks.ClickDevice), 42)
            run.Call(NameOf(Checks.ClickCell), "grdDeviceFieldsHs", 0, 0)
            Assert.Contains("Device 42 has a duplicate Fullname", run.Call(NameOf(Checks.Warnings)))
            Assert.Equal("Dim dvRef As Integer = GetFeatureRefByFullname(hs, ""Ground Floor Garage Sensor"", ""Ground Floor Garage Motion"", False)   ' 42", run.Call(NameOf(Checks.ClipboardText)))
        End Using
    End Sub
End Class
