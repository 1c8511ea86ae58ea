' Provides the event handlers for a device and feature browsing window. Filter controls save their
' values to My.Settings and ask the shared main form instance to refilter the device grid.
' Clicking a row stores its ref in the shared CurrentDevRef so the main form can show that
' device's details. Header clicks re-sort the shared data view dvDevices. Context menu items add
' refs to the shared SelectedRefs list and persist it, export the grid to CSV, open a device page
' in the browser, or run diagnostics that query the controller and report OK/FAIL/WARN lines in a
' message box.
Imports System.Collections.Specialized
Imports System.Diagnostics
Imports HomeSeer.PluginSdk.Devices
Imports HomeSeer.PluginSdk.Logging

Public Class frmGrid
    Private Sub cboLocation1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLocation1.SelectedIndexChanged
        ' While the program is starting up, the combo is being filled from saved settings, so
        ' refiltering and saving are skipped until startup ends.
        If ProgramStartingUp Then Exit Sub
        MainFormInstance.FilterDeviceGrid()
        ' The grid is refiltered first, then the selected item is stored trimmed and upper-cased.
        ' For example, " Kitchen " is saved as "KITCHEN".
        My.Settings.Location1 = cboLocation1.Items(cboLocation1.SelectedIndex).ToString.Trim.ToUpper
        My.Settings.Save()
    End Sub
    Private Sub cboLocation2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLocation2.SelectedIndexChanged
        If ProgramStartingUp Then Exit Sub
        MainFormInstance.FilterDeviceGrid()
        My.Settings.Location2 = cboLocation2.Items(cboLocation2.SelectedIndex).ToString.Trim.ToUpper
        My.Settings.Save()
    End Sub
    Private Sub btnResetFilters_Click(sender As Object, e As EventArgs) Handles btnResetFilters.Click
        MainFormInstance.ResetFilters()
    End Sub
    Private Sub chkShowFeatures_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowFeatures.CheckedChanged
        ' Unlike the combo handlers, the setting is saved before the startup check, so it is
        ' written even while the form is being initialised. Only the refilter is skipped.
        My.Settings.ShowFeatures = chkShowFeatures.Checked
        My.Settings.Save()
        If ProgramStartingUp Then Exit Sub
        Call MainFormInstance.FilterDeviceGrid()
    End Sub
    Private Sub grdDevices_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdDevices.CellClick
        Dim currentrow As Integer = e.RowIndex
        ' A row index of -1 means the header was clicked, and there is no device to show.
        If currentrow < 0 Then Exit Sub
        ' Column 3 holds the device ref, which is the column that the header sort maps to DevRef.
        ' DisplayDeviceInfo takes no argument, so the ref is put in the shared CurrentDevRef
        ' before either call.
        CurrentDevRef = grdDevices.Rows(currentrow).Cells(3).Value
        MainFormInstance.DisplayDeviceInfo()
        ' The features grid is rebuilt for the clicked device, so the feature rows always belong
        ' to the last device row clicked.
        MainFormInstance.PopulateFeaturesGrid(CurrentDevRef)
    End Sub
    Private Sub btnSaveDevices_Click(sender As Object, e As EventArgs) Handles btnSaveDevices.Click
        Dim objWriter As IO.StreamWriter = Nothing
        Try
            ' Cancelling the folder dialog leaves the file system untouched.
            If MainFormInstance.dlgCsvFolder.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim FilePath As String = MainFormInstance.dlgCsvFolder.SelectedPath
            ' The file name is fixed, and the False argument overwrites any earlier HSdevices.csv
            ' in the chosen folder instead of appending to it.
            objWriter = My.Computer.FileSystem.OpenTextFileWriter(FilePath & "\HSdevices.csv", False)
            Dim line As String = ""
            ' The header line quotes each visible column title, separated by commas. The trailing
            ' comma is then cut, and an extra quoted Address title is appended, so the header has
            ' one more field than the grid has columns.
            For Each col As DataGridViewColumn In grdDevices.Columns
                line = line & """" & col.HeaderText & """" & ","
            Next
            line = line.Substring(0, line.Length - 1)               ' strip off last comma
            line &= ",""Address"""
            objWriter.WriteLine(line)

            For Each row As DataGridViewRow In grdDevices.Rows      ' not including Header row, since grid is not displaying it
                line = ""
                For Each cel As DataGridViewCell In row.Cells       ' write each cell in the row as a ""-delimited, comma-separated value
                    ' Each cell value is wrapped in double quotes. Two cells A and B with an
                    ' address of X produce the line "A","B","X".
                    line = line & """" & cel.Value.ToString & """" & ","
                Next
                line = line.Substring(0, line.Length - 1)           ' strip off last comma
                ' The address is not read from the grid. It is fetched from the controller by the
                ' ref in column 3 and appended as the final field, matching the extra header
                ' title.
                Dim thisdevref As Integer = row.Cells(3).Value
                Dim address As String = ControllerV4.GetPropertyByRef(thisdevref, EProperty.Address).ToString
                line = line & ",""" & address & """"                ' add address to line
                objWriter.WriteLine(line)
            Next
            objWriter.Close()
        Catch ex As Exception
            ' The null-conditional close handles a failure before the writer was opened, for
            ' example in the folder dialog.
            objWriter?.Close()
            MsgBox("Exception writing CSV file." & vbCrLf & vbCrLf & ex.Message, , "briroRo")
        End Try
    End Sub
    Private Sub grdDevices_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdDevices.ColumnHeaderMouseClick
        ' Each column index maps to a data view sort with tie-breaking keys. For example, clicking
        ' column 1 sorts by Location1, then by Name within each location, and column 5 groups by
        ' IsFeature before the location and name order.
        Select Case e.ColumnIndex
            Case 0
                dvDevices.Sort = "Location2 ASC,Location1 ASC,Name ASC"
            Case 1
                dvDevices.Sort = "Location1 ASC,Name ASC"
            Case 2
                dvDevices.Sort = "Name ASC"
            Case 3
                dvDevices.Sort = "DevRef ASC"
            Case 4
                dvDevices.Sort = "Address ASC"
            Case 5
                dvDevices.Sort = "IsFeature ASC,Location2 ASC,Location1 ASC,Name ASC"
            Case 6
                dvDevices.Sort = "Categories ASC,Location2 ASC,Location1 ASC,Name ASC"
            Case Else
                ' An unexpected column index is logged as a warning and falls back to ref order,
                ' so the grid is still re-sorted and saved.
                MainFormInstance.Log("Device Table Header Click Error. ColumnIndex= " & e.ColumnIndex.ToString, False, ELogType.Warning)
                dvDevices.Sort = "DevRef ASC"
        End Select
        ' The sorted view is pushed to the grid before the sort is remembered and persisted, so
        ' the next start restores the same order from SavedSort.
        MainFormInstance.DataViewToGrid()
        CurrentSort = dvDevices.Sort
        My.Settings.SavedSort = CurrentSort
        My.Settings.Save()
        ' Re-sorting moves rows, so the grid is scrolled back to the device that was current
        ' before the click.
        MainFormInstance.ScrollToCurrentDevice()
        ' The glyph is cleared because every sort here is ascending only and set in code, so a
        ' direction arrow would be misleading.
        grdDevices.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.None
    End Sub
    Private Sub grdFeatures_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdFeatures.CellClick
        Dim currentrow As Integer = e.RowIndex
        If currentrow < 0 Then Exit Sub
        ' Feature rows keep the ref in column 1, not column 3 as in the device grid. Only the
        ' detail display is refreshed, so the features grid keeps its rows.
        CurrentDevRef = grdFeatures.Rows(currentrow).Cells(1).Value
        MainFormInstance.DisplayDeviceInfo()

    End Sub
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        If ProgramStartingUp Then Exit Sub
        MainFormInstance.FilterDeviceGrid()
        ' The refilter runs on every keystroke, and the search text is saved each time as well.
        My.Settings.SearchString = txtSearch.Text
        My.Settings.Save()
    End Sub
    Private Sub cboCategories_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategories.SelectedIndexChanged
        If ProgramStartingUp Then Exit Sub
        MainFormInstance.FilterDeviceGrid()
        ' The category is stored trimmed and upper-cased, in the same way as the location filters.
        My.Settings.Category = GridFormInstance.cboCategories.Items(GridFormInstance.cboCategories.SelectedIndex).ToString.Trim.ToUpper
        My.Settings.Save()
    End Sub

    Private Sub frmGrid_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A close by the user, such as the title bar X, is cancelled and the window is minimized,
        ' so the grid stays available. Any other close reason, such as application exit or Windows
        ' shutdown, lets the form close.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            GridFormInstance.WindowState = FormWindowState.Minimized
            Exit Sub
        End If
        e.Cancel = False
    End Sub
    Private Sub grdDevices_MouseClick(sender As Object, e As MouseEventArgs) Handles grdDevices.MouseClick
        ' The hit test turns the click position into a row and column. Header cells and empty
        ' space return -1 for one or both of them.
        Dim hti = grdDevices.HitTest(e.X, e.Y)
        Dim row As Integer = hti.RowIndex
        Dim column As Integer = hti.ColumnIndex
        Select Case e.Button
            Case MouseButtons.Right
                ' The context menu opens only for a right-click on a real cell. It is placed at
                ' the screen coordinates of the click.
                If row > -1 And column > -1 Then
                    cmsDeviceGrid.Show(grdDevices.PointToScreen(New Point(e.X, e.Y)))
                End If
        End Select
    End Sub
    Private Sub tsmShowSelectedDevices_Click(sender As Object, e As EventArgs)
        ShowSelectedDeviceDialog()
    End Sub
    Friend Sub ShowSelectedDeviceDialog()
        ' The change dialog is reset to its first tab and its clear button is relabelled before
        ' being shown modally. The same dialog form is presumably used with other settings
        ' elsewhere.
        DeviceChangesForm.tabctrlSelectDeviceChangeOptions.SelectedIndex = 0
        DeviceChangesForm.btnClearBlockedDevices.Text = "Clear Selected Devices"
        DeviceChangesForm.ShowDialog()
    End Sub
    Friend Sub SaveSelectedRefs()
        ' A new collection replaces the saved one, so refs removed from SelectedRefs also
        ' disappear from the settings. Each ref is saved as at least four digits, for example 42
        ' as "0042", while 12345 stays "12345".
        My.Settings.SelectedRefs = New Specialized.StringCollection
        For Each r In SelectedRefs
            My.Settings.SelectedRefs.Add(Format(r, "0000"))
        Next
        My.Settings.Save()
    End Sub
    Private Sub tsmAddFeatures_Click(sender As Object, e As EventArgs) Handles tsmAddFeatures.Click
        ' Nothing is added or saved when no feature rows are selected.
        Dim selectedrows As Integer = grdFeatures.Rows.GetRowCount(DataGridViewElementStates.Selected)
        Dim devref As Integer
        If selectedrows > 0 Then
            For Each row As DataGridViewRow In grdFeatures.SelectedRows
                devref = row.Cells(1).Value
                ' The Contains check keeps SelectedRefs free of duplicates when the same feature
                ' is added more than once.
                If Not SelectedRefs.Contains(devref) Then SelectedRefs.Add(devref)
            Next
            SaveSelectedRefs()
        End If
    End Sub
    Private Sub tsmShowSelectedFeatures_Click(sender As Object, e As EventArgs)
        ShowSelectedDeviceDialog()
    End Sub
    Private Sub tsmAddDevice_Click(sender As Object, e As EventArgs) Handles tsmAddDevice.Click
        AddSelectedDevRefsToSelectedRefs(False)
    End Sub
    Private Sub tsmAddDeviceWithFeatures_Click(sender As Object, e As EventArgs) Handles tsmAddDeviceWithFeatures.Click
        AddSelectedDevRefsToSelectedRefs(True)
    End Sub
    ''' <summary>
    ''' Adds the ref of each selected device row to SelectedRefs, skipping refs already present.
    ''' When IncludeFeatures is True, it also adds the refs associated with that device in the
    ''' controller. The list is saved once, after all rows are processed.
    ''' </summary>
    Private Sub AddSelectedDevRefsToSelectedRefs(IncludeFeatures As Boolean)
        Dim selectedrows As Integer = grdDevices.Rows.GetRowCount(DataGridViewElementStates.Selected)
        Dim devref As Integer
        If selectedrows > 0 Then
            For Each row As DataGridViewRow In grdDevices.SelectedRows  ' not including Header row, since grid is not displaying it
                devref = row.Cells(3).Value
                If Not SelectedRefs.Contains(devref) Then
                    SelectedRefs.Add(devref)
                End If
                If IncludeFeatures Then
                    ' Only entries whose colDevices field at index 9 is "DEVICE" have their
                    ' associated refs added. For any other entry, only its own ref is added, even
                    ' with IncludeFeatures set.
                    If colDevices(devref)(9) = "DEVICE" Then
                        For Each assocdevref In ControllerV4.GetDeviceByRef(devref).AssociatedDevices
                            If Not SelectedRefs.Contains(assocdevref) Then SelectedRefs.Add(assocdevref)
                        Next
                    End If
                End If
            Next
            SaveSelectedRefs()
        End If
    End Sub

    Private Sub grdDevices_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles grdDevices.ColumnWidthChanged
        ' Widths are saved on every change, so a drag that resizes a column saves repeatedly.
        MainFormInstance.SaveSelectionGridColumnWidths()
    End Sub
    Private Sub tsmDeviceDiagnostics_Click(sender As Object, e As EventArgs) Handles tsmDeviceDiagnostics.Click
        ' Diagnostics need exactly one device row. Zero or several selected rows show a prompt
        ' instead.
        If Not grdDevices.SelectedRows.Count = 1 Then
            MsgBox("Select a Single Row for Device Diagnostics", , "galteRel Device Diagnostics")
            Exit Sub
        End If
        Dim devref As Integer = grdDevices.SelectedRows.Item(0).Cells(3).Value
        Call DeviceDiagnostics(devref)
    End Sub
    ''' <summary>
    ''' Builds one report string in two phases. First it runs system-wide ref and device queries,
    ''' then checks for the given ref: lookup through the legacy and V4 APIs, device-or-feature
    ''' type, parent and child links, and whether its current value has a matching control and
    ''' status graphic. Each call has its own Try, so one failure adds a FAIL line and the remaining
    ''' checks still run.
    ''' </summary>
    Friend Sub DeviceDiagnostics(DevRef As Integer)
        ' test a bunch of mothods that obtain lists of devices or could retrieve specific DevRef
        Const ISPARENT As Boolean = True
        ' A failed call leaves its count at 0, and comparing with that zero would report a false
        ' mismatch, so any failure below suppresses the comparison.
        Dim diagnosticsuccess As Boolean = True         ' if false, skip the count comparison

        Dim GetAllRefsCount As Integer
        Dim GetAllDeviceRefsCount As Integer
        Dim GetAllFeaturesRefsCount As Integer
        Dim diagmsg As String = "Running system-wide Device/Features diagnotics"
        Dim tmpdevs As List(Of HomeSeer.PluginSdk.Devices.HsDevice) = Nothing
        Dim ints As List(Of Integer) = Nothing
        Dim hsdev As Scheduler.Classes.DeviceClass
        Dim hsd As HomeSeer.PluginSdk.Devices.HsDevice
        Dim hsf As HomeSeer.PluginSdk.Devices.HsFeature
        Dim isprnt As Boolean

        Try
            ints = ControllerV4.GetAllRefs          ' Get a list of all devices and features
            If Not IsNothing(ints) Then
                GetAllRefsCount = ints.Count
                diagmsg += vbCrLf & "OK  GetAllRefs successful, retrieved " & GetAllRefsCount.ToString & " Refs"
            Else
                diagmsg += vbCrLf & "FAIL  GetAllRefs returned Nothing"
                diagnosticsuccess = False
            End If
        Catch ex As Exception
            diagmsg += vbCrLf & "FAIL  GetAllRefs exception: " & ex.Message
            diagnosticsuccess = False
        End Try
        Try            ' Get a count of devices
            ints = ControllerV4.GetAllDeviceRefs
            If Not IsNothing(ints) Then
                GetAllDeviceRefsCount = ints.Count
                diagmsg += vbCrLf & "OK  GetAllDeviceRefs successful, retrieved " & GetAllDeviceRefsCount.ToString & " Refs"
            Else
                diagmsg += vbCrLf & "FAIL  GetAllDeviceRefs returned Nothing"
                diagnosticsuccess = False
            End If
        Catch ex As Exception
            diagmsg += vbCrLf & "FAIL  GetAllDeviceRefs exception: " & ex.Message
            diagnosticsuccess = False
        End Try
        Try           ' Get a count of features
            ints = ControllerV4.GetAllFeatureRefs
            If Not IsNothing(ints) Then
                GetAllFeaturesRefsCount = ints.Count
                diagmsg += vbCrLf & "OK  GetAllFeatureRefs successful, retrieved " & GetAllFeaturesRefsCount.ToString & " Refs"
            Else
                diagmsg += vbCrLf & "FAIL  GetAllFeatureRefs returned Nothing"
                diagnosticsuccess = False
            End If
        Catch ex As Exception
            diagmsg += vbCrLf & "FAIL  GetAllFeatureRefs exception: " & ex.Message
            diagnosticsuccess = False
        End Try

        If diagnosticsuccess Then
            ' Every ref should be either a device or a feature. For example, 120 total refs with
            ' 30 devices and 90 features gives OK, while 30 and 85 gives FAIL.
            If GetAllRefsCount = GetAllDeviceRefsCount + GetAllFeaturesRefsCount Then     ' Make sure the three GetAll counts make sense
                diagmsg += vbCrLf & "OK  Total Ref count = Device count + Feature count"
            Else
                diagmsg += vbCrLf & "FAIL  Total Ref count does not equal sum of Device count and Feature count"
            End If
        End If

        Try         ' Return a list of root devices with their features
            ' ISPARENT is True, so this call and the next one run the same query with and without
            ' features. Only the counts are reported.
            tmpdevs = ControllerV4.GetAllDevices(ISPARENT)
            If Not IsNothing(tmpdevs) Then
                diagmsg += vbCrLf & "OK  GetAllDevices(True) successful, retrieved " & tmpdevs.Count.ToString & " Root Devices with their Features"

            Else
                diagmsg += vbCrLf & "FAIL  GetAllDevices(True) returned Nothing"
            End If
        Catch ex As Exception
            diagmsg += vbCrLf & "FAIL  GetAllDevices(True) exception: " & ex.Message
        End Try
        Try         ' Return a list of root devices without their features
            tmpdevs = ControllerV4.GetAllDevices(Not ISPARENT)
            If Not IsNothing(tmpdevs) Then
                diagmsg += vbCrLf & "OK  GetAllDevices(False) successful, retrieved " & tmpdevs.Count.ToString & " Root Devices without their Features"
            Else
                diagmsg += vbCrLf & "FAIL  GetAllDevices(False) returned Nothing"
            End If
        Catch ex As Exception
            diagmsg += vbCrLf & "FAIL  GetAllDevices(False) exception: " & ex.Message
        End Try

        diagmsg += vbCrLf & vbCrLf & "Running diagnostics for DevRef " & DevRef.ToString

        Try         ' get the device by ref using HS3 method GetDeviceByRef
            hsdev = LegacyApplication.GetDeviceByRef(DevRef)
            If Not IsNothing(hsdev) Then
                diagmsg += vbCrLf & "OK  hs.GetDeviceByRef successful"
                ' The relationship is shown as both its enum name and its numeric value.
                diagmsg += vbCrLf & "      HS3 Relationship: " & hsdev.Relationship(LegacyApplication).ToString & "(" & CInt(hsdev.Relationship(LegacyApplication)).ToString & ")"
            Else
                diagmsg += vbCrLf & "FAIL  hs.GetDeviceByRef returned Nothing"
            End If
        Catch ex As Exception
            diagmsg += vbCrLf & "FAIL  hs.GetDeviceByRef Exception: " & ex.Message
        End Try

        Try         ' get the device by ref using HS4 method GetDeviceByRef
            ' This hsd is also used later by the parent branch to list the device's children. If
            ' this lookup fails, that later access raises an exception, which the parent branch's
            ' Try reports.
            hsd = ControllerV4.GetDeviceByRef(DevRef)
            If Not IsNothing(hsd) Then
                diagmsg += vbCrLf & "OK  hs4.GetDeviceByRef successful"
                diagmsg += vbCrLf & "       HS4 Relationship: " & hsd.Relationship.ToString & "(" & CInt(hsd.Relationship).ToString & ")"
            Else
                diagmsg += vbCrLf & "FAIL  hs4.GetDeviceByRef returned Nothing"
            End If
        Catch ex As Exception
            diagmsg += vbCrLf & "FAIL  hs4.GetDeviceByRef Exception: " & ex.Message
        End Try

        Try         ' determine whether the DevRef is for a device (parent) or feature (child) using HS4 method
            ' If IsRefDevice throws, isprnt keeps its default of False, so the feature branch
            ' below runs for the ref.
            isprnt = ControllerV4.IsRefDevice(DevRef)
            If isprnt Then
                diagmsg &= vbCrLf & "OK  hs4.IsRefDevice " & DevRef.ToString & " is a Device (root)"
            Else
                diagmsg &= vbCrLf & "OK  hs4.IsRefDevice " & DevRef.ToString & " is a Feature (child)"
            End If
        Catch ex As Exception
            diagmsg &= vbCrLf & "FAIL  hs4.IsRefDevice exception: " & ex.Message
        End Try

        If Not isprnt Then           ' we have a child. Retrieve it and check that it points back to a single parent
            Try
                hsf = ControllerV4.GetFeatureByRef(DevRef)
                If Not IsNothing(hsf) Then
                    diagmsg &= vbCrLf & "     OK  GetFeatureByRef(" & DevRef.ToString & ") successful"
                    ' A feature is expected to list exactly one associated device, its parent.
                    ' Zero or several are reported as FAIL.
                    If hsf.AssociatedDevices.Count <> 1 Then
                        diagmsg &= vbCrLf & "FAIL  Feature " & DevRef.ToString & " should have 1 AssociatedDevice, but has " & hsf.AssociatedDevices.Count.ToString
                    Else
                        diagmsg &= vbCrLf & "OK  " & DevRef.ToString & " points back to a single parent " & hsf.AssociatedDevices(0).ToString
                    End If
                Else
                    diagmsg &= vbCrLf & "          FAIL  hs4.GetFeatureByRef(" & DevRef.ToString & ") returned Nothing"

                    Try             ' failed to return the device. Let's try HS4 GetDeviceByRef
                        ' When the feature lookup returns Nothing, the same ref is tried through
                        ' the device lookup. If this succeeds, the "!!!" line flags that a child
                        ' was found through the device API.
                        hsd = ControllerV4.GetDeviceByRef(DevRef)
                        If Not IsNothing(hsd) Then
                            diagmsg &= vbCrLf & "             Successfully retrieved child using GetDeviceByRef, !!!"
                            If hsd.AssociatedDevices.Count <> 1 Then
                                diagmsg &= vbCrLf & "          FAIL  Feature " & DevRef.ToString & " should have 1 AssociatedDevice, but has " & hsd.AssociatedDevices.Count.ToString
                            Else
                                diagmsg &= vbCrLf & "OK  " & DevRef.ToString & " points back to a single parent " & hsd.AssociatedDevices(0).ToString
                            End If
                        Else
                            diagmsg &= vbCrLf & "             FAIL  could not even retrieve child using GetDeviceByRef"
                        End If

                    Catch ex As Exception
                        diagmsg &= vbCrLf & "             FAIL  GetDeviceByRef(" & DevRef.ToString & ") exception: " & ex.Message
                    End Try
                End If
            Catch ex As Exception
                diagmsg &= vbCrLf & "FAIL  hs4.GetFeatureByRef(" & DevRef.ToString & ") exception: " & ex.Message
            End Try
        Else                         ' we have a parent. Check each of its children and that they point back to it
            If isprnt = ISPARENT Then
                Try
                    ' Counts and walks the children listed on the device fetched earlier, then
                    ' checks that each child names this DevRef as its single parent.
                    Dim assocd As Integer = hsd.AssociatedDevices.Count
                    diagmsg &= vbCrLf & "     Device has " & assocd.ToString & " children"

                    ' For Each takes the collection once at the start, so reassigning hsd in the
                    ' fallback below does not change which children are walked.
                    For Each childdevref In hsd.AssociatedDevices
                        Try
                            hsf = ControllerV4.GetFeatureByRef(childdevref)
                            If Not IsNothing(hsf) Then
                                diagmsg &= vbCrLf & "     OK  GetFeatureByRef(" & childdevref.ToString & ") successful"
                                If hsf.AssociatedDevices.Count <> 1 Then
                                    diagmsg &= vbCrLf & "          FAIL  Feature " & childdevref.ToString & " should have 1 AssociatedDevice, but has " & hsf.AssociatedDevices.Count.ToString
                                Else
                                    ' The child must point to exactly this DevRef. A child that
                                    ' points elsewhere, for example to 57 when checking 42, is
                                    ' reported with both refs.
                                    If Not hsf.AssociatedDevices(0) = DevRef Then
                                        diagmsg &= vbCrLf & "          FAIL  " & childdevref.ToString & " points to parent " & hsf.AssociatedDevices(0).ToString & " instead of " & DevRef.ToString
                                    Else
                                        diagmsg &= vbCrLf & "          OK  child points back to parent"
                                    End If
                                End If
                            Else
                                diagmsg &= vbCrLf & "          FAIL  hs4.GetFeatureByRef(" & childdevref.ToString & ") returned Nothing"

                                Try             ' failed to return the device. Let's try HS4 GetDeviceByRef
                                    hsd = ControllerV4.GetDeviceByRef(childdevref)
                                    If Not IsNothing(hsd) Then
                                        diagmsg &= vbCrLf & "             Successfully retrieved child using GetDeviceByRef, !!!"
                                        If hsd.AssociatedDevices.Count <> 1 Then
                                            diagmsg &= vbCrLf & "          FAIL  Feature " & childdevref.ToString & " should have 1 AssociatedDevice, but has " & hsd.AssociatedDevices.Count.ToString
                                        Else
                                            If Not hsd.AssociatedDevices(0) = DevRef Then
                                                diagmsg &= vbCrLf & "          FAIL  " & childdevref.ToString & " points to parent " & hsd.AssociatedDevices(0).ToString & " instead of " & DevRef.ToString
                                            Else
                                                diagmsg &= vbCrLf & "             OK  child points back to parent"
                                            End If
                                        End If
                                    Else
                                        diagmsg &= vbCrLf & "             FAIL  could not even retrieve child using GetDeviceByRef"
                                    End If
                                Catch ex As Exception
                                    diagmsg &= vbCrLf & "             FAIL  GetDeviceByRef(" & childdevref.ToString & ") exception: " & ex.Message
                                End Try
                            End If
                        Catch ex As Exception
                            diagmsg &= vbCrLf & "FAIL  hs4.GetFeatureByRef(" & childdevref.ToString & ") exception: " & ex.Message
                        End Try
                    Next

                Catch ex As Exception
                    diagmsg &= vbCrLf & "Exception retrieving AssociatedDevices: " & ex.Message
                End Try
            End If
        End If


        Dim hascontrol As Boolean       ' Determine if a Control exists for the Value
        Dim valuenow As Double
        Try
            ' The ref is re-queried by type here rather than reusing hsd or hsf, because the
            ' branches above can leave those holding another ref's object or Nothing.
            If ControllerV4.IsRefDevice(DevRef) Then
                hsd = ControllerV4.GetDeviceByRef(DevRef)
                hascontrol = ControlExists(DevRef, hsd.Value)
                valuenow = hsd.Value
            Else
                hsf = ControllerV4.GetFeatureByRef(DevRef)
                hascontrol = ControlExists(DevRef, hsf.Value)
                valuenow = hsf.Value
            End If
            If hascontrol Then
                diagmsg &= vbCrLf & "OK    " & DevRef.ToString & " has a valid Control for its current Value of " & valuenow.ToString
            Else
                ' A missing control is a WARN, not a FAIL, since the lookup itself worked.
                diagmsg &= vbCrLf & "WARN  " & DevRef.ToString & " does NOT have a valid Control for its current Value of " & valuenow.ToString
            End If
        Catch ex As Exception
            diagmsg &= vbCrLf & "FAIL  Control check for the current Value exception: " & ex.Message
        End Try

        Dim hasstatus As Boolean       ' Determine if a Status Graphic exists for the Value
        Try
            If ControllerV4.IsRefDevice(DevRef) Then
                hsd = ControllerV4.GetDeviceByRef(DevRef)
                ' The status graphic check mirrors the control check: it fetches by type again and
                ' tests the same current value.
                hasstatus = StatusExists(DevRef, hsd.Value)
                valuenow = hsd.Value
            Else
                hsf = ControllerV4.GetFeatureByRef(DevRef)
                hasstatus = StatusExists(DevRef, hsf.Value)
                valuenow = hsf.Value
            End If
            If hasstatus Then
                diagmsg &= vbCrLf & "OK    " & DevRef.ToString & " has a valid Status/Graphic for its current Value of " & valuenow.ToString
            Else
                diagmsg &= vbCrLf & "WARN   " & DevRef.ToString & " does NOT have a valid Status/Graphic for its current Value of " & valuenow.ToString
            End If
        Catch ex As Exception
            diagmsg &= vbCrLf & "FAIL  Status/Graphic check for the current Value exception: " & ex.Message
        End Try
        MsgBox(diagmsg, , "galteRel Device Diagnostics")
    End Sub
    ''' <summary>
    ''' Returns True when any status control of the ref covers the value. Range controls match
    ''' inclusively at both ends: with a range of 0 to 99, the value 99 matches and 99.5 does not.
    ''' Single-value controls need exact Double equality with TargetValue. An empty control list
    ''' returns False.
    ''' </summary>
    Friend Function ControlExists(DevRef As Integer, Value As Double) As Boolean
        Dim ctlexists As Boolean = False
        Dim ctls = ControllerV4.GetStatusControlsByRef(DevRef)
        If ctls.Count < 1 Then Return False
        For Each ctl In ctls
            If ctl.IsRange Then
                If Value >= ctl.TargetRange.Min And Value <= ctl.TargetRange.Max Then
                    ctlexists = True
                    ' The first matching control is enough, so the loop stops.
                    Exit For
                End If
            Else
                If Value = ctl.TargetValue Then
                    ctlexists = True
                    Exit For
                End If
            End If
        Next
        Return ctlexists
    End Function
    ''' <summary>
    ''' Works like ControlExists, but tests the ref's status graphics. A single-value graphic is
    ''' compared through its Value property instead of TargetValue.
    ''' </summary>
    Friend Function StatusExists(DevRef As Integer, Value As Double) As Boolean
        Dim sgexists As Boolean = False
        Dim sgs = ControllerV4.GetStatusGraphicsByRef(DevRef)
        If sgs.Count < 1 Then Return False
        For Each sg In sgs
            If sg.IsRange Then
                If Value >= sg.TargetRange.Min And Value <= sg.TargetRange.Max Then
                    sgexists = True
                    Exit For
                End If
            Else
                If Value = sg.Value Then
                    sgexists = True
                    Exit For
                End If
            End If
        Next
        Return sgexists
    End Function
    Private Sub tsmEditDevice_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub picDisplayWindow_Click(sender As Object, e As EventArgs) Handles picDisplayWindow.Click
        ' The main window is restored from minimized if needed and raised above other windows.
        MainFormInstance.WindowState = FormWindowState.Normal
        MainFormInstance.BringToFront()
    End Sub

    Private Sub picEventDeviceName_Click(sender As Object, e As EventArgs) Handles picEventDeviceName.Click
        ' UpdateClipboard takes no arguments, so the clip kind and its text are set in shared
        ' state first. The text comes from the tooltip that frmMain's TTonEventCopy shows for this
        ' picture.
        MainFormInstance.ClipName = "EventCopy"
        Dim tooltip = frmMain.TTonEventCopy.GetToolTip(picEventDeviceName)
        CodeParm1 = tooltip
        MainFormInstance.UpdateClipboard()
    End Sub

    Private Sub frmGrid_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If ProgramStartingUp Then Exit Sub
        ' With windows locked, the main form copies this form's state, so minimizing or restoring
        ' the grid does the same to the main window.
        If My.Settings.WindowsLocked Then MainFormInstance.WindowState = GridFormInstance.WindowState
    End Sub
    Private Sub OpenHS4DevicePageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenHS4DevicePageToolStripMenuItem.Click
        If Not grdDevices.SelectedRows.Count = 1 Then
            MsgBox("Select a Single Row for HS4 Device Page", , "galteRel Show HS4 Device Page")
            Exit Sub
        End If
        Dim devref As Integer = grdDevices.SelectedRows.Item(0).Cells(3).Value
        ' The ref is padded to at least four digits, as in SelectedRefs. For BaseUrl plus ref 42
        ' the path ends in "/devices.html?ref=0042&subpage=devprop&tab=settings", and
        ' Process.Start hands it to the system's default URL handler.
        Dim path As String = BaseUrl & "/devices.html?ref=" & Format(devref, "0000") & "&subpage=devprop&tab=settings"
        Process.Start(path)
    End Sub

    Private Sub OpenHS4DevicePageToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles OpenHS4DevicePageToolStripMenuItem1.Click
        If Not grdFeatures.SelectedRows.Count = 1 Then
            MsgBox("Select a Single Row for HS4 Device Page", , "galteRel Show HS4 Device Page")
            Exit Sub
        End If
        ' The feature grid variant reads the ref from column 1, its ref column, and builds the
        ' same device page URL.
        Dim devref As Integer = grdFeatures.SelectedRows.Item(0).Cells(1).Value
        Dim path As String = BaseUrl & "/devices.html?ref=" & Format(devref, "0000") & "&subpage=devprop&tab=settings"
        Process.Start(path)
    End Sub

    Private Sub chkSearchAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSearchAll.CheckedChanged
        ' As with the features checkbox, the setting is saved even during startup, and only the
        ' refilter waits until startup has finished.
        My.Settings.SearchAll = chkSearchAll.Checked
        My.Settings.Save()
        If ProgramStartingUp Then Exit Sub
        MainFormInstance.FilterDeviceGrid()
    End Sub
End Class
