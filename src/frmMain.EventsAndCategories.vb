Imports HomeSeer.PluginSdk.Logging
Imports System.Timers
Imports tenGlobalMethods
Imports HomeSeer.PluginSdk.Devices
Imports S = System.Diagnostics.Debug
Imports HomeSeer.PluginSdk

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Events Tab"

    Private Sub AddHs4DeviceOrFeatureToCollection(Dev As Devices.AbstractHsDevice)

        Dim DevLine(9) As String

        ' The bar shows how many refs were collected before this one.
        prgLoadDevices.Value = colDevices.Count : prgLoadDevices.Refresh()

        Dim DeviceName As String = Dev.Name
        Dim Location1 As String = Dev.Location
        Dim Location2 As String = Dev.Location2
        Dim Address As String = Dev.Address
        Dim pInterface As String = Dev.Interface
        Dim ApiType As String = Dev.TypeInfo.ApiType.ToString

        'is it a Device or a Feature?
        Dim DevRefIsRefDevice As Boolean                      'will be set True if this Ref is a Device, False if not
        Try
            DevRefIsRefDevice = ControllerV4.IsRefDevice(Dev.Ref)      'will be true if this Ref is a Device, False if not
        Catch ex As Exception
            Log("Exception calling hs4.IsRefDevice for DevRef " & Dev.Ref.ToString & ": " & ex.Message, False, ELogType.Error)
            Log("   DevRef will be dropped", False, ELogType.Error)
            ' Nothing has been added yet, so a ref that fails here is missing from colDevices and
            ' from both name tables.
            Exit Sub
        End Try

        Dim FullNames() As String = GetDeviceAndFeatureNames(Dev)

        'the Fullname composite is Location2, Location, DeviceName
        Dim DevFullName As String = (Location2 & " " & Location1 & " " & DeviceName).Trim

        If IsNothing(colDevices.Keys) Then Log("     For some reason, colDevices.Keys Is Nothing", False, ELogType.Info)
        If colDevices.Keys.Contains(Dev.Ref) = False Then
            'colDevices is keyed by Ref.  colDevices should contain all Refs that are either Device or Feature
            DevLine(0) = Location1
            DevLine(1) = Location2
            DevLine(2) = DeviceName
            DevLine(3) = Dev.Ref.ToString      'Devref itself
            DevLine(4) = Address
            DevLine(5) = FullNames(0)
            DevLine(6) = pInterface
            DevLine(7) = ApiType
            DevLine(8) = FullNames(1)

            If DevRefIsRefDevice = True Then
                DevLine(9) = "DEVICE"
            Else
                DevLine(9) = "FEATURE"
            End If

            colDevices.Add(Dev.Ref, DevLine)
            Log("     Added to colDevices " & DevLine(9) & " (" & Dev.Ref.ToString & "): " & DevFullName, True, ELogType.Info)
        Else
            Log("     Device already in colDevices, Ref ignored: " & Dev.Ref.ToString, True, ELogType.Info)
            ' Leaving here also skips the duplicate-name bookkeeping, so a ref seen twice is never
            ' counted as its own duplicate.
            Exit Sub
        End If

        'collect Duplicate names as needed
        Dim FullNameWithTilde As String = FullNames(0) & "~" & FullNames(1)

        If AllFullNames.Keys.Contains(FullNameWithTilde) Then
            'DevRef with same name already exists
            If DuplicateNames.Keys.Contains(FullNameWithTilde) Then
                ' Refs build up as four-digit blocks. If refs 12, 45 and 78 share a full name,
                ' AllFullNames holds "0012", and DuplicateNames goes from "00120045" to
                ' "001200450078".
                DuplicateNames(FullNameWithTilde) = DuplicateNames(FullNameWithTilde) & Format(Dev.Ref, "0000")
            Else
                ' The first duplicate seeds the entry with the ref already in AllFullNames, so
                ' both refs are listed. Only this first clash is logged.
                DuplicateNames.Add(FullNameWithTilde, AllFullNames(FullNameWithTilde) & Format(Dev.Ref, "0000"))

                DevFullName = "DEVICE=" & FullNames(0) & "   FEATURE=" & FullNames(1)
                Log("     Duplicate Device/Feature Name found: " & DevFullName & "   [" & Dev.Ref.ToString & "]", True, ELogType.Info)
            End If
        Else
            AllFullNames.Add(FullNameWithTilde, Format(Dev.Ref, "0000"))
        End If

    End Sub

    ''' <summary>
    ''' Returns {device full name, feature full name}. Element 1 is "" for a Device, and element 0
    ''' is "" when a Feature's parent cannot be found. Unlike the caller, exceptions from
    ''' IsRefDevice are not caught here.
    ''' </summary>
    Friend Function GetDeviceAndFeatureNames(Dev As Devices.AbstractHsDevice) As String()

        Dim ReturnStr(1) As String 'first element is Devicename, second is Featurename.  If Devref is a Device then second element is ""

        Dim AssocDevRef As Integer
        Dim DevName As String = Dev.Name
        Dim DevLocation As String = Dev.Location
        Dim DevLocation2 As String = Dev.Location2

        Dim DevRefIsRefDevice As Boolean = ControllerV4.IsRefDevice(Dev.Ref)  'true if this Ref is a Device, False if it is a Feature
        If DevRefIsRefDevice = True Then 'this is a Device
            'device names are handled separately from feature names.  Device names are always derived from Location2Location_DeviceName; with no Feature name
            ReturnStr(0) = (DevLocation2 & " " & DevLocation & " " & DevName).Trim
            ReturnStr(1) = ""
            GetDeviceAndFeatureNames = ReturnStr
            Exit Function
        Else 'this is a Feature.  A Feature Ref must have a single parent Device set
            ReturnStr(1) = (DevLocation2 & " " & DevLocation & " " & DevName).Trim

            Select Case Dev.Relationship
                ' An empty Case means a proper Feature continues past the Select. Any other
                ' relationship leaves early.
                Case ERelationship.Feature
                Case Else
                    'Since this is a Feature, it should also be a Child device
                    Log("DevRef " & Dev.Ref.ToString & " is marked as Feature but is not a Child", False, ELogType.Error)
                    ReturnStr(0) = ""
                    GetDeviceAndFeatureNames = ReturnStr
                    Exit Function
            End Select

            'features must have AssociatedDevices collection with a single member
            Dim ColAssocDevs As HashSet(Of Integer) = Dev.AssociatedDevices
            ' Exactly one parent is required. With zero or several, there is no single device name
            ' to pair with the feature.
            If ColAssocDevs.Count <> 1 Then
                Log("DevRef " & Dev.Ref.ToString & " is marked as Feature but it has " & ColAssocDevs.Count.ToString & " Associated Devices", False, ELogType.Error)
                ReturnStr(0) = ""
                GetDeviceAndFeatureNames = ReturnStr
                Exit Function
            End If

            ' The count check above guarantees this is the only member.
            AssocDevRef = ColAssocDevs(0)

            DevName = ControllerV4.GetPropertyByRef(AssocDevRef, EProperty.Name).ToString
            DevLocation = ControllerV4.GetPropertyByRef(AssocDevRef, EProperty.Location).ToString
            DevLocation2 = ControllerV4.GetPropertyByRef(AssocDevRef, EProperty.Location2).ToString
            ReturnStr(0) = (DevLocation2 & " " & DevLocation & " " & DevName).Trim
            GetDeviceAndFeatureNames = ReturnStr
            Exit Function
        End If

    End Function

    Private Sub GetAllHs4Events()
        Dim EventList As New SortedList(Of String, String)

        Dim cbcChkBx As DataGridViewCheckBoxCell       'used for the Enabled column
        Dim EventLine(3) As String
        Dim evList As List(Of HomeSeer.PluginSdk.Events.EventData) 'List of all events in HS

        Try
            Log("GetAllHs4Events Started", True, ELogType.Info)

            'clear all events from the grid
            grdEvents.Rows.Clear()

            'populate the event grid from the complete events list
            EventLine = New String(6) {}

            evList = ControllerV4.GetAllEvents
            Log("Retrieved " & evList.Count.ToString & " Events from HS4", False, ELogType.Info)

            For Each evrf As HomeSeer.PluginSdk.Events.EventData In evList
                EventLine(0) = evrf.GroupName
                EventLine(1) = evrf.Event_Name
                EventLine(2) = Format(evrf.Event_Ref, "00000")
                EventLine(3) = evrf.GroupID.ToString
                EventLine(5) = "Trigger"
                EventLine(6) = "Edit"

                'add the Event ID to the Event dataview so it will be visible to the users
                grdEvents.Rows.Add(EventLine)

                'set the checkbox
                cbcChkBx = grdEvents.Rows(grdEvents.RowCount - 1).Cells(4)
                cbcChkBx.Value = evrf.Flag_Enabled

                grdEvents.Rows(grdEvents.RowCount - 1).Height = 18

                grdEvents.Rows(grdEvents.RowCount - 1).Cells(0).ToolTipText = "Double-click to Trigger this Event"
                grdEvents.Rows(grdEvents.RowCount - 1).Cells(1).ToolTipText = "Double-click to Trigger this Event"
                grdEvents.Rows(grdEvents.RowCount - 1).Cells(2).ToolTipText = "Double-click to Trigger this Event"

            Next
        Catch ex As Exception
            ' Failures are logged at Info level. The grid has already been cleared, so it may be
            ' left empty or partly filled.
            Log("Exception Retrieving HS4 Events", False, ELogType.Info)
            Log("  Ex: " & ex.Message, False, ELogType.Info)
            If ex.InnerException IsNot Nothing Then
                Log("  Inner Ex: " & ex.InnerException.Message, False, ELogType.Info)
            End If
        End Try

    End Sub

#End Region

#Region "Settings Tab Handlers"

    Private Sub txtIpAddr_TextChanged(sender As Object, e As EventArgs) Handles txtIpAddr.TextChanged

        ' Saved on every keystroke, so the last text typed is kept even if the form is closed
        ' abruptly.
        My.Settings.IpAddr = txtIpAddr.Text
        My.Settings.Save()

    End Sub

    Private Sub webDevString_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles webDevString.DocumentCompleted
        DocumentLoaded = True

    End Sub

    Private Sub cboCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCode.SelectedIndexChanged

        ' The index is stored, not the text, so reordering cboCode items changes what a saved
        ' setting means.
        My.Settings.Code = cboCode.SelectedIndex
        My.Settings.Save()
        ' Rebuilds the current snippet with the newly selected code choice.
        UpdateClipboard()

    End Sub

#End Region

#Region "Help button clicks..."

    Private Sub btnHelpGalterel_Click(sender As Object, e As EventArgs) Handles btnHelpGalterel.Click
        'this is a function to open a browser to the galteRel Help page

        Dim HelpUrl As String
        HelpUrl = "https://scriptaid.example/help/Default.aspx"
        ' Starting a URL opens it in the default browser.
        System.Diagnostics.Process.Start(HelpUrl)

    End Sub

    Private Sub btnHelpHS4API_Click(sender As Object, e As EventArgs) Handles btnHelpHS4API.Click
        'this is a function to open a browser to the HS4 API Help page

        Dim HelpUrl As String
        HelpUrl = "https://homeseer.github.io/Plugin-SDK-Docs/api/HomeSeer.PluginSdk.IHsController.html?tabs=vb"
        System.Diagnostics.Process.Start(HelpUrl)

    End Sub

    Private Sub btnHS3Help_Click(sender As Object, e As EventArgs) Handles btnHS3Help.Click
        'this is a function to open a browser to the HS3 scripting Help page

        Dim HelpUrl As String
        HelpUrl = "https://help.homeseer.com/help/hs3/static/default.htm#.scripting"
        System.Diagnostics.Process.Start(HelpUrl)

    End Sub

#End Region

#Region "Categories Tab"

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

        ' Copies the snippet for all categories rather than for one device field.
        ClipName = "AllCategories"
        UpdateClipboard()

    End Sub

    Private Sub btnCatRemoveCategory_Click(sender As Object, e As EventArgs) Handles btnCatRemoveCategory.Click

        ' The category comes from the Current Device's own category list, so it is removed from
        ' CurrentDevRef.
        Dim ii As Integer = lstCatDevCats.SelectedIndex
        If ii < 0 Then
            MsgBox("Select a Category to Remove", , "briroRo")
            Exit Sub
        End If

        Dim catName As String = lstCatDevCats.Items(lstCatDevCats.SelectedIndex).ToString

        Dim catId As String = GetIDFromCategoryName(catName)

        ' The controller is changed first. The list boxes and the data view are then rebuilt from
        ' its new state.
        ControllerV4.RemoveRefFromCategory(catId, CurrentDevRef)

        UpdateAllCategoryInfo()

        'update the Category in the dataview
        UpdateDeviceCatInDataView(CurrentDevRef)

    End Sub

    Private Sub UpdateAllCategoryInfo()
        UpdateTableOfDeviceCategories()
        UpdateDeviceCatListBox(CurrentDevRef)    'the Categories tab
        UpdateCatsListBox(CurrentDevRef)         'the Device Info section
    End Sub

    Private Sub UpdateDeviceCatInDataView(DevRef As Integer)

        'update the Categories string in the Devices DataView
        Dim row As DataRow

        'get all the categories assigned to DevRef
        Dim CatsofDevRef As String = GetCategoriesFromRef(DevRef)
        Dim CatString As String = ""
        If CatsofDevRef.Length > 0 Then
            ' The categories arrive comma-separated, and each name is wrapped in pipes.
            ' "Lights,Outdoor" becomes "|Lights||Outdoor|".
            Dim arrCats As String() = CatsofDevRef.Split(Convert.ToChar(","))
            For Each Cx As String In arrCats
                CatString &= "|" & Cx & "|"
            Next
        End If

        ' Every row is checked with no early exit, so all rows carrying this ref are updated.
        For Each rowView As DataRowView In dvDevices
            row = rowView.Row
            ' The DevRef column is compared as text padded to four digits, so the ref is formatted
            ' the same way here.
            If rowView("DevRef").ToString = Format(DevRef, "0000") Then
                rowView.Item("Categories") = CatString
            End If
        Next

        DataViewToGrid()
        GridFormInstance.grdDevices.Refresh()

    End Sub

    Friend Function GetIDFromCategoryName(Name As String) As String
        'convert the full category name into its ID
        Dim allCats As Dictionary(Of String, String) = ControllerV4.GetAllCategories()

        For Each NameIdPair As KeyValuePair(Of String, String) In allCats
            ' The dictionary is keyed by category ID, with the name as the value. The match is
            ' made on the name and its key is returned.
            If NameIdPair.Value.Trim = Name.Trim Then
                Return NameIdPair.Key
            End If
        Next
        ' Returned when no category name matches.
        Return ""

    End Function

    Private Sub lstCatAllCats_Click(sender As Object, e As EventArgs) Handles lstCatAllCats.Click, lstCatAllCats.SelectedIndexChanged

        PopulateDevicesInCategory()

    End Sub

    Private Sub PopulateDevicesInCategory()

        Dim ii As Integer = lstCatAllCats.SelectedIndex
        If ii < 0 Then Exit Sub
        Dim CatName As String = lstCatAllCats.Items(ii).ToString
        lblCatSelectedCat.Text = CatName
        Dim CatId As String = GetIDFromCategoryName(CatName)

        Dim RefList As List(Of Integer) = ControllerV4.GetRefsByCategoryId(CatId)
        lstCatDevicesInCategory.Items.Clear()
        If RefList.Count > 0 Then
            For Each ID As Integer In RefList
                Dim s As String
                Dim dev As Scheduler.Classes.DeviceClass = LegacyApplication.GetDeviceByRef(ID)
                If dev Is Nothing Then
                    Log("Category " & CatName & " contains DevRef " & ID.ToString & " that does not exist", False, ELogType.Warning)
                    ' A missing device still gets the same ref prefix, so it can be selected and
                    ' removed from the category.
                    s = Format(ID, "0000") & " is defined in this category, but does not exist!"
                Else
                    ' The line starts with the ref padded to four digits, then a space, and the
                    ' double-click and remove handlers read it back from there.
                    s = Format(dev.Ref(LegacyApplication), "0000") & " " & dev.Location2(LegacyApplication) & " " & dev.Location(LegacyApplication) & " " & dev.Name(LegacyApplication)
                End If
                lstCatDevicesInCategory.Items.Add(s)
            Next

        End If


    End Sub

    Private Sub btnCatAddDeviceToCategory_Click(sender As Object, e As EventArgs) Handles btnCatAddDeviceToCategory.Click

        Dim ii As Integer = lstCatAllCats.SelectedIndex
        If ii < 0 Then
            MsgBox("You must select a Category to add to the Current Device", , "briroRo")
            Exit Sub
        End If
        Dim CatName As String = lstCatAllCats.Items(ii).ToString
        Dim CatId As String = GetIDFromCategoryName(CatName)

        Dim DevRefsList As List(Of Integer) = ControllerV4.GetRefsByCategoryId(CatId)

        'before adding the selected device to the category, confirm it does not already exist
        For Each iref As Integer In DevRefsList
            ' Stops a ref from being added twice to the same category.
            If iref = CurrentDevRef Then
                MsgBox("The Current Device is already a member of the selected Category", , "briroRo")
                Exit Sub
            End If
        Next

        DevRefsList = ControllerV4.AddRefToCategory(CatId, CurrentDevRef)

        UpdateAllCategoryInfo()

        'update the Category in the dataview
        UpdateDeviceCatInDataView(CurrentDevRef)

    End Sub

    Private Sub btnCatDeleteCategory_Click(sender As Object, e As EventArgs) Handles btnCatDeleteCategory.Click

        Dim ii As Integer = lstCatAllCats.SelectedIndex
        If ii < 0 Then
            MsgBox("Please select a Category to Delete", , "briroRo")
            Exit Sub
        End If

        ' This relies on lstCatDevicesInCategory showing the selected category's members, which
        ' PopulateDevicesInCategory fills on each click or change of selection.
        If lstCatDevicesInCategory.Items.Count > 0 Then
            MsgBox("Selected Category has Devices assigned to it, you cannot Delete it", , "briroRo")
            Exit Sub
        End If

        'OK, go ahead and delete the Category using the name from the box
        Dim CatName As String = lstCatAllCats.SelectedItem.ToString().Trim

        Dim CatId As String = GetIDFromCategoryName(CatName)

        ControllerV4.DeleteCategoryById(CatId)

        UpdateAllCategoryInfo()

    End Sub

    Private Sub btnCatAddCategory_Click(sender As Object, e As EventArgs) Handles btnCatAddCategory.Click

        Dim AllCatDict As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim CatName As String = txtCatCategoryToAdd.Text

        If CatName.Length < 1 Then
            MsgBox("You must specify the Name of the new Category", , "briroRo")
            Exit Sub
        End If

        'before adding the specified category name, test to see if it already exists
        AllCatDict = ControllerV4.GetAllCategories()

        For Each pairCats As String In AllCatDict.Values
            ' The duplicate test ignores case and outer blanks. The lookup in
            ' GetIDFromCategoryName trims but does not ignore case.
            If pairCats.ToUpper.Trim = CatName.Trim.ToUpper Then
                MsgBox("Specified Category already exists, cannot add it", , "briroRo")
                Exit Sub
            End If
        Next

        'OK, go ahead and add the specified Category Name
        ControllerV4.CreateCategory(CatName, "emoticon.svg")

        UpdateAllCategoryInfo()

    End Sub

    Private Sub lstCatDevicesInCategory_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles _
                lstCatDevicesInCategory.MouseDoubleClick

        Dim ii As Integer = lstCatDevicesInCategory.SelectedIndex
        If ii < 0 Then Exit Sub

        Dim rr As String = lstCatDevicesInCategory.Items(ii).ToString
        ' Parses the ref prefix (at least four digits, up to the first space) written by
        ' PopulateDevicesInCategory. If that Format changes, this parse and the one in
        ' btnCatRemoveDeviceFromCategory_Click must change with it.
        Dim xx As String = rr.Substring(0, rr.IndexOf(" "))
        ii = CInt(xx)
        CurrentDevRef = ii
        ScrollToCurrentDevice()
        DisplayDeviceInfo()

    End Sub

    Private Sub btnCatRemoveDeviceFromCategory_Click(sender As Object, e As EventArgs) Handles btnCatRemoveDeviceFromCategory.Click

        'get the DevRef from the list box
        Dim ii As Integer = lstCatDevicesInCategory.SelectedIndex
        If ii < 0 Then
            MsgBox("You must select a Device to Remove from the selected Category", , "briroRo")
            Exit Sub
        End If
        Dim rr As String = lstCatDevicesInCategory.Items(ii).ToString
        Dim xx As String = rr.Substring(0, rr.IndexOf(" "))

        ii = CInt(xx)

        Dim iSelCat As Integer = lstCatAllCats.SelectedIndex
        If iSelCat < 0 Then
            MsgBox("Please select a Category", , "briroRo")
            Exit Sub
        End If

        Dim CatName As String = lstCatAllCats.SelectedItem.ToString().Trim
        Dim CatId As String = GetIDFromCategoryName(CatName)

        ' This removes the ref chosen in the list, not CurrentDevRef, so the data view is
        ' refreshed for that ref below.
        Dim DeviceList As List(Of Integer) = ControllerV4.RemoveRefFromCategory(CatId, ii)

        UpdateAllCategoryInfo()

        'update the Category in the dataview
        UpdateDeviceCatInDataView(ii)

    End Sub

#End Region

#Region "Log & Device Events"

    Private Sub lblWarning_Click(sender As Object, e As EventArgs) Handles lblWarning.Click
        ' The message is cleared once shown, so the next warning starts fresh.
        MsgBox(WarningMessage, , "Warning")
        lblWarning.Hide()
        WarningMessage = ""

    End Sub

    Private Sub tabctrlDeviceInfo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabctrlDeviceInfo.SelectedIndexChanged

        ' The tab control can raise this while the form is still loading, before the tabs are
        ' ready.
        If ProgramStartingUp Then Exit Sub 'main form hasn't finished loading yet

        'Handles the log and device changes tab so that they no longer are displayed with a ** around them
        If tabctrlDeviceInfo.SelectedTab.Name = "tabLog" Then
            ' Plain "Log" text stops the blinking, because tmrBlinkLog only toggles text that
            ' starts with "*".
            tabLog.Text = "Log"
        End If

        If tabctrlDeviceInfo.SelectedTab.Name = "tabDeviceChanges" Then
            ' Viewing the Device Changes tab restarts the timing window for device changes.
            FirstDeviceChangeTime = Now 'reset the first device change time
            IntervalDeviceChanges = 0.0     'reset the device changes interval
        End If

    End Sub

    Private Sub tmrBlinkLog_Tick(sender As Object, e As EventArgs) Handles tmrBlinkLog.Tick

        If tabLog.Text.Substring(0, 1) = "*" Then
            'Log has just been updated
            If tabLog.Text = "** LOG **" Then
                tabLog.Text = "** log **"
            Else
                tabLog.Text = "** LOG **"
            End If
        Else
        End If

    End Sub

    Private Sub frmMain_ClientSizeChanged(sender As Object, e As EventArgs) Handles Me.ClientSizeChanged

    End Sub

    Private Sub grdDeviceFieldsHs_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdDeviceFieldsHs.CellContentClick

        Dim thisRef As Integer = CurrentDevRef

        If e.ColumnIndex <> 0 Then Exit Sub
        ' Each row index is tied to one snippet name. The grid rows must stay in this order, or
        ' clicks copy the wrong snippet.
        Select Case e.RowIndex

            Case 0 'Ref
                Dim DevName As String
                Dim FeatureName As String = (CStr(ControllerV4.GetPropertyByRef(thisRef, EProperty.Location2)) & " " & CStr(ControllerV4.GetPropertyByRef(thisRef, EProperty.Location)) & " " & CStr(ControllerV4.GetPropertyByRef(thisRef, EProperty.Name))).Trim
                If ControllerV4.IsRefDevice(thisRef) Then
                    'each Ref is a Device OR a Feature OR BOTH
                    DevName = (CStr(ControllerV4.GetPropertyByRef(thisRef, EProperty.Location2)) & " " & CStr(ControllerV4.GetPropertyByRef(thisRef, EProperty.Location)) & " " & CStr(ControllerV4.GetPropertyByRef(thisRef, EProperty.Name))).Trim
                    FeatureName = ""
                Else
                    FeatureName = (CStr(ControllerV4.GetPropertyByRef(thisRef, EProperty.Location2)) & " " & CStr(ControllerV4.GetPropertyByRef(thisRef, EProperty.Location)) & " " & CStr(ControllerV4.GetPropertyByRef(thisRef, EProperty.Name))).Trim
                    Dim AssocDevRef As Integer
                    Dim ColAssocDevs As HashSet(Of Integer) = ControllerV4.GetPropertyByRef(thisRef, EProperty.AssociatedDevices)
                    If (ColAssocDevs.Count <> 1) Then
                        Log("Feature with ref " & thisRef.ToString & " should have a single associated device, but has " & ColAssocDevs.Count.ToString, False, ELogType.Error)
                        ' Exit Select also skips the clipboard update, so a Feature without a
                        ' single parent copies nothing.
                        Exit Select
                    Else
                        AssocDevRef = ColAssocDevs(0)
                    End If
                    DevName = (CStr(ControllerV4.GetPropertyByRef(AssocDevRef, EProperty.Location2)) & " " & CStr(ControllerV4.GetPropertyByRef(AssocDevRef, EProperty.Location)) & " " & CStr(ControllerV4.GetPropertyByRef(AssocDevRef, EProperty.Name))).Trim
                End If

                ' The key is built the same way as in AddHs4DeviceOrFeatureToCollection, as
                ' "device~feature".
                If DuplicateNames.Keys.Contains(DevName & "~" & FeatureName) Then
                    Warning("Device " & thisRef.ToString & " has a duplicate Fullname")
                End If

                ClipName = "Ref"
                CodeParm1 = DevName
                CodeParm2 = FeatureName
                UpdateClipboard()

            Case 1 'Location2
                ClipName = "Location2"
                UpdateClipboard()

            Case 2 'Location
                ClipName = "Location"
                UpdateClipboard()

            Case 3 'Name
                ClipName = "Name"
                UpdateClipboard()

            Case 4 'Location2Alias
                ClipName = "Location2Alias"
                UpdateClipboard()

            Case 5 'LocationAlias
                ClipName = "LocationAlias"
                UpdateClipboard()

            Case 6 'IsLocation1First
                ClipName = "IsLocation1First"
                UpdateClipboard()

            Case 7 'Address
                ClipName = "Address"
                UpdateClipboard()

            Case 8 'Code
                ClipName = "Code"
                UpdateClipboard()

            Case 9 'Interface
                ClipName = "Interface"
                UpdateClipboard()

            Case 10 'Relationship
                ClipName = "Relationship"
                UpdateClipboard()

            Case 11 'DeviceValue
                ClipName = "DeviceValue"
                UpdateClipboard()

            Case 12 'DeviceStatus
                ClipName = "DeviceStatus"
                UpdateClipboard()

            Case 13 'ValueGraphic
                ClipName = "ValueGraphic"
                UpdateClipboard()

            Case 14 'DeviceString
                ClipName = "DeviceString"
                UpdateClipboard()

            Case 15 'DeviceTime
                ClipName = "DeviceTime"
                UpdateClipboard()

            Case 16 'DeviceDateTime
                ClipName = "DeviceDateTime"
                UpdateClipboard()

            Case 17 'DeviceLastChangeRef
                ClipName = "DeviceLastChangeRef"
                UpdateClipboard()

            Case 18 'DeviceTypeAPI
                ClipName = "DeviceTypeAPI"
                UpdateClipboard()

            Case 19 'DeviceTypeType
                ClipName = "DeviceTypeType"
                UpdateClipboard()

            Case 20 'DeviceTypeSubType
                ClipName = "DeviceTypeSubType"
                UpdateClipboard()

            Case 21 'Type
                ClipName = "Type"
                UpdateClipboard()

            Case 22 'CapiValue
                ClipName = "CapiValue"
                UpdateClipboard()

            Case 23 'CapiStatus
                ClipName = "CapiStatus"
                UpdateClipboard()

            Case 24 'UserNote
                ClipName = "UserNote"
                UpdateClipboard()

            Case 25 'VoiceCommand
                ClipName = "VoiceCommand"
                UpdateClipboard()

            Case 26 'UserAccess
                ClipName = "UserAccess"
                UpdateClipboard()

            Case Else
                Log("HS Device Grid click event row invalid = " & e.RowIndex, False, ELogType.Error)

        End Select

    End Sub

#End Region

End Class
