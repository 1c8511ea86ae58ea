' Handles clicks on the main form's detail grids, picture boxes and buttons. Most of them set
' ClipName, and CodeParm1 and CodeParm2 where needed, before calling UpdateClipboard, so those
' shared fields must be filled first. Status-control clicks send a value through
' Globals.ControllerV4 and redisplay the current device, and event-grid clicks trigger, toggle or
' open events. A timer polls the JSON changed-devices queue and filters each ref by the mode
' combo, BlockedRefs and the value-changes setting before appending rows to a grid capped at 500.
' The remaining handlers reorder tabs, tie the index window to the main window, and save tab order
' and column widths in My.Settings.
Imports Scheduler
Imports System.Environment
Imports System.ComponentModel
Imports System.Threading
Imports HomeSeerAPI
Imports HomeSeer.PluginSdk
Imports HomeSeer.PluginSdk.Logging
Imports HomeSeer.PluginSdk.Devices
Imports HomeSeer.PluginSdk.Devices.Identification
Imports HomeSeer.PluginSdk.Devices.Controls
Imports tenGlobalMethods

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "HS4 Device Fields Grid"

    ''' <summary>
    ''' Only column 0 clicks act, and the row picks the clip. Row 0 builds a ref-by-name clip from
    ''' two full names, each made of Location2, Location and Name joined by spaces and trimmed. Rows
    ''' 1 to 24 only set a fixed clip name with no parameters. Any other row, including a header
    ''' click at -1, falls to Case Else and logs an error.
    ''' </summary>
    Private Sub grdDeviceFieldsHs4_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdDeviceFieldsHs4.CellContentClick
        Dim FullName As String
        Dim CurrentDevRef As Integer
        Dim AltFullname As String

        CurrentDevRef = Globals.CurrentDevRef

        If e.ColumnIndex = 0 Then
            Select Case e.RowIndex
                Case 0
                    ' Both branches below assign this again, so this first value never reaches the
                    ' clipboard.
                    FullName = (CStr(ControllerV4.GetPropertyByRef(CurrentDevRef, EProperty.Location2)) & " " &
                                CStr(ControllerV4.GetPropertyByRef(CurrentDevRef, EProperty.Location)) & " " &
                                CStr(ControllerV4.GetPropertyByRef(CurrentDevRef, EProperty.Name))).Trim

                    ' For a root device, AltFullname gets the device's own name and FullName is
                    ' emptied. For a feature, FullName keeps the feature's name and AltFullname
                    ' gets its parent device's name. For example, Location2 "Floor1", Location
                    ' "Kitchen" and Name "Temp" give "Floor1 Kitchen Temp".
                    If ControllerV4.IsRefDevice(CurrentDevRef) Then
                        AltFullname = (CStr(ControllerV4.GetPropertyByRef(CurrentDevRef, EProperty.Location2)) & " " &
                                    CStr(ControllerV4.GetPropertyByRef(CurrentDevRef, EProperty.Location)) & " " &
                                    CStr(ControllerV4.GetPropertyByRef(CurrentDevRef, EProperty.Name))).Trim
                        FullName = ""
                    Else
                        FullName = (CStr(ControllerV4.GetPropertyByRef(CurrentDevRef, EProperty.Location2)) & " " &
                                    CStr(ControllerV4.GetPropertyByRef(CurrentDevRef, EProperty.Location)) & " " &
                                    CStr(ControllerV4.GetPropertyByRef(CurrentDevRef, EProperty.Name))).Trim
                        Dim lstRefs As HashSet(Of Integer)
                        Dim FirstDeviceWithFeatureRef As Integer
                        lstRefs = ControllerV4.GetPropertyByRef(CurrentDevRef, EProperty.AssociatedDevices)
                        ' A feature must have exactly one associated device. With zero or several,
                        ' the error is logged and Exit Select leaves the handler without updating
                        ' the clipboard.
                        If lstRefs.Count <> 1 Then
                            Log("Feature with ref " & CurrentDevRef.ToString &
                                " should have a single associated device, but has " & lstRefs.Count.ToString,
                                    False, ELogType.Error)

                            Exit Select
                        End If
                        FirstDeviceWithFeatureRef = lstRefs(0)
                        AltFullname = (CStr(ControllerV4.GetPropertyByRef(FirstDeviceWithFeatureRef, EProperty.Location2)) & " " &
                                        CStr(ControllerV4.GetPropertyByRef(FirstDeviceWithFeatureRef, EProperty.Location)) & " " &
                                        CStr(ControllerV4.GetPropertyByRef(FirstDeviceWithFeatureRef, EProperty.Name))).Trim
                    End If

                    ' DuplicateNames is keyed by device name and feature name joined with "~". A
                    ' match only warns, and the clip is still built below.
                    If DuplicateNames.Keys.Contains(AltFullname & "~" & FullName) Then
                        Warning("Device " & CurrentDevRef.ToString & " has a duplicate Fullname")
                    End If

                    ' CodeParm1 carries the device name and CodeParm2 carries the feature name,
                    ' which is empty when a root device was clicked.
                    ClipName = "Ref"
                    CodeParm1 = AltFullname
                    CodeParm2 = FullName
                    UpdateClipboard()

                Case 1
                    ClipName = "4Location2"
                    UpdateClipboard()

                Case 2
                    ClipName = "4Location"
                    UpdateClipboard()

                Case 3
                    ClipName = "4Name"
                    UpdateClipboard()

                Case 4
                    ClipName = "4Location2Alias"
                    UpdateClipboard()

                Case 5
                    ClipName = "4LocationAlias"
                    UpdateClipboard()

                Case 6
                    ClipName = "4IsLocation1First"
                    UpdateClipboard()

                Case 7
                    ClipName = "4FirstLocationName"
                    UpdateClipboard()

                Case 8
                    ClipName = "4SecondLocationName"
                    UpdateClipboard()

                Case 9
                    ClipName = "4Address"
                    UpdateClipboard()

                Case 10
                    ClipName = "4Interface"
                    UpdateClipboard()

                Case 11
                    ClipName = "4Relationship"
                    UpdateClipboard()

                Case 12
                    ClipName = "4Value"
                    UpdateClipboard()

                Case 13
                    ClipName = "4DisplayedStatus"
                    UpdateClipboard()

                Case 14
                    ClipName = "4Image"
                    UpdateClipboard()

                Case 15
                    ClipName = "4LastChange"
                    UpdateClipboard()

                Case 16
                    ClipName = "4TypeInfoApiType"
                    UpdateClipboard()

                Case 17
                    ClipName = "4TypeInfoSubType"
                    UpdateClipboard()

                Case 18
                    ClipName = "4TypeInfoSubTypeDescription"
                    UpdateClipboard()

                Case 19
                    ClipName = "4TypeInfoSummary"
                    UpdateClipboard()

                Case 20
                    ClipName = "4TypeInfoType"
                    UpdateClipboard()

                Case 21
                    ClipName = "4UserNote"
                    UpdateClipboard()

                Case 22
                    ClipName = "4VoiceCommand"
                    UpdateClipboard()

                Case 23
                    ClipName = "4UserAccess"
                    UpdateClipboard()

                Case 24
                    ClipName = "4CanDim"
                    UpdateClipboard()

                Case Else
                    Log("HS4 Device Grid click event row invalid = " & e.RowIndex, False, ELogType.Error)

            End Select
        End If
    End Sub

