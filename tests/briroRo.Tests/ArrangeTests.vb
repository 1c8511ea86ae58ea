''' <summary>
''' Reorders tabs, toggles the window lock and moves both windows in one run, stops it, then starts
''' again on the same home folder and checks that all of it came back.
''' </summary>
Public Class ArrangeTests
    <Fact>
    Public Sub TabOrderLockAndWindowPlacesAreKeptAcrossStarts()
        Using server As New ServerRun
            Dim home As String = ProgramRun.NewHome(StartTests.Connected())
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                run.Call(NameOf(Checks.ShowTab), "tabEvents")
                run.Call(NameOf(Checks.Click), "lblMoveTabsLeft")
                run.Call(NameOf(Checks.Click), "lblMoveTabsLeft")
                run.Call(NameOf(Checks.ShowTab), "tabSummary")
                run.Call(NameOf(Checks.Click), "lblMoveTabRight")
                ' TabOrder holds original tab indexes: tabEvents at 9 moved left twice gives
                ' 0..6,9,7,8, and tabSummary at 0 moved right once swaps the first two.
                Assert.Equal("1,0,2,3,4,5,6,9,7,8,10,11,12,13", run.Call(NameOf(Checks.Setting), "TabOrder"))
                run.Call(NameOf(Checks.Click), "picLockWindows")
                Assert.Equal("True", run.Call(NameOf(Checks.Setting), "WindowsLocked"))
                ' Locking takes the grid window out of the taskbar and unlocking puts it back.
                Assert.Equal("False", run.Call(NameOf(Checks.GridInTaskbar)))
                run.Call(NameOf(Checks.Click), "picLockWindows")
                Assert.Equal("False", run.Call(NameOf(Checks.Setting), "WindowsLocked"))
                Assert.Equal("True", run.Call(NameOf(Checks.GridInTaskbar)))
                run.Call(NameOf(Checks.SetBounds), "main", 640, 20, 900, 650)
                run.Call(NameOf(Checks.SetBounds), "grid", 10, 30, 620, 640)
                run.Stop()
            End Using
            Using run As New ProgramRun(home)
                run.WaitFor(NameOf(Checks.Started))
                ' The names follow the saved order 1,0,…,6,9,7,8,…, so tabDeviceFields now comes
                ' first and tabEvents sits after TabMisc.
                Assert.Equal("tabDeviceFields,tabSummary,tabDeviceControl,tabStatusGraphics,TabString,TabRelationships,TabMisc,tabEvents,tabExtraData,tabCategories,TabConnect,tabLog,tabDeviceChanges,tabHelp", run.Call(NameOf(Checks.TabOrder)))
                Assert.Equal("{X=640,Y=20,Width=900,Height=650}", run.Call(NameOf(Checks.Bounds), "main"))
                Assert.Equal("{X=10,Y=30,Width=620,Height=640}", run.Call(NameOf(Checks.Bounds), "grid"))
            End Using
        End Using
    End Sub
End Class
