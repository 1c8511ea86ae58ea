''' <summary>
''' Builds the selected list from three grid menus and the blocked list from a detected change. Both
''' lists must survive a restart. The Remove cells and the clear button in their dialog must shrink
''' them, and the emptied lists must also persist.
''' </summary>
Public Class SelectedBlockedTests
    <Fact>
    Public Sub GridMenusSelectDevicesTheDialogListsAndRemovesThemAndBothListsPersist()
        Using server As New ServerRun
            Dim home As String = ProgramRun.NewHome(StartTests.Connected())
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                run.Call(NameOf(Checks.ClickDevice), 20)
                run.Call(NameOf(Checks.ClickMenu), "tsmAddDevice")
                run.Call(NameOf(Checks.ClickDevice), 10)
                ' Adding device 10 with its features adds 10, 11 and 12 in that order, as the
                ' expected text below shows.
                run.Call(NameOf(Checks.ClickMenu), "tsmAddDeviceWithFeatures")
                run.Call(NameOf(Checks.ClickDevice), 40)
                run.Call(NameOf(Checks.ClickCell), "grdFeatures", 0, 0)
                ' Only the first feature row of device 40 is clicked, so 41 is the only ref added
                ' here.
                run.Call(NameOf(Checks.ClickMenu), "tsmAddFeatures")
                run.Call(NameOf(Checks.SelectIndex), "cboChangesToDetect", 1)
                run.Call(NameOf(Checks.ClickDevice), 30)
                run.Call(NameOf(Checks.ClickCell), "grdStatusControls", 1, 7)
                ' Waits for the change of 30 to 100 to show in the changes grid before its first
                ' row is clicked to block that device.
                run.WaitFor(NameOf(Checks.ChangesAre), "30:>100")
                run.Call(NameOf(Checks.ClickCell), "grdDeviceChanges", 0, 1)
                run.Call(NameOf(Checks.ClickMenu), "tsmBlockThisDevice")
                ' The refs before the slash are the selected ones in the order added; the refs
                ' after it are the blocked ones.
                Assert.Equal("20,10,11,12,41/30", run.Call(NameOf(Checks.SelectedAndBlockedRefs)))
                run.Stop()
            End Using
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                Assert.Equal("20,10,11,12,41/30", run.Call(NameOf(Checks.SelectedAndBlockedRefs)))
                run.Call(NameOf(Checks.Click), "btnBlockedRefs")
                Assert.Equal("1 Blocked Device", run.Call(NameOf(Checks.Text), "lblNumberOfBlockedRefs"))
                Assert.Equal("Remove|30|Outside | Porch | Porch Light", run.Call(NameOf(Checks.Row), "grdBlockedDevRefs", 0))
                Assert.Equal("Remove|20|First Floor | Hall | Thermostat", run.Call(NameOf(Checks.Row), "grdSelectedDevRefs", 0))
                run.Call(NameOf(Checks.ClickCell), "grdSelectedDevRefs", 0, 0)
                run.Call(NameOf(Checks.ClickCell), "grdBlockedDevRefs", 0, 0)
                ' Removing the first row of each grid drops 20 from the selected list and 30 from
                ' the blocked list, leaving four selected rows.
                Assert.Equal("10,11,12,41/", run.Call(NameOf(Checks.SelectedAndBlockedRefs)))
                Assert.Equal("4", run.Call(NameOf(Checks.Rows), "grdSelectedDevRefs"))
                run.Call(NameOf(Checks.Click), "btnClearBlockedDevices")
                ' The clear button leaves both lists empty, not only the blocked one.
                Assert.Equal("/", run.Call(NameOf(Checks.SelectedAndBlockedRefs)))
                run.Stop()
            End Using
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                Assert.Equal("/", run.Call(NameOf(Checks.SelectedAndBlockedRefs)))
            End Using
        End Using
    End Sub
End Class