#End Region
#Region "Status Controls Grid"

    ''' <summary>
    ''' Column 0 copies a send-control clip, columns 1 and 7 send the control value right away, and
    ''' column 6 copies a clip. Any other column does nothing. For range controls the value comes
    ''' from GetControlRange, and otherwise it comes from cell 2 of the clicked row.
    ''' </summary>
    Private Sub grdStatusControls_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdStatusControls.CellContentClick
        Dim ControlType As String
        Dim ControlValue As Double
        Dim FullName As String
        Dim col As Integer
        Dim row As Integer
        Dim CurrentDevRef As Integer
        Dim ControlIsRange As Boolean = False
        Dim StatusControl As StatusControl
        Dim ControlSent As Boolean

        ' Header clicks have row index -1, which would index the status-control list out of range
        ' below.
        If e.RowIndex < 0 Then Exit Sub
        col = e.ColumnIndex
        row = e.RowIndex
        CurrentDevRef = Globals.CurrentDevRef
        FullName = lblFullName.Text

        ' The grid rows must be in the same order as this list, since the row index picks the
        ' matching StatusControl.
        Dim StatusControls As List(Of StatusControl) = Globals.ControllerV4.GetStatusControlsByRef(CurrentDevRef)
        StatusControl = StatusControls(row)

        ' The flag starts False, so a Nothing entry is handled as a single-value control that
        ' reads the grid cells.
        If Not IsNothing(StatusControl) Then ControlIsRange = StatusControl.IsRange

        ' This is set before the Select so that columns 0 and 6 share it. The non-range branch of
        ' column 6 replaces it with "SendControlUse".
        ClipName = "SendControl"
        Select Case col
            Case 0      'ControlType

                If ControlIsRange Then
                    ControlValue = GetControlRange(StatusControl)
                    CodeParm1 = ControlValue.ToString
                Else
                    ' Column 0 copies the text of cell 2, the same cell that columns 1 and 7
                    ' convert with CDbl into the value to send.
                    ControlType = grdStatusControls.Rows(row).Cells(2).Value.ToString
                    CodeParm1 = ControlType.ToString
                End If
                UpdateClipboard()

            Case 1      'ControlValue
                If ControlIsRange Then
                    ControlValue = GetControlRange(StatusControl)
                Else
                    ControlValue = CDbl(grdStatusControls.Rows(row).Cells(2).Value)
                End If

                ' With JSON polling off, the UI thread blocks for two seconds with the tabs
                ' hidden, and then reloads the device info. With polling on, the timer redisplays
                ' the current device when its ref appears in the changed queue.
                ControlSent = Globals.ControllerV4.SendControlForFeatureByValue(CurrentDevRef, ControlValue)
                If Not JsonEnabled Then

                    tabctrlDeviceInfo.Hide()
                    System.Threading.Thread.Sleep(2000)
                    DisplayDeviceInfo()
                    tabctrlDeviceInfo.Show()
                End If

            Case 6      'Follow this link
                If ControlIsRange Then
                    ControlValue = GetControlRange(StatusControl)
                    CodeParm1 = ControlValue.ToString
                    ClipName = "SendControl"
                Else
                    ClipName = "SendControlUse"
                    ' Cell 5 supplies the text copied for a non-range control.
                    CodeParm1 = grdStatusControls.Rows(row).Cells(5).Value.ToString
                End If

                UpdateClipboard()

            Case 7          'Control Button
                If ControlIsRange Then
                    ControlValue = GetControlRange(StatusControl)
                Else
                    ControlValue = CDbl(grdStatusControls.Rows(row).Cells(2).Value)
                End If

                ControlSent = Globals.ControllerV4.SendControlForFeatureByValue(CurrentDevRef, ControlValue)
                If Not JsonEnabled Then

                    tabctrlDeviceInfo.Hide()
                    System.Threading.Thread.Sleep(2000)
                    DisplayDeviceInfo()
                    tabctrlDeviceInfo.Show()
                End If

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Each picture-box handler picks a fixed clip and sets no CodeParm values, so UpdateClipboard
    ''' sees whatever parameters were set last.
    ''' </summary>
    Private Sub picValueGraphic_Click(sender As Object, e As EventArgs) Handles picValueGraphic.Click
        ClipName = "ValueGraphic"
        UpdateClipboard()
    End Sub

    Private Sub picValue_Click(sender As Object, e As EventArgs) Handles picValue.Click
        ClipName = "DeviceValue"
        UpdateClipboard()
    End Sub

    Private Sub picStatus_Click(sender As Object, e As EventArgs) Handles picStatus.Click
        ClipName = "DeviceStatus"
        UpdateClipboard()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ClipName = "ValueLabelGraphic"
        UpdateClipboard()
    End Sub

#End Region
#Region "Summary Grid"

    ''' <summary>
    ''' Only column 0 of data rows acts, and only when cell 3 holds more than two characters. That
    ''' trimmed text is itself the clip name. Only "FeatureRefByFullname" fills CodeParm1 and
    ''' CodeParm2, from the two parts returned by GetFullnameByRef for the current ref. Other clips
    ''' keep the CodeParm values left by earlier clicks.
    ''' </summary>
    Private Sub grdSummary_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdSummary.CellContentClick
        Dim row As Integer
        Dim col As Integer
        Dim FullName() As String

        row = e.RowIndex
        col = e.ColumnIndex

        If col = 0 And row >= 0 Then
            If grdSummary.Rows(row).Cells(3).Value.ToString.Length > 2 Then

                ClipName = grdSummary.Rows(row).Cells(3).Value.ToString.Trim
                Select Case ClipName
                    Case "FeatureRefByFullname"
                        FullName = ten.GetFullnameByRef(ControllerV4, Globals.CurrentDevRef)
                        CodeParm1 = FullName(0)
                        CodeParm2 = FullName(1)
                    Case Else

                End Select

                UpdateClipboard()

            End If
        End If
    End Sub

    Private Sub btnWindows_Click(sender As Object, e As EventArgs) Handles btnWindows.Click
        Dim Parms As String

        Parms = "Left Top Width Height"
        ' The + between Top and Width joins two strings here, so it concatenates just like &.
        Parms &= vbCrLf & "Main Window= " & Me.Left.ToString & " " & Me.Top.ToString & " " + Me.Width.ToString & " " & Me.Height.ToString
        Parms &= vbCrLf & "Index Window= " & GridFormInstance.Left.ToString & " " & GridFormInstance.Top.ToString & " " + GridFormInstance.Width.ToString & " " & GridFormInstance.Height.ToString
        Parms &= vbCrLf & "Index Split= " & GridFormInstance.scDevices.SplitterDistance.ToString


        Parms &= vbCrLf & "Index Devices Columns= " & My.Settings.DevicesGridColumnWidths
        Parms &= vbCrLf & "Index Features Columns= " & My.Settings.FeaturesGridColumnWidths
        Parms &= vbCrLf & "Summary Columns= " & My.Settings.SummaryGridColumnWidths
        Parms &= vbCrLf & "hs Device Fields= " & My.Settings.hsDeviceFieldsColumnWidths
        Parms &= vbCrLf & "hs4 Device Fields= " & My.Settings.hs4DeviceFieldsColumnWidths

        MessageBox.Show(Parms)

    End Sub
#End Region
#Region "Events Grid"

    ''' <summary>
    ''' Cell 1 holds the event name and cell 2 its ref, which CInt converts. Column 4 toggles
    ''' enabled, column 5 triggers after a Yes confirmation, and column 6 opens the event editor
    ''' page. Other columns do nothing.
    ''' </summary>
    Private Sub grdEvents_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdEvents.CellContentClick
        Dim EventName As String
        Dim EventRef As String
        Dim EventRefInt As Integer
        Dim IsEnabled As Boolean
        Dim ans As MsgBoxResult
        Dim msg As String
        Dim ok As Boolean


        If e.RowIndex < 0 Then Exit Sub

        EventName = grdEvents.Rows(e.RowIndex).Cells(1).Value.ToString
        EventRef = grdEvents.Rows(e.RowIndex).Cells(2).Value.ToString
        EventRefInt = CInt(EventRef)

        Select Case e.ColumnIndex

            Case 5
                msg = "Do you want to trigger Event: " & EventName & " ?"
                ans = MsgBox(msg, MsgBoxStyle.YesNo, "briroRo")
                If ans = MsgBoxResult.Yes Then

                    ' A False return only shows a message, and nothing is retried.
                    If ControllerV4.TriggerEventByRef(EventRefInt) Then
                        ' update ok
                    Else
                        MsgBox("Trigger FAILED for Event: " & EventName, MsgBoxStyle.Exclamation, "briroRo")
                    End If

                End If

            ' The current state is read from the controller rather than the checkbox, and the cell
            ' is then set to the opposite state when the controller accepts the change.
            Case 4
                IsEnabled = ControllerV4.EventEnabled(EventRefInt)
                If IsEnabled Then
                    ok = ControllerV4.DisableEventByRef(EventRefInt)
                    ' On success the cell shows the opposite of the state read above. On failure
                    ' it keeps showing the state the controller reported.
                    grdEvents.Rows(e.RowIndex).Cells(4).Value = Not ok
                Else
                    ok = ControllerV4.EnableEventByRef(EventRefInt)
                    grdEvents.Rows(e.RowIndex).Cells(4).Value = ok
                End If
                Me.Refresh()

            Case 6
                Dim url As String

                ' The URL combines BaseUrl with the event ref and the editor subpage, and it is
                ' logged before Process.Start opens it.
                url = BaseUrl & "/events.html?ref=" & EventRef & "&subpage=event.html"
                Log("Edit an Event URL: " & url, True, ELogType.Info)
                Process.Start(url)

            Case Else

        End Select

    End Sub
