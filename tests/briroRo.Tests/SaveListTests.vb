''' <summary>
''' Points the CSV folder at the run's home, saves the device listing, and checks HSdevices.csv for
''' the header and the row for ref 12.
''' </summary>
Public Class SaveListTests
    <Fact>
    Public Sub SaveDeviceListingWritesTheGridAndEachAddressToHSdevicesCsv()
        Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            run.Call(NameOf(Checks.SetCsvFolder), run.Home)
            run.Call(NameOf(Checks.Click), "btnSaveDevices")
            Dim lines As String() = File.ReadAllLines(Path.Combine(run.Home, "HSdevices.csv"))
            ' One header line plus one line for each of the ten devices and features in the grid.
            Assert.Equal(11, lines.Length)
            Assert.Equal("""Floor"",""Room"",""Name"",""DevRef"",""Address"",""Type"",""Categories"",""Address""", lines(0))
            Assert.Contains("""Ground Floor"",""Living Room"",""Dimmer"",""0012"",""ZW-10-2"",""FEATURE"",""|Lights|"",""ZW-10-2""", lines)
        End Using
    End Sub
End Class
