''' <summary>
''' Drives the grid's Device Diagnostics menu. With no row selected it only asks for a single row.
''' For device 10 its single report covers ref counts, the parent and child links and the status
''' graphic for the current value. After the data file gives the Porch Light ref 31 instead of 30,
''' the report for 30 shows the child lookups failing.
''' </summary>
Public Class DeviceDiagnosticsTests
    <Fact>
    Public Sub TheGridMenuReportsOnOneSelectedRow()
        Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            run.Call(NameOf(Checks.ClickMenu), "tsmDeviceDiagnostics")
            Assert.Equal({"Select a Single Row for Device Diagnostics"}, run.Dialogs())
            run.Call(NameOf(Checks.ClickDevice), 10)
            run.Call(NameOf(Checks.ClickMenu), "tsmDeviceDiagnostics")
            Dim report As String = run.Dialogs().Single()
            Assert.Contains("OK  Total Ref count = Device count + Feature count", report)
            Assert.Contains("Running diagnostics for DevRef 10", report)
            Assert.Contains("HS3 Relationship: Parent_Root(2)", report)
            Assert.Contains("          OK  child points back to parent", report)
            Assert.Contains("WARN   10 does NOT have a valid Status/Graphic for its current Value of 0", report)
            server.Edit("Ref=""30"" Name=""Porch Light""", "Ref=""31"" Name=""Porch Light""")
            ' Gives the running server time to pick up the edited data file before the report for
            ' 30 is requested.
            Threading.Thread.Sleep(3000)
            run.Call(NameOf(Checks.ClickDevice), 30)
            run.Call(NameOf(Checks.ClickMenu), "tsmDeviceDiagnostics")
            report = run.Dialogs().Single()
            Assert.Contains("             FAIL  could not even retrieve child using GetDeviceByRef", report)
            Assert.Contains("FAIL  Status/Graphic check for the current Value exception: ", report)
        End Using
    End Sub
End Class