#End Region
#Region "Relationships Grid (HS4)"
    Private Sub grdRelationshipsHs4_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdRelationshipsHs4.CellContentClick
        If e.ColumnIndex = 3 And e.RowIndex >= 0 Then
            ' Column 1 holds the related ref, and column 3 is the link that jumps to it. Header
            ' clicks have row index -1.
            Globals.CurrentDevRef = CInt(grdRelationshipsHs4.Rows(e.RowIndex).Cells(1).Value)
            DisplayDeviceInfo()
            ScrollToCurrentDevice()
        End If

    End Sub

#End Region
#Region "Miscellaneous Grid"

    ''' <summary>
    ''' Column 0 of a data row copies the text of cell 2 as CodeParm1 of the "Hs4Misc" clip.
    ''' </summary>
    Private Sub dgvMiscHs4_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMiscHs4.CellContentClick
        Dim row, col As Integer
        Dim strValue As String

        row = e.RowIndex
        col = e.ColumnIndex

        If col = 0 And row >= 0 Then
            strValue = dgvMiscHs4.Rows(row).Cells(2).Value.ToString
            ClipName = "Hs4Misc"
            CodeParm1 = strValue
            UpdateClipboard()
        End If
    End Sub


#End Region

    ''' <summary>
    ''' The timer is stopped while the mode changes, so no tick runs in between. For any mode other
    ''' than None, one queue call is made before polling resumes.
    ''' </summary>
    Private Sub cboChangesToDetect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChangesToDetect.SelectedIndexChanged
        tmrJson.Stop()

        Select Case cboChangesToDetect.SelectedIndex
            Case DeviceChangesMode.None
            Case Else
                JsonCall(JsonUrl & "getdeviceschanged&devicechangeid=briroRo")

        End Select
        tmrJson.Start()
    End Sub


    ''' <summary>
    ''' The timer is stopped first, so this tick cannot run again while message boxes or DoEvents
    ''' pump messages. Only RestartJsonTimer starts it again, so the early exits for disabled JSON
    ''' or shutdown leave polling stopped.
    ''' </summary>
    Private Sub tmrJson_Tick(sender As Object, e As EventArgs) Handles tmrJson.Tick
        Dim CurrentJsonQueueString As String
        Dim JsonDeviceArray() As String
        Dim JsonDevice As String
        Dim DeviceString() As String
        Dim DeviceRef As Integer
        Dim NewDeviceCount As Integer
        Dim NewDeviceRow As Integer
        Dim DevFullName() As String
        Dim DeviceTooltip As String
        Dim value As Double
        Dim LastValue As Double
        Dim Dev As HsDevice

        tmrJson.Stop()
        If Not JsonEnabled Then Exit Sub
        If ShuttingDown Then Exit Sub

        Try
            NewDeviceCount = GetDeviceCount()
            ' The new count is stored whatever the user answers, so the same addition or deletion
            ' prompts only once. A Yes reloads all devices, rebuilds the grids and switches to the
            ' summary tab.
            If NewDeviceCount <> Globals.HsDeviceCount Then
                Dim msg, title As String
                Dim Style As MsgBoxStyle
                Dim MsgResponse As MsgBoxResult


                msg = "An HS Device/Feature has been added or deleted." & vbCrLf & vbCrLf
                msg &= "Do you want to retrieve all Devices again?"       ' Define message.
                title = "galteRel"    ' Define title.
                ' Define buttons.
                Style = MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.YesNo
                ' Display message.

                MsgResponse = MsgBox(msg, Style, title)
                Globals.HsDeviceCount = NewDeviceCount
                If MsgResponse = MsgBoxResult.Yes Then
                    GetAllHs4Devices()
                    LoadDeviceFieldsGridHs()
                    LoadDeviceFieldsGridHs4()
                    LoadDevicesGrid()
                    tabctrlDeviceInfo.SelectedTab = tabSummary
                End If
            End If

            ' The reply is a bracketed, comma-separated ref list. Anything shorter than three
            ' characters, such as "[]", counts as an empty queue.
            CurrentJsonQueueString = JsonCall(JsonUrl & "getdeviceschanged&devicechangeid=briroRo")
            Log("JSON Call Returned: " & CurrentJsonQueueString, True, ELogType.Debug)

            If CurrentJsonQueueString.Length < 3 Then   'No Devices
                txtQueueLength.Text = "0"
                txtQueueLength.ForeColor = Color.Black
                RefreshJsonTab()
            Else

                ' For example, "[101,205]" becomes "101,205" and splits into "101" and "205", so
                ' the queue length shows 2. A length above 25 turns the box red.
                CurrentJsonQueueString = CurrentJsonQueueString.Replace("[", "").Replace("]", "")
                JsonDeviceArray = CurrentJsonQueueString.Split(Convert.ToChar(","))

                txtQueueLength.Text = JsonDeviceArray.Count.ToString
                If JsonDeviceArray.Count > 25 Then txtQueueLength.ForeColor = Color.Red Else txtQueueLength.ForeColor = Color.Black

                RefreshJsonTab()
                For Each JsonDevice In JsonDeviceArray
                    TotalDeviceChanges += 1
                    txtTotal.Text = TotalDeviceChanges.ToString
                    IntervalDeviceChanges += 1
                    ' The rate is the interval count divided by the whole seconds since
                    ' FirstDeviceChangeTime. For example, 30 changes over 12 seconds shows "2.50".
                    txtPerSec.Text = Format(IntervalDeviceChanges / DateDiff(DateInterval.Second, FirstDeviceChangeTime, Now), "0.00")

                    ' If an entry is not numeric, CInt throws. The Catch below logs it and
                    ' restarts the timer, and the rest of that batch is dropped.
                    DeviceRef = CInt(JsonDevice)

                    ' This refresh runs before any filtering. So the displayed device stays
                    ' current even in mode None and even when it is blocked.
                    If Globals.CurrentDevRef = DeviceRef Then
                        ' This ensures the image and graphic displayed are up to date
                        DisplayDeviceInfo()
                    End If

                    ' Mode None logs nothing, but the counters above still count. Blocked refs are
                    ' skipped in every other mode. SelectedDevices keeps only SelectedRefs, and
                    ' FilteredDevices keeps only FilteredDeviceRefs.
                    If cboChangesToDetect.SelectedIndex = DeviceChangesMode.None Then
                    Else
                        If BlockedRefs.Contains(DeviceRef) Then Continue For
                        If cboChangesToDetect.SelectedIndex = DeviceChangesMode.SelectedDevices Then
                            If SelectedRefs.Contains(DeviceRef) = False Then Continue For
                        End If

                        If cboChangesToDetect.SelectedIndex = DeviceChangesMode.FilteredDevices And Not FilteredDeviceRefs.Contains(DeviceRef) Then Continue For
                        Dev = ControllerV4.GetDeviceByRef(DeviceRef)

                        value = CDbl(ControllerV4.GetPropertyByRef(DeviceRef, EProperty.Value))
                        ' This gives seven slots, 0 to 6, one per grid column in display order.
                        ' Slot 3 (the previous value) stays empty the first time a ref is seen,
                        ' and that first value counts as a change.
                        ReDim DeviceString(6)
                        ' JsonValuesByRef keeps the latest value per ref, replaced by Remove and
                        ' then Add. It is updated before the value-changes-only test, so skipped
                        ' entries still advance the stored value.
                        If JsonValuesByRef.Keys.Contains(DeviceRef) Then
                            LastValue = JsonValuesByRef(DeviceRef)
                            JsonValuesByRef.Remove(DeviceRef)
                            JsonValuesByRef.Add(DeviceRef, value)
                            DeviceString(3) = LastValue.ToString

                        Else
                            JsonValuesByRef.Add(DeviceRef, value)
                            LastValue = Double.NaN
                        End If

                        ' On a first sighting LastValue is NaN, which equals nothing, so that
                        ' value is always logged. With the box checked, a repeat of 21.5 after
                        ' 21.5 is skipped.
                        If chkValueChangesOnly.Checked And value = LastValue Then Continue For

                        ' "hh" is a 12-hour hour with no AM/PM marker, so 1:05 in the morning and
                        ' 1:05 in the afternoon look the same.
                        DeviceString(0) = Format(Now, "hh:mm:ss")
                        DeviceString(1) = DeviceRef.ToString
                        DeviceString(2) = Dev.Location2 & " | " & Dev.Location & " | " & Dev.Name
                        DeviceString(4) = value.ToString
                        DeviceString(5) = ControllerV4.GetPropertyByRef(DeviceRef, EProperty.LastChange)
                        DeviceString(6) = ControllerV4.GetPropertyByRef(DeviceRef, EProperty.UserNote)

                        NewDeviceRow = grdDeviceChanges.Rows.Add(DeviceString)
                        grdDeviceChanges.Rows(NewDeviceRow).Height = 18
                        ' The ref is read back from cell 1 of the new row, and the two full-name
                        ' parts are shown in braces as the tooltip for the name cell.
                        DevFullName = ten.GetFullnameByRef(ControllerV4, CInt(grdDeviceChanges.Rows(NewDeviceRow).Cells(1).Value))
                        DeviceTooltip = "{" & DevFullName(0) & "} {" & DevFullName(1) & "}"
                        grdDeviceChanges.Rows(NewDeviceRow).Cells(2).ToolTipText = DeviceTooltip
                        ' The oldest rows are removed first until at most 500 remain.
                        Do While grdDeviceChanges.Rows.Count > 500
                            grdDeviceChanges.Rows.RemoveAt(0)
                        Loop

                        ' A button text of "Freeze" means the log is following new rows, so the
                        ' view scrolls to the last row. "Scroll" means it is frozen.
                        If btnFreezeLog.Text = "Freeze" Then
                            If grdDeviceChanges.RowCount > 0 Then
                                grdDeviceChanges.FirstDisplayedScrollingRowIndex = grdDeviceChanges.RowCount - 1
                            End If
                        End If
                        RefreshJsonTab()
                        ' DoEvents lets the grid repaint after each row. The stopped timer keeps
                        ' this tick from re-entering, but other handlers may run here.
                        Application.DoEvents()
                    End If
                Next
            End If
            ' Polling resumes only through this call or through the Catch below.
            RestartJsonTimer()

        Catch ex As Exception
            ' During shutdown the exception is ignored and the timer stays stopped.
            If ShuttingDown = False Then
                Log("Error processing JSON timer tick. Ex: " & ex.Message, False, ELogType.Info)
                RestartJsonTimer()
            Else
                Exit Sub
            End If


        End Try

    End Sub

    ''' <summary>
    ''' The form repaints only when the device-changes tab is showing, which avoids redraws for a
    ''' hidden grid.
    ''' </summary>
    Private Sub RefreshJsonTab()
        If tabctrlDeviceInfo.SelectedTab.Name = "tabDeviceChanges" Then
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' The queue is polled every 250 ms while the device-changes tab is showing and every 1000 ms
    ''' otherwise.
    ''' </summary>
    Private Sub RestartJsonTimer()
        If tabctrlDeviceInfo.SelectedTab.Name = "tabDeviceChanges" Then
            tmrJson.Interval = 250
        Else
            tmrJson.Interval = 1000
        End If
        tmrJson.Start()
    End Sub

    ''' <summary>
    ''' The setting is saved at once. The filter reads the checkbox itself on the next tick, and
    ''' rows already in the grid stay.
    ''' </summary>
    Private Sub chkValueChangesOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkValueChangesOnly.CheckedChanged
        My.Settings.ValueChangesOnly = chkValueChangesOnly.Checked
        My.Settings.Save()
        Log("ValueChangesOnly changed to: " & chkValueChangesOnly.Checked.ToString, True, ELogType.Debug)

        If chkValueChangesOnly.Checked Then
            lblTypeOfChanges.Text = "Value Changes"
        Else
            lblTypeOfChanges.Text = "All Changes"
        End If

    End Sub

    ''' <summary>
    ''' The handler toggles between following and frozen. Going back to "Freeze" jumps to the newest
    ''' row and clears the selection.
    ''' </summary>
    Private Sub btnFreezeLog_Click(sender As Object, e As EventArgs) Handles btnFreezeLog.Click
        If btnFreezeLog.Text = "Freeze" Then
            btnFreezeLog.Text = "Scroll"
        Else
            btnFreezeLog.Text = "Freeze"
            If grdDeviceChanges.RowCount > 0 Then
                grdDeviceChanges.FirstDisplayedScrollingRowIndex = grdDeviceChanges.RowCount - 1
                grdDeviceChanges.ClearSelection()
            End If

        End If

    End Sub

