''' <summary>
''' Narrows the device grid by search text, the search-all box, category, two location levels and
''' the show-features box. A second run on the same home then checks that the chosen locations and
''' the narrowed grid come back, and that reset returns all ten rows.
''' </summary>
Public Class FilterTests
    <Fact>
    Public Sub FiltersNarrowTheGridAndComeBackAtTheNextStart()
        Using server As New ServerRun
            ' The home is made outside both runs so that the second run reads what the first
            ' saved; a ProgramRun given an existing home leaves it in place at the end.
            Dim home As String = ProgramRun.NewHome(StartTests.Connected())
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                run.Call(NameOf(Checks.SetText), "txtSearch", "Motion")
                Assert.Equal("2", run.Call(NameOf(Checks.Rows), "grdDevices"))
                run.Call(NameOf(Checks.SetText), "txtSearch", "ZW-20")
                Assert.Equal("0", run.Call(NameOf(Checks.Rows), "grdDevices"))
                ' ZW-20 matches no row by the default search but three with chkSearchAll checked,
                ' so more than the default fields are searched only with that box on.
                run.Call(NameOf(Checks.SetChecked), "chkSearchAll", True)
                Assert.Equal("3", run.Call(NameOf(Checks.Rows), "grdDevices"))
                run.Call(NameOf(Checks.Click), "btnResetFilters")
                run.Call(NameOf(Checks.SelectItem), "cboCategories", "Lights")
                Assert.Equal("3", run.Call(NameOf(Checks.Rows), "grdDevices"))
                run.Call(NameOf(Checks.SelectItem), "cboLocation2", "Ground Floor")
                Assert.Equal("2", run.Call(NameOf(Checks.Rows), "grdDevices"))
                run.Call(NameOf(Checks.SetChecked), "chkShowFeatures", False)
                Assert.Equal("0", run.Call(NameOf(Checks.Rows), "grdDevices"))
                run.Call(NameOf(Checks.SelectItem), "cboCategories", "ALL")
                run.Call(NameOf(Checks.SelectItem), "cboLocation1", "Garage")
                Assert.Equal("1", run.Call(NameOf(Checks.Rows), "grdDevices"))
                ' Closes the program as a user does, so that its filter settings are in the home
                ' when the second run starts.
                run.Stop()
            End Using
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                Assert.Equal("Garage", run.Call(NameOf(Checks.Text), "cboLocation1"))
                Assert.Equal("Ground Floor", run.Call(NameOf(Checks.Text), "cboLocation2"))
                Assert.Equal("1", run.Call(NameOf(Checks.Rows), "grdDevices"))
                run.Call(NameOf(Checks.Click), "btnResetFilters")
                Assert.Equal("10", run.Call(NameOf(Checks.Rows), "grdDevices"))
            End Using
        End Using
    End Sub
End Class
