''' <summary>
''' Drives the device change log against the server: value changes made in the program or by editing
''' the server's data file, an added device, the detection modes, blocking, the value-only filter,
''' and a server without a web port.
''' </summary>
Public Class ChangeLogTests
    <Fact>
    Public Sub ChangesOnTheServerAreLoggedAndTheShownDeviceFollows()
        Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            run.Call(NameOf(Checks.ClickDevice), 12)
            run.Call(NameOf(Checks.SelectIndex), "cboChangesToDetect", 1)
            ' Clicking column 7 of the first status control row sets ref 12 to 0, which the log
            ' shows with an empty last value as 12:>0.
            run.Call(NameOf(Checks.ClickCell), "grdStatusControls", 0, 7)
            run.WaitFor(NameOf(Checks.ChangesAre), "12:>0")
            run.WaitFor(NameOf(Checks.RowIs), "grdDeviceFieldsHs4", 12, "|Value|0")
            ' The server reloads the edited data file and queues the device whose entry changed,
            ' and the program's next getdeviceschanged request picks it up.
            server.Edit("Value=""21.5""", "Value=""23""")
            run.WaitFor(NameOf(Checks.ChangesAre), "12:>0 21:>23")
            Assert.Equal("2", run.Call(NameOf(Checks.Text), "txtTotal"))
            run.Call(NameOf(Checks.Click), "btnClearDevChangesGrid")
            Assert.Equal("", run.Call(NameOf(Checks.Changes)))
            ' The answer is set before the edit that brings up the question about an added device.
            run.Answer(DialogResult.Yes)
            server.Edit("</HomeSeer>", "<Device Ref=""50"" Name=""Bell"" Location=""Porch"" Location2=""Outside"" /></HomeSeer>")
            ' Row 10 of the device grid shows the new ref 50 padded to four digits.
            run.WaitFor(NameOf(Checks.RowIs), "grdDevices", 10, "Outside|Porch|Bell|0050||DEVICE|")
            Assert.Equal({"An HS Device/Feature has been added or deleted." & vbCrLf & vbCrLf & "Do you want to retrieve all Devices again?"}, run.Dialogs())
            Assert.Equal("27", run.Call(NameOf(Checks.Rows), "grdDeviceFieldsHs"))
        End Using
    End Sub

    <Fact>
    Public Sub TheModesLogOnlyTheirRefsAndSkipBlockedOnesAndUnchangedValuesWhenAsked()
        Using server As New ServerRun, run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            run.Call(NameOf(Checks.SelectIndex), "cboChangesToDetect", 1)
            server.Edit("Value=""21.5""", "Value=""23""")
            run.WaitFor(NameOf(Checks.ChangesAre), "21:>23")
            run.Call(NameOf(Checks.ClickCell), "grdDeviceChanges", 0, 1)
            run.Call(NameOf(Checks.ClickMenu), "tsmBlockThisDevice")
            run.Call(NameOf(Checks.SetText), "txtSearch", "Mode")
            ' With the search set to Mode, mode 2 logs only the refs it covers, so of the later
            ' edits to 21, 22 and 41 only 22 appears, and 21 is blocked besides.
            run.Call(NameOf(Checks.SelectIndex), "cboChangesToDetect", 2)
            server.Edit("Value=""23""", "Value=""24""")
            server.Edit("Ref=""22"" Name=""Mode"" Location=""Hall"" Location2=""First Floor"" Address=""ZW-20-2"" Interface=""0"" Value=""1""", "Ref=""22"" Name=""Mode"" Location=""Hall"" Location2=""First Floor"" Address=""ZW-20-2"" Interface=""0"" Value=""0""")
            server.Edit("Ref=""41"" Name=""Motion"" Location=""Garage"" Location2=""Ground Floor"" Address=""ZW-40-1"" Interface=""0"" Value=""0""", "Ref=""41"" Name=""Motion"" Location=""Garage"" Location2=""Ground Floor"" Address=""ZW-40-1"" Interface=""0"" Value=""1""")
            run.WaitFor(NameOf(Checks.ChangesAre), "21:>23 22:>0")
            run.Call(NameOf(Checks.SetChecked), "chkValueChangesOnly", True)
            ' This edit changes only LastChange, so with value changes only checked nothing is
            ' added in the three seconds waited.
            server.Edit("LastChange=""2026-12-01T07:00:00"">" & vbLf & "      <Control Value=""0"" Label=""Off""", "LastChange=""2026-12-02T07:00:00"">" & vbLf & "      <Control Value=""0"" Label=""Off""")
            Threading.Thread.Sleep(3000)
            Assert.Equal("21:>23 22:>0", run.Call(NameOf(Checks.Changes)))
            run.Call(NameOf(Checks.SelectIndex), "cboChangesToDetect", 1)
            server.Edit("Address=""ZW-40-2""", "Address=""ZW-40-3""")
            ' Back in mode 1, the address edit logs ref 42 although its value stays 0.
            run.WaitFor(NameOf(Checks.ChangesAre), "21:>23 22:>0 42:>0")
            Assert.Equal("/21", run.Call(NameOf(Checks.SelectedAndBlockedRefs)))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutJsonTheTabSaysSoAndRefreshShows()
        ' Replacing the gWebSvrPort attribute with nothing leaves the server without a web port,
        ' so the program has no JSON and its JSON logging stays off.
        Using server As New ServerRun("gWebSvrPort=""10480""", ""), run As New ProgramRun(StartTests.Connected())
            run.WaitFor(NameOf(Checks.Started))
            run.Call(NameOf(Checks.ShowTab), "tabDeviceChanges")
            Assert.Equal("True", run.Call(NameOf(Checks.Visible), "lblJsonDisabled"))
            Assert.Equal("True", run.Call(NameOf(Checks.Visible), "btnRefresh"))
            Assert.Equal("False", run.Call(NameOf(Checks.JsonLogging)))
        End Using
    End Sub
End Class