#Region "Device Changes Grid"
    ''' <summary>
    ''' The hit test gives -1 outside cells, so only a right-click on a cell opens the context menu
    ''' at the cursor. The click itself does not change the selection, so menu actions use the rows
    ''' already selected.
    ''' </summary>
    Private Sub grdDeviceChanges_MouseClick(sender As Object, e As MouseEventArgs) Handles grdDeviceChanges.MouseClick
        Dim ht = grdDeviceChanges.HitTest(e.X, e.Y)
        Dim row As Integer = ht.RowIndex
        Dim col As Integer = ht.ColumnIndex

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right
                If row > -1 And col > -1 Then
                    cmsDeviceChanges.Show(grdDeviceChanges.PointToScreen(New Point(e.X, e.Y)))
                End If
            Case Else   'Left or middle button so do nothing
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Each selected row's ref is added once, and then the list is saved and the selection grids
    ''' are rebuilt. Filtering starts on the next tick, and rows already logged stay.
    ''' </summary>
    Private Sub tsmBlockThisDevice_Click(sender As Object, e As EventArgs) Handles tsmBlockThisDevice.Click
        Dim DeviceRef As Integer
        Dim SelectedCount As Integer

        SelectedCount = grdDeviceChanges.Rows.GetRowCount(DataGridViewElementStates.Selected)
        If SelectedCount > 0 Then

            For Each row As DataGridViewRow In grdDeviceChanges.SelectedRows
                DeviceRef = CInt(row.Cells(1).Value)
                If Not BlockedRefs.Contains(DeviceRef) Then
                    BlockedRefs.Add(DeviceRef)
                End If
            Next
            SaveBlockedRefs()
            DeviceChangesForm.PopulateDeviceChangeSelectionGrids()
        End If
    End Sub


    ''' <summary>
    ''' Only the rows are cleared. JsonValuesByRef and the counters remain, so later rows still show
    ''' previous values.
    ''' </summary>
    Private Sub tsmClearGrid_Click(sender As Object, e As EventArgs) Handles tsmClearGrid.Click
        grdDeviceChanges.Rows.Clear()
    End Sub

    ''' <summary>
    ''' The dialog opens on its first tab, with its clear button relabelled, and is shown modally.
    ''' </summary>
    Private Sub btnBlockedRefs_Click(sender As Object, e As EventArgs) Handles btnBlockedRefs.Click
        Dim result As DialogResult

        DeviceChangesForm.tabctrlSelectDeviceChangeOptions.SelectedIndex = 0
        DeviceChangesForm.btnClearBlockedDevices.Text = "Clear Selected Devices"

        result = DeviceChangesForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Double-clicking a data row makes its ref current, then redisplays it, refreshes the features
    ''' grid and scrolls the index to it.
    ''' </summary>
    Private Sub grdDeviceChanges_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdDeviceChanges.CellMouseDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Globals.CurrentDevRef = CInt(grdDeviceChanges.Rows(e.RowIndex).Cells(1).Value)
        Globals.MainFormInstance.DisplayDeviceInfo()
        Globals.MainFormInstance.PopulateFeaturesGrid(Globals.CurrentDevRef)
        ScrollToCurrentDevice()
    End Sub

