' Shows HomeSeer device details on the main form and turns chosen details into code snippets on
' the clipboard. Picture-box and grid-cell clicks set the shared ClipName, CodeParm1 and CodeParm2
' fields and then call UpdateClipboard. UpdateClipboard picks a VB or C# template by
' My.Settings.Code and fills in the current device ref and the two parameters. Other handlers
' refresh the category lists, features grid and misc list, save script settings, and run a script
' or CAPI control before redisplaying the device. ConnectToHs must obtain the legacy and HS4 API
' objects, in that order, before GetAllHs4Devices can fill colDevices, which falls back to slower
' retrieval when bulk retrieval yields nothing.
#Region "Imports"
Imports System.Collections.Generic
Imports System.IO
Imports HomeSeer.PluginSdk
Imports HomeSeer.PluginSdk.Devices
Imports HomeSeer.PluginSdk.Devices.Controls
Imports HomeSeer.PluginSdk.Devices.Identification
Imports HomeSeer.PluginSdk.Logging
Imports System.Text.RegularExpressions
Imports System.Threading
Imports tenGlobalMethods
Imports HomeSeerAPI
Imports HomeSeerAPI.CAPI
Imports Scheduler

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the full category list from the server while keeping the user's selection, which is
    ''' matched by its text because the list is cleared and refilled.
    ''' </summary>
    Private Sub UpdateCatsListBox(ByVal DevRef As Integer)

        'Updates the lstCatAllCategories box
        Dim SaveSelectedCat As String
        Dim cats As New Dictionary(Of String, String)
        Dim c As String


        ' Captured before Items.Clear, which would otherwise reset SelectedIndex to -1 and lose
        ' the selection.
        If lstCatAllCats.SelectedIndex < 0 Then
            SaveSelectedCat = ""
        Else
            SaveSelectedCat = lstCatAllCats.Items(lstCatAllCats.SelectedIndex).ToString
        End If


        ' Only the dictionary values, the category names, are listed; the keys are not used here.
        cats = ControllerV4.GetAllCategories()
        lstCatAllCats.Items.Clear()
        For Each c In cats.Values
            lstCatAllCats.Items.Add(c)
        Next

        txtCatCategoryToAdd.Text = ""


        ' An empty saved name clears the detail label and device list. Otherwise the first item
        ' with equal text is reselected and its devices are listed again; if no item matches,
        ' neither is touched.
        If SaveSelectedCat = "" Then
            lblCatSelectedCat.Text = ""
            lstCatDevicesInCategory.Items.Clear()
        Else
            For i = 0 To lstCatAllCats.Items.Count - 1
                If lstCatAllCats.Items(i).ToString = SaveSelectedCat Then
                    lstCatAllCats.SelectedIndex = i
                    PopulateDevicesInCategory()
                    Exit For
                End If
            Next

        End If

    End Sub

    Private Sub UpdateDeviceCatListBox(ByVal DevRef As Integer)
        'Update the list of Categories the current device belongs to

        Dim s As String
        Dim a As String()
        Dim DevCats As String

        lstCatDevCats.Items.Clear()

        ' GetCategoriesFromRef yields a comma-separated string; an empty result adds no items.
        DevCats = GetCategoriesFromRef(DevRef)
        If DevCats.Length > 0 Then
            ' Pieces are not trimmed, so "Lights, Kitchen" gives "Lights" and " Kitchen" as two
            ' entries.
            a = DevCats.Split(Convert.ToChar(","))
            For Each s In a
                lstCatDevCats.Items.Add(s)
            Next
        End If

        ' Leaves no entry highlighted after the refill.
        lstCatDevCats.ClearSelected()

    End Sub

    ''' <summary>
    ''' Lists one row per associated ref, with the name in the first cell and the ref in the second,
    ''' and only when Devref is a device rather than a feature. For any other ref the grid is left
    ''' empty.
    ''' </summary>
    Friend Sub PopulateFeaturesGrid(ByVal Devref As Integer)

        'Populates grdFeatures DataGridView with the features for Devref

        Dim fr(3) As String
        Dim hsd4 As HsDevice
        Dim Feats As HashSet(Of Integer)

        GridFormInstance.grdFeatures.Rows.Clear()

        hsd4 = ControllerV4.GetDeviceByRef(Devref)
        If ControllerV4.IsRefDevice(Devref) Then
            Feats = hsd4.AssociatedDevices

            ' Resized to two elements so that each added row supplies exactly the name and ref
            ' cells.
            fr = New String(1) {}

            For Each i As Integer In Feats

                fr(0) = ControllerV4.GetDeviceByRef(i).Name
                fr(1) = i.ToString
                GridFormInstance.grdFeatures.Rows.Add(fr)

            Next

        End If

        GridFormInstance.grdFeatures.ClearSelection()

    End Sub

    ''' <summary>
    ''' Renders a PED value for display: null gives "????" and a byte array gives hyphen-separated
    ''' hex, so bytes 1 and 255 give "Byte[]=01-FF". A string is shown with a "String=" prefix, and
    ''' any other type shows only its type name, such as "Int32".
    ''' </summary>
    Private Function GetPEDString(ByVal o As Object) As String
        'Returns a string for various HSPEC PED data

        Dim t As Type

        If o Is Nothing Then Return "????"

        t = o.GetType()

        ' A byte array's Type.Name is "Byte[]", which upper-cases to the first case label.
        Select Case t.Name.Trim.ToUpper
            Case "BYTE[]"
                Return "Byte[]=" & BitConverter.ToString(CType(o, Byte()))
            Case "STRING"
                Return "String=" & o.ToString
            Case Else
                Return t.Name
        End Select

    End Function

    ''' <summary>
    ''' Bold items are also drawn in red, so they stand out as a flagged line in lvMisc.
    ''' </summary>
    Friend Sub AddMiscItem(ByVal Bold As Boolean, ByVal ItemToAdd As String)
        'Adds a line to lvMisc ListView box

        Dim lvItem As ListViewItem
        lvItem = lvMisc.Items.Add(ItemToAdd)

        If Bold Then
            ' The new font is based on the item's current font, so only the style changes.
            lvItem.Font = New Font(lvItem.Font, FontStyle.Bold)
            lvItem.ForeColor = Color.Red
        End If


    End Sub

    Private Sub picCopy_Click(sender As Object, e As EventArgs) Handles picCopy.Click

        ClipName = "DeviceName"
        ' CodeParm2 is not reset here, so any @2 in this template receives whatever value the last
        ' handler left.
        CodeParm1 = lblFullName.Text.Trim
        UpdateClipboard()

    End Sub

    Private Sub picString_Click(sender As Object, e As EventArgs) Handles picString.Click

        ClipName = "DeviceString"
        UpdateClipboard()

    End Sub

    ''' <summary>
    ''' Builds the snippet from the template named by ClipName, puts it on the clipboard and shows
    ''' it in lblClipboard. The ClipName, CodeParm1 and CodeParm2 fields must be set before the
    ''' call.
    ''' </summary>
    Friend Sub UpdateClipboard()
        'Copies the appropriate fields to the clipboard

        Dim CodeLine As String = ""
        Dim CodeFinal As String = ""
        Dim d As Integer
        Dim template() As String
        Dim key As String = ""


        ' WritingToClipBoard stops a second call from starting while one is in progress; every
        ' exit after it is set must clear it again.
        If WritingToClipBoard Then Exit Sub
        If ClipName.Length < 1 Then Exit Sub
        WritingToClipBoard = True

        d = CurrentDevRef

        Try
            ' Setting 0 selects VB templates and 1 selects C# templates; for example, ClipName
            ' "CapiStatus" with setting 1 looks up the key "CS CapiStatus".
            Select Case My.Settings.Code
                Case 0 'VB
                    key = "VB " & ClipName
                    template = Code(key)
                Case 1 'CS
                    key = "CS " & ClipName
                    template = Code(key)
                Case Else
                    Log("UpdateClipboard My.Settings.Code invalid =" & My.Settings.Code.ToString, False, ELogType.Info)
                    Warning("UpdateClipboard My.Settings.Code invalid =" & My.Settings.Code.ToString)
                    ' Cleared before this early exit; otherwise every later call would stop at the
                    ' guard.
                    WritingToClipBoard = False
                    Exit Sub
            End Select

        Catch ex As Exception
            ' A lookup that throws leaves one empty line, which yields an empty CodeFinal that is
            ' still passed to the clipboard.
            ReDim template(0)
            template(0) = ""
            Warning(">>> Error, could not retrieve template: " & key)
            Log("Could not retrieve template:" + key, False, ELogType.Info)
        End Try

        ' Each line gets @d replaced by the device ref, @1 by CodeParm1 and @2 by CodeParm2. For
        ' example, "x = @d" with ref 123 becomes "x = 123". Lines of zero or one character after
        ' substitution are dropped.
        For Each s As String In template
            CodeLine = s
            CodeLine = CodeLine.Replace("@d", d.ToString.Trim)
            CodeLine = CodeLine.Replace("@1", CodeParm1)
            CodeLine = CodeLine.Replace("@2", CodeParm2)

            If CodeLine.Length > 1 Then CodeFinal &= CodeLine & vbCrLf
        Next

        ' Removes the CRLF added after the last kept line; the length check keeps Substring in
        ' range.
        If CodeFinal.Length > 2 Then
            If CodeFinal.Substring(CodeFinal.Length - 2, 2) = vbCrLf Then
                CodeFinal = CodeFinal.Substring(0, CodeFinal.Length - 2)
            End If
        End If

        Try
            ' Copies the text so it stays on the clipboard after the program exits, and retries up
            ' to 3 times, 250 ms apart, if the clipboard is busy.
            Clipboard.SetDataObject(CodeFinal, True, 3, 250)
            lblClipboard.Text = CodeFinal
            Log("Clipboard set to: " & CodeFinal, True, ELogType.Info)
        Catch ex As Exception
            Log("Exception writing to ClipBoard: " + ex.Message, False, ELogType.Info)
            Warning("Exception writing to ClipBoard: " + ex.Message)
        End Try

        WritingToClipBoard = False

    End Sub

    ''' <summary>
    ''' Messages accumulate in WarningMessage, each on its own line; nothing here clears them.
    ''' </summary>
    Friend Sub Warning(ByVal s As String)

        lblWarning.Show()
        WarningMessage &= vbCrLf & s

    End Sub

    ''' <summary>
    ''' Column 3 of the clicked row holds the control label used to look up the CAPI control for the
    ''' current device. Clicking column 0 copies a snippet for it and clicking column 1 runs it.
    ''' </summary>
    Private Sub grdCapi_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdCapi.CellContentClick

        'Clicked cell in Capi datagridview
        Dim cc As CAPIControl
        Dim cr As CAPIControlResponse
        Dim RangeAvailable As Boolean = False
        Dim Range As Double
        Dim shortline As String
        Dim Cd As Integer
        Dim ColIndex As Integer
        Dim RowIndex As Integer


        ' Header clicks have row index -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        ColIndex = e.ColumnIndex
        RowIndex = e.RowIndex
        Cd = CurrentDevRef
        shortline = lblFullName.Text

        cc = LegacyApplication.CAPIGetSingleControl(Cd, True, grdCapi.Rows(RowIndex).Cells(3).Value.ToString, False, False)

        ' A missing control or a control without a Range is treated as having no value to choose.
        If Not IsNothing(cc) Then
            If Not IsNothing(cc.Range) Then RangeAvailable = True
        End If

        ClipName = "CapiControls"

        Select Case ColIndex
            Case 0 'Copy to Clipboard
                If RangeAvailable Then
                    ' The user picks a value from the range, and it is emitted as an assignment
                    ' line that the template places through @2.
                    Range = GetRange(cc)
                    CodeParm1 = grdCapi.Rows(RowIndex).Cells(3).Value.ToString
                    CodeParm2 = "cc.ControlValue = " & Range.ToString
                Else
                    CodeParm1 = grdCapi.Rows(RowIndex).Cells(3).Value.ToString
                    CodeParm2 = ""
                End If

                UpdateClipboard()

            Case 1 'Execute CAPIControlHandler

                If RangeAvailable Then
                    Range = GetRange(cc)
                    ' The chosen value is set on the control before it is passed to the handler.
                    cc.ControlValue = Range
                    cr = LegacyApplication.CAPIControlHandler(cc)

                Else
                    cr = LegacyApplication.CAPIControlHandler(cc)

                End If

                ' When JsonEnabled is false, the tab is hidden, the thread waits two seconds so
                ' the server can apply the change, and the device is then redisplayed.
                If JsonEnabled Then 'In HS4, the display will update automatically
                Else
                    tabctrlDeviceInfo.Hide()
                    Thread.Sleep(2000)
                    DisplayDeviceInfo()
                    tabctrlDeviceInfo.Show()
                End If


        End Select

    End Sub

    Private Sub picCAPIStatus_Click(sender As Object, e As EventArgs) Handles picCAPIStatus.Click

        ClipName = "CapiStatus"
        UpdateClipboard()

    End Sub

    ''' <summary>
    ''' Offers every whole step from RangeStart to RangeEnd in a modal list, formatted to one
    ''' decimal, so a range of 0 to 3 gives "0.0", "1.0", "2.0" and "3.0". Returns the user's
    ''' choice.
    ''' </summary>
    Private Function GetRange(ByVal cc As CAPIControl) As Double

        Dim Range As Double


        Dim i As Double
        Dim s As String
        Dim InvalidValue As Boolean = False

        SelectValueform.cboValues.Items.Clear()
        For i = cc.Range.RangeStart To cc.Range.RangeEnd
            s = Format(i, "0.0")
            SelectValueform.cboValues.Items.Add(s)
        Next

        ' Preselects the first entry, so closing the dialog unchanged returns RangeStart.
        SelectValueform.cboValues.SelectedIndex = 0
        SelectValueform.ShowDialog(Me)

        Try
            ' Reads the combo's Text rather than its selected item, so typed values are accepted
            ' if CDbl can parse them.
            Range = CDbl(SelectValueform.cboValues.Text)

        Catch ex As Exception
            InvalidValue = True
            Log("Invalid Value entered while selecting Value from Range for CAPI Control: " & SelectValueform.cboValues.Text, False, ELogType.Info)
        End Try

        ' Text that cannot be parsed, or a value outside the range, such as 7 for 0 to 3, is
        ' replaced by the first list entry after a message.
        If InvalidValue Or Range < cc.Range.RangeStart Or Range > cc.Range.RangeEnd Then

            MsgBox("Invalid range entered: " & SelectValueform.cboValues.Text & vbCrLf & vbCrLf _
                   & "Should be in range " & cc.Range.RangeStart.ToString & " - " & cc.Range.RangeEnd.ToString _
                   & vbCrLf & vbCrLf & "Set to: " & cc.Range.RangeStart.ToString)
            Range = CDbl(SelectValueform.cboValues.Items(0))

        End If

        Return Range

    End Function

    ''' <summary>
    ''' Works like GetRange but uses a Status Control's TargetRange, and returns the selected list
    ''' entry without checking the value.
    ''' </summary>
    Private Function GetControlRange(ByVal sc As StatusControl) As Double

        '************************
        'This Has Not Been Tested
        '************************

        'Get a value out of the Range of a Status Control, if available

        Dim Range As Double

        Dim i As Double
        Dim s As String

        SelectValueform.cboValues.Items.Clear()
        For i = sc.TargetRange.Min To sc.TargetRange.Max
            s = Format(i, "0.0")
            SelectValueform.cboValues.Items.Add(s)
        Next

        SelectValueform.cboValues.SelectedIndex = 0
        SelectValueform.ShowDialog(Me)

        Range = CDbl(SelectValueform.cboValues.Items(SelectValueform.cboValues.SelectedIndex))

        Return Range

    End Function

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        DisplayDeviceInfo()

    End Sub

    Private Sub tmrChangeDevice_Tick(sender As Object, e As EventArgs) Handles tmrChangeDevice.Tick

        ' Stopped first so the device change runs only once for each timer start.
        tmrChangeDevice.Stop()

        ' FindStringExact returns -1 when no entry matches, which leaves that combo with no
        ' selection. Location2 is set first, then Location1, then the category combo, which is
        ' matched against the device name.
        GridFormInstance.cboLocation2.SelectedIndex = GridFormInstance.cboLocation2.FindStringExact(ChangeToDevice.Location2(Nothing).Trim)
        Thread.Sleep(100)
        GridFormInstance.cboLocation1.SelectedIndex = GridFormInstance.cboLocation1.FindStringExact(ChangeToDevice.Location(Nothing).Trim)
        Thread.Sleep(100)
        GridFormInstance.cboCategories.SelectedIndex = GridFormInstance.cboCategories.FindStringExact(ChangeToDevice.Name(Nothing).Trim)


    End Sub

    Private Sub grdRelationships_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdRelationships.CellContentClick


        If e.ColumnIndex = 3 And e.RowIndex >= 0 Then
            ' Column 3 is the link column; column 1 holds the related ref. Header clicks have row
            ' index -1.
            CurrentDevRef = CInt(Me.grdRelationships.Rows(e.RowIndex).Cells(1).Value)
            ' The grid is redisplayed for the new ref first, and then the device list scrolls to
            ' it.
            DisplayDeviceInfo()
            ScrollToCurrentDevice()
        End If
    End Sub

    Private Sub txtScriptName_TextChanged(sender As Object, e As EventArgs) Handles txtScriptName.TextChanged
        ' Saved on every keystroke, so the value persists even if the program ends abruptly.
        My.Settings.ScriptName = txtScriptName.Text
        My.Settings.Save()

    End Sub

    Private Sub txtScriptParms_TextChanged(sender As Object, e As EventArgs) Handles txtScriptParms.TextChanged
        My.Settings.ScriptParms = txtScriptParms.Text
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' The tab is hidden while the script runs and shown again after the device display is
    ''' refreshed to reflect any changes.
    ''' </summary>
    Private Sub btnRunScript_Click(sender As Object, e As EventArgs) Handles btnRunScript.Click
        tabctrlDeviceInfo.Hide()

        LegacyApplication.RunScriptFunc(txtScriptName.Text, txtScriptEntryPoint.Text,
                         txtScriptParms.Text, True, True)

        DisplayDeviceInfo()
        tabctrlDeviceInfo.Show()

    End Sub

    Private Sub txtScriptEntryPoint_TextChanged(sender As Object, e As EventArgs) Handles txtScriptEntryPoint.TextChanged
        My.Settings.ScriptEntryPoint = txtScriptEntryPoint.Text
        My.Settings.Save()
    End Sub

    Public Function Version() As String
        'Returns the version of this module

        Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Return myFileVersionInfo.FileMajorPart & "." & myFileVersionInfo.FileMinorPart

    End Function

    ''' <summary>
    ''' Maps the index of the first selected lvMisc line to a property name for the snippet, so the
    ''' index must line up with the order of the lines in lvMisc.
    ''' </summary>
    Private Sub picMisc_Click(sender As Object, e As EventArgs) Handles picMisc.Click
        'Misc ListView Box Item 

        Dim MiscF As Integer
        Dim SelMisc As System.Windows.Forms.ListView.SelectedListViewItemCollection
        Dim Miscstr As String

        SelMisc = lvMisc.SelectedItems
        If SelMisc.Count < 1 Then Exit Sub
        MiscF = SelMisc.Item(0).Index
        ' Recorded before the index is validated, so even unhandled indexes are remembered.
        LastMiscFieldSelected = MiscF

        Select Case MiscF

            ' Indexes 0 to 12 use the "MiscProperties" template with a flag name, and indexes 13
            ' and 14 use "MiscProperties2".
            Case 0 To 12

                Select Case MiscF
                    Case 0
                        Miscstr = "AUTO_VOICE_COMMAND"
                    Case 1
                        Miscstr = "CONTROL_POPUP"
                    Case 2
                        Miscstr = "HIDDEN"
                    Case 3
                        Miscstr = "INCLUDE_POWERFAIL"
                    Case 4
                        Miscstr = "MYHS_DEVICE_CHANGE_NOTIFY"
                    Case 5
                        Miscstr = "NO_GRAPHICS_DISPLAY"
                    Case 6
                        Miscstr = "NO_LOG"
                    Case 7
                        Miscstr = "NO_STATUS_DISPLAY"
                    Case 8
                        Miscstr = "NO_STATUS_TRIGGER"
                    Case 9
                        Miscstr = "SET_DOES_NOT_CHANGE_LAST_CHANGE"
                    Case 10
                        Miscstr = "SHOW_VALUES"
                    Case 11
                        Miscstr = "STATUS_ONLY"
                    Case 12
                        Miscstr = "VOICE_COMMAND_CONFIRM"
                    Case Else
                        Log("picMisc_Click Case 0-12   Invalid value returned from GetMiscField: " & MiscF.ToString, False, ELogType.Info)
                        Exit Sub
                End Select


                ClipName = "MiscProperties"
                CodeParm1 = Miscstr
                UpdateClipboard()

            Case 13 'String Status Ctrl
                ClipName = "MiscProperties2"
                CodeParm1 = "Status_Support"
                UpdateClipboard()

            Case 14

                ClipName = "MiscProperties2"
                CodeParm1 = "Can_Dim"
                UpdateClipboard()

            Case Else

                Log("picMisc_Click   Invalid value returned from GetMiscField: " & MiscF.ToString, False, ELogType.Info)
                Exit Sub

        End Select

    End Sub

    Private Sub picControlUse_Click(sender As Object, e As EventArgs) Handles picControlUse.Click

        Dim items() As String

        If lstControlUse.SelectedIndex < 0 Then
            MsgBox("You Must Select a CAPI ControlUse item", , "briroRo")
            Exit Sub
        End If

        ' The text before the first "=" is the ControlUse name, so "_Dim=8" gives "_Dim".
        items = lstControlUse.SelectedItem.ToString.Split(Convert.ToChar("="))

        ' Unlike the other handlers, the name goes into CodeParm2 here, and CodeParm1 carries an
        ' optional sample value line.
        CodeParm2 = items(0)


        ' Only the dim case gets a sample value of 50; other cases leave @1 empty.
        If CodeParm2 = "_Dim" Then CodeParm1 = "cc.ControlValue = 50" Else CodeParm1 = ""

        ClipName = "CapiControlUse"
        UpdateClipboard()

    End Sub


    ''' <summary>
    ''' Arguments that do not match the pattern are ignored.
    ''' </summary>
    Friend Sub HandleCommandLine(ByVal s As String)


        'Handles the command line passed in agrument.
        'Format:    deviceref (only)
        'Perform a series of Regular Expression checks on the argument.

        'Digits '^[0-9 ]+$'
        If Regex.IsMatch(s, "^[0-9 ]+$") Then
            CurrentDevRef = CInt(s)
            ' The device is displayed before ResetFilters, so that its final scroll finds the
            ' current device. Restoring the window last brings it up from minimized.
            DisplayDeviceInfo()
            ResetFilters()
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If


    End Sub


    Private Sub picString_MouseEnter(sender As Object, e As EventArgs) Handles picString.MouseEnter

        'Increase size of webDevString 
        webDevString.Width = 500
        webDevString.Height = 300

    End Sub

    Private Sub picString_MouseLeave(sender As Object, e As EventArgs) Handles picString.MouseLeave

        ' Restores the size saved in WebControlHeight and WebControlWidth.
        webDevString.Height = WebControlHeight
        webDevString.Width = WebControlWidth

    End Sub

    Private Sub btnNewVersion_Click(sender As Object, e As EventArgs) Handles btnNewVersion.Click

        Dim VersionInfo() As String

        VersionInfo = GetCurrentVersion("briroRo")
        ' The second element returned by GetCurrentVersion is handed to Process.Start to open it.
        Process.Start(VersionInfo(1))

    End Sub

    Private Sub picCAPIValue_Click(sender As Object, e As EventArgs) Handles picCAPIValue.Click

        ClipName = "CapiValue"
        UpdateClipboard()

    End Sub

    ''' <summary>
    ''' Sets every filter combo to its first entry, clears the search text and shows features. It
    ''' then refilters and scrolls, in that order, so the scroll acts on the refiltered grid.
    ''' </summary>
    Friend Sub ResetFilters()
        GridFormInstance.cboLocation1.SelectedIndex = 0
        GridFormInstance.cboLocation2.SelectedIndex = 0
        GridFormInstance.cboCategories.SelectedIndex = 0
        GridFormInstance.txtSearch.Text = ""
        GridFormInstance.chkShowFeatures.Checked = True
        FilterDeviceGrid()
        ScrollToCurrentDevice()

    End Sub


    Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles btnConnect.Click

        ' End stops the program immediately after the address is stored, without running the usual
        ' form closing events.
        My.Settings.IpAddr = txtIpAddr.Text.Trim
        End

    End Sub

    ''' <summary>
    ''' Connects in two stages: the legacy hs object first, whose ApiVersion must be 4 or higher,
    ''' then the HS4 object. Any failure shows txtConnectError and returns with HsConnected
    ''' unchanged.
    ''' </summary>
    Friend Sub ConnectToHs()
        'Attempts to connect to the HomeSeer server

        Dim as1(4) As String
        Dim FilteredEvents As New SortedList(Of String, String)
        Dim i As Integer
        Dim Connected As Boolean

        Log("Attempting to connect to: " & (txtIpAddr.Text.Trim), False, ELogType.Info)

        lblConnected.Text = "Connecting"
        ' Forces a repaint so "Connecting" is visible before the blocking connection calls.
        Me.Refresh()

        'Obtain the hs object (used for v3 commands not in hs4)
        For i = 1 To 1
            Connected = ConnectToHS3()
            If Connected Then Exit For
        Next

        If Not Connected Then
            Log("Could not connect to HS4 and obtain HS3 hs object", False, ELogType.Info)
            txtConnectError.Show()
            Exit Sub
        Else
            If ApiVersion < 4 Then
                MsgBox("Successfully connected to HS, but Version " & ApiVersion.ToString & vbCrLf & vbCrLf _
                       & "Specify an IP Address of an HS4 system or use galteRel", , "briroRo")
                txtConnectError.Show()
                Log("Successfully Retrieved hs Object, but the HS Server is NOT HS4.  ApiVersion= " & ApiVersion.ToString, False, ELogType.Info)
                Exit Sub
            End If
        End If

        'Obtain the hs4 object (used for most commands)
        For i = 1 To 1
            Connected = ConnectToHS4()
            If Connected Then Exit For
        Next

        If Not Connected Then
            Log("Could not connect to HS4 and obtain hs4 object", False, ELogType.Info)
            txtConnectError.Show()
            Exit Sub
        End If

        ' Both API objects must exist; a successful connect call alone is not taken as enough.
        If IsNothing(LegacyApplication) Or IsNothing(ControllerV4) Then
            Log("hs or hs4 is Nothing, connection failed.  ", False, ELogType.Info)
            txtConnectError.Show()
            Exit Sub
        End If

        ControllerV4.WriteLog(ELogType.Info, "Connected Successfully", "briroRo", "")
        ControllerV4.WriteLog(ELogType.Info, "Debug file located at: " & DebugFile, "briroRo", "")
        Log("HS4 connection successful", False, ELogType.Info)
        Log("HS version: " & LegacyApplication.Version(), False, ELogType.Info)

        HsConnected = True
        lblConnected.Text = ""

    End Sub

    ''' <summary>
    ''' Fills colDevices with every device and its features, always adding a device before its
    ''' children. Bulk retrieval with features is tried first, then bulk retrieval of devices only,
    ''' then one call per ref.
    ''' </summary>
    Private Sub GetAllHs4Devices()
        'Obtains all Device and their Features.  Sets up colDevices.

        Dim as1(4) As String
        Dim dc4 As New List(Of HsDevice)
        Dim i As Integer
        Dim ProgramStartingUpState As Boolean
        Dim hsd4 As AbstractHsDevice
        Dim hsdevice As HsDevice
        Dim AllRefs As List(Of Integer)


        ' ProgramStartingUp is forced on during loading and restored at the end to its previous
        ' value.
        ProgramStartingUpState = ProgramStartingUp
        ProgramStartingUp = True

        tabctrlDeviceInfo.SelectedTab = TabConnect

        lblConnected.Text = "Retrieving HS4 Devices"
        lblConnected.Refresh()

        Log("Retrieving HS4 Devices", True, ELogType.Info)

        prgLoadDevices.Minimum = 0

        colDevices.Clear()
        AllFullNames.Clear()
        DuplicateNames.Clear()

        Log("getting all HsDevices", True, ELogType.Info)

        Try
            ' Without the ref list there is nothing to load, so the program ends.
            AllRefs = ControllerV4.GetAllRefs
        Catch ex As Exception
            Log("Exception from hs4.GetAllRefs(): " & ex.Message, False, ELogType.Error)
            Log("   Cannot Continue", False, ELogType.Error)
            End
        End Try

        ' The progress bar's maximum is the count of all refs, devices and features alike.
        prgLoadDevices.Maximum = AllRefs.Count
        prgLoadDevices.Visible = True

        Try
            ' If this throws, dc4 keeps its empty initial list, which sends the code to the slower
            ' paths.
            dc4 = ControllerV4.GetAllDevices(True)
        Catch ex As Exception
            Log("Exception retrieving all Device with Features (hs4,GetAllDevices(True)): " & ex.Message, False, ELogType.Warning)
        End Try

        If dc4.Count > 0 Then
            For Each dev As HsDevice In dc4
                Call AddHs4DeviceOrFeatureToCollection(dev)
                If dev.Features.Count > 0 Then
                    For Each hsf In dev.Features
                        Call AddHs4DeviceOrFeatureToCollection(hsf)
                    Next
                Else
                    'Device has no children features, but may have children devices
                    '   in HS3 terms, virtual device)
                    If dev.AssociatedDevices.Count > 0 Then
                        For Each di As Integer In dev.AssociatedDevices
                            hsdevice = ControllerV4.GetDeviceByRef(di)
                            Call AddHs4DeviceOrFeatureToCollection(hsdevice)
                        Next
                    End If
                End If
            Next
        Else

            Log("Could not get all devices with their features due to HS4 bug, will use slower method", False, ELogType.Warning)

            Try
                ' An exception again leaves dc4 empty, which leads to per-ref retrieval.
                dc4 = ControllerV4.GetAllDevices(False)
            Catch ex As Exception
                Log("Exception GetAllDevices(False):" & ex.Message, False, ELogType.Error)
            End Try

            If dc4.Count < 1 Then
                Log("Could not get all Devices, probably one or more defective Devices. Will try retrieving Devices individually (slow).", False, ELogType.Warning)

                Log("    Number of entries in AllRefs= " & AllRefs.Count.ToString, False, ELogType.Info)

                ' Each ref is checked on its own, so one bad device is logged and skipped instead
                ' of stopping the load.
                For Each i In AllRefs
                    Try
                        Log("Getting DevRef= " & i.ToString, True, ELogType.Info)

                        If ControllerV4.IsRefDevice(i) Then
                            Log("Retrieving Device individually: " & i.ToString, True, ELogType.Info)
                            Try
                                hsdevice = ControllerV4.GetDeviceByRef(i)
                                dc4.Add(hsdevice)
                            Catch ex As Exception
                                Log("Exception retrieving DevRef " & i.ToString, False, ELogType.Error)
                                Log("  Ex: " & ex.Message, False, ELogType.Error)
                            End Try
                        End If

                    Catch ex As Exception
                        Log("Exception retrieving DevRef " & i.ToString, False, ELogType.Error)
                        Log("  Ex: " & ex.Message, False, ELogType.Error)
                    End Try
                Next i

            End If

            Log("Total Number of Retrieved Devices = " & dc4.Count.ToString, False, ELogType.Info)

            For Each dev As HsDevice In dc4

                'Add devices or features to colDevices
                Call AddHs4DeviceOrFeatureToCollection(dev)

                'Get the Features
                For Each i2 As Integer In dev.AssociatedDevices

                    Try
                        hsd4 = ControllerV4.GetFeatureByRef(i2)
                    Catch ex As Exception
                        hsd4 = Nothing
                        Log("Exception retrieving Feature, Ref=" & i2.ToString & " for Device=" & dev.Ref.ToString & "  EX=" & ex.Message, False, ELogType.Error)
                    End Try

                    If hsd4 Is Nothing Then
                        Log("Device " & dev.Ref.ToString & " points to Feature " & i2.ToString & " but Feature cannot be retrieved, and will be dropped.  Check HS Log.", False, ELogType.Error)
                    Else
                        'Found Feature
                        Call AddHs4DeviceOrFeatureToCollection(hsd4)

                    End If
                Next

            Next

        End If

        ' The time shown is what StartupStopWatch has measured so far, not only the time spent in
        ' this method.
        Log(colDevices.Count.ToString & " Devices/Features retrieved (" & StartupStopWatch.ElapsedMilliseconds.ToString & " ms)", False, ELogType.Info)

        lblConnected.Text = "CONNECTED"
        prgLoadDevices.Hide()

        ProgramStartingUp = ProgramStartingUpState


    End Sub

End Class