#End Region

    ''' <summary>
    ''' As with the context-menu clear, stored previous values and counters are kept.
    ''' </summary>
    Private Sub btnClearDevChangesGrid_Click(sender As Object, e As EventArgs) Handles btnClearDevChangesGrid.Click
        grdDeviceChanges.Rows.Clear()
    End Sub


#Region "Moving Tabs"
    ''' <summary>
    ''' The tab is moved by removing it and reinserting it one place left, and the selection follows
    ''' it. The order is saved even when the tab is already first.
    ''' </summary>
    Private Sub lblMoveTabsLeft_Click(sender As Object, e As EventArgs) Handles lblMoveTabsLeft.Click
        Dim PageIndex As Integer
        Dim TabData As TabPage

        PageIndex = tabctrlDeviceInfo.SelectedIndex
        If PageIndex > 0 Then
            TabData = tabctrlDeviceInfo.TabPages(PageIndex)
            tabctrlDeviceInfo.TabPages.RemoveAt(PageIndex)
            tabctrlDeviceInfo.TabPages.Insert(PageIndex - 1, TabData)
            tabctrlDeviceInfo.SelectedIndex = PageIndex - 1
        End If
        SaveTabOrder()
    End Sub

    ''' <summary>
    ''' This mirrors the left move. The last tab cannot move right, but the order is still saved.
    ''' </summary>
    Private Sub lblMoveTabRight_Click(sender As Object, e As EventArgs) Handles lblMoveTabRight.Click
        Dim pageIndex As Integer
        Dim Tabdata As TabPage

        pageIndex = tabctrlDeviceInfo.SelectedIndex

        If pageIndex < tabctrlDeviceInfo.TabPages.Count - 1 Then
            Tabdata = tabctrlDeviceInfo.TabPages(pageIndex)
            tabctrlDeviceInfo.TabPages.RemoveAt(pageIndex)
            tabctrlDeviceInfo.TabPages.Insert(pageIndex + 1, Tabdata)
            tabctrlDeviceInfo.SelectedIndex = pageIndex + 1
        End If
        SaveTabOrder()
    End Sub

    ''' <summary>
    ''' Each page's index in the master Globals.TabPages list is written in display order, and the
    ''' trailing comma is removed. For example, showing master pages 2, 0 and 1 saves "2,0,1". A
    ''' page not found in that list is written as -1.
    ''' </summary>
    Friend Sub SaveTabOrder()
        Dim Page As TabPage
        Dim TabOrder As String
        Dim IdxWithinTabs As Integer

        TabOrder = ""

        For Each Page In tabctrlDeviceInfo.TabPages
            IdxWithinTabs = Globals.TabPages.IndexOf(Page)
            TabOrder &= IdxWithinTabs.ToString.Trim & ","
        Next
        TabOrder = TabOrder.Substring(0, TabOrder.Length - 1)
        My.Settings.TabOrder = TabOrder
        My.Settings.Save()
    End Sub

#End Region

    ''' <summary>
    ''' Locking also restores the index window to Normal. LockUnlockWindows then applies the saved
    ''' state.
    ''' </summary>
    Private Sub picLockWindows_Click(sender As Object, e As EventArgs) Handles picLockWindows.Click
        If My.Settings.WindowsLocked Then
            My.Settings.WindowsLocked = False
        Else
            My.Settings.WindowsLocked = True
            GridFormInstance.WindowState = FormWindowState.Normal
        End If
        My.Settings.Save()
        LockUnlockWindows()

    End Sub

    ''' <summary>
    ''' While locked, the index window copies the main window's minimized, maximized or normal
    ''' state, and it is raised when normal. This is skipped during startup.
    ''' </summary>
    Private Sub frmMain_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If Not ProgramStartingUp Then
            If My.Settings.WindowsLocked Then
                GridFormInstance.WindowState = Globals.MainFormInstance.WindowState
                If GridFormInstance.WindowState = FormWindowState.Normal Then GridFormInstance.BringToFront()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The widths of the device grid's columns are joined with commas. For example, widths 60, 200
    ''' and 80 save "60,200,80".
    ''' </summary>
    Friend Sub SaveSelectionGridColumnWidths()
        Dim Widths As String
        Dim MaxColumn As Integer

        Widths = ""

        MaxColumn = GridFormInstance.grdDevices.Columns.Count - 1
        For idx = 0 To MaxColumn
            Widths &= GridFormInstance.grdDevices.Columns(idx).Width.ToString & ","
        Next
        Widths = Widths.Substring(0, Widths.Length - 1)

        My.Settings.DevicesGridColumnWidths = Widths
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' The index window is restored from minimized or maximized and brought to the front.
    ''' </summary>
    Private Sub picSelectionWindow_Click(sender As Object, e As EventArgs) Handles picSelectionWindow.Click
        GridFormInstance.WindowState = FormWindowState.Normal
        GridFormInstance.BringToFront()

    End Sub

    ''' <summary>
    ''' Components are disposed only when disposing is True. The Finally ensures the base Dispose
    ''' always runs, even if that throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
