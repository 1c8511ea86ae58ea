' Supplies the main form's device-browser logic, JSON queries to the controller, diagnostics,
' logging and shutdown. At load time the controller's category lists are merged into a DataTable
' of devices, the filter combo boxes are filled from the same records, and FilterDeviceGrid turns
' the search box and combo choices into a DataView RowFilter. After each filter, DataViewToGrid
' rebinds the grid and rebuilds FilteredDeviceRefs, which ScrollToCurrentDevice relies on to find
' or clear the current selection. On close, window bounds and grid column widths go into
' My.Settings before the HS3 and HS4 client connections are released.
Imports HomeSeer.PluginSdk
Imports HomeSeer.PluginSdk.Devices
Imports HomeSeer.PluginSdk.Events
Imports HomeSeer.PluginSdk.Logging
Imports HomeSeerAPI
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the count out of the flattened getdeviceinfo reply, e.g.
    ''' `[],href:getdeviceinfo,filter:all,count:84` splits on commas into four parts, the fourth is
    ''' `count:84`, and Substring(6) gives "84". A failed call returns "" from JsonCall, which lacks
    ''' "COUNT:" and yields 0.
    ''' </summary>
    Private Function GetDeviceCount() As Integer
        'sample resonses = {"devices":[],"href":"getdeviceinfo","filter":"all","count":84}
        Dim sResponse = JsonCall(JsonUrl & "getdeviceinfo")
        If IsNothing(sResponse) Or Not sResponse.ToUpper.Contains("COUNT:") Then
            Return 0
        End If

        Dim sValue As String
        Dim sList$()
        sList = sResponse.Split(Convert.ToChar(","))
        sValue = sList(3).Substring(6)
        Return CInt(sValue)

    End Function

    ''' <summary>
    ''' Replaces the stored collection on every save, so refs removed from BlockedRefs don't linger.
    ''' Each ref is zero-padded to four digits, e.g. 42 is stored as "0042".
    ''' </summary>
    Friend Sub SaveBlockedRefs()
        My.Settings.BlockedRefs = New System.Collections.Specialized.StringCollection
        For Each row In BlockedRefs
            My.Settings.BlockedRefs.Add(Format(row, "0000"))
        Next
        My.Settings.Save()
    End Sub

#Region "Json Processing"

    ''' <summary>
    ''' Returns the reply as flattened by ExtractFromJson, or "" on any failure. A thrown request
    ''' also turns JsonEnabled off, so callers that check that flag stop polling.
    ''' </summary>
    Friend Function JsonCall(Request As String) As String
        Dim req As System.Net.HttpWebRequest
        Dim resp As System.Net.HttpWebResponse
        Dim sr As System.IO.StreamReader
        Dim sResponse As String
        Dim sReturn As String

        req = System.Net.HttpWebRequest.CreateHttp(Request)
        Try
            ' GetResponse raises a WebException for error statuses, so the Catch covers
            ' unreachable hosts and HTTP errors alike.
            resp = req.GetResponse
        Catch arg As Exception
            Log($"Json Call to HS failed, JSON processing disabled: {arg.Message}", False, ELogType.Error)
            JsonEnabled = False
            Return ""
        End Try

        ' Covers replies that arrived without throwing but are not 200; the response is closed
        ' before returning "".
        If Not resp.StatusCode = HttpStatusCode.OK Then
            Log($"RC from HS JSON request: {CInt(resp.StatusCode)}  {resp.StatusDescription}", False, ELogType.Info)
            Log("Response from  JSON Call is not OK", False, ELogType.Error)
            Log($"Json call: {Request}", False, ELogType.Error)
            resp.Close()
            Return ""
        End If

        sr = New IO.StreamReader(resp.GetResponseStream)
        sResponse = sr.ReadToEnd
        sr.Close()
        sReturn = ExtractFromJson(sResponse)
        Return sReturn
    End Function

    ''' <summary>
    ''' Drops everything up to and including the first colon, then strips double quotes, spaces and
    ''' closing braces. For `{"count": 84}` this gives "84". With no colon IndexOf is -1, so
    ''' Substring(0) keeps the whole string before the stripping.
    ''' </summary>
    Friend Function ExtractFromJson(InputJson As String) As String
        Dim ColonIndex As Integer

        Dim sResponse As String
        sResponse = InputJson
        ColonIndex = sResponse.IndexOf(Convert.ToChar(":"))
        sResponse = sResponse.Substring(ColonIndex + 1)
        sResponse = sResponse.Replace(Chr(34), "")
        sResponse = sResponse.Replace(" ", "")
        sResponse = sResponse.Replace("}", "")
        Return sResponse
    End Function

#End Region

#Region "Device Diagnostics"

    ''' <summary>
    ''' The dialog is created before the question is asked and is disposed whether or not it was
    ''' shown.
    ''' </summary>
    Friend Sub DiagnosticModeProcessing()
        Dim dxf As New frmDiagnostics
        Dim msgresult As MsgBoxResult
        msgresult = MsgBox("Do you want to run Device Diagnostics?", MsgBoxStyle.YesNo, "briroRo")
        If msgresult = MsgBoxResult.Yes Then
            dxf.ShowDialog()
        End If
        dxf.Dispose()
    End Sub

#End Region

#Region "Device Fields Grid Methods"

    ''' <summary>
    ''' Fills the field grid with one row per field label: an empty first cell, the label, and an
    ''' empty value cell for later filling. Rows are cleared first so repeated calls don't duplicate
    ''' labels.
    ''' </summary>
    Friend Sub LoadDeviceFieldsGridHs()
        Dim strField As String
        Dim strRow$()
        Dim DeviceFieldList As String() = {"Ref", "Location2", "Location", "Name",
                                           "Location2 Alias", "Location Alias",
                                           "IsLocationFirst",
                                           "Address", "Code", "Interface", "Relationship",
                                           "Value", "Status", "Graphic", "Device String",
                                           "DeviceTime", "DeviceDateTime", "DeviceLastChangeRef",
                                           "DeviceType API", "DeviceType Type",
                                           "DeviceType SubType", "Type", "CAPI Value", "CAPI Status",
                                           "User Note", "Voice Command", "User Access"}
        grdDeviceFieldsHs.Rows.Clear()
        For intRow = 0 To DeviceFieldList.Count - 1
            strField = DeviceFieldList(intRow)
            strRow = {Nothing, strField, ""}
            grdDeviceFieldsHs.Rows.Add(strRow)
            ' Each new row is the last one, so RowCount - 1 addresses it for the fixed 18-pixel
            ' height.
            grdDeviceFieldsHs.Rows(grdDeviceFieldsHs.RowCount - 1).Height = 18
        Next
    End Sub

    ''' <summary>
    ''' Same layout as LoadDeviceFieldsGridHs, but with the field labels of the newer device model,
    ''' such as the TypeInfo members and CanDim.
    ''' </summary>
    Friend Sub LoadDeviceFieldsGridHs4()
        Dim strRow$(2)
        Dim DeviceFieldList As String() = {"Ref", "Location2", "Location", "Name",
                                           "Location2 Alias", "Location Alias",
                                           "Is Location1 First", "First Location Name",
                                           "Second Location Name",
                                           "Address", "Interface", "Relationship",
                                           "Value", "DisplayedStatus", "Image",
                                           "LastChange",
                                           "TypeInfo.ApiType",
                                           "TypeInfo.SubType", "TypeInfo.SubTypeDescription",
                                           "TypeInfo.Summary",
                                           "TypeInfo.Type", "UserNote", "VoiceCommand",
                                           "UserAccess", "CanDim", "Version"}
        Me.grdDeviceFieldsHs4.Rows.Clear()
        For Each strField In DeviceFieldList
            strRow = {Nothing, strField, ""}
            Me.grdDeviceFieldsHs4.Rows.Add(strRow)
            Me.grdDeviceFieldsHs4.Rows(Me.grdDeviceFieldsHs4.RowCount - 1).Height = 18
        Next
    End Sub

#End Region

#Region "New Code Methods"

    ''' <summary>
    ''' Sets ScriptingReferenceDefined from the ScriptingReferences INI entry: true only when it
    ''' contains "PLUGINSDK" in any letter case. Values under two characters, including the empty
    ''' default, count as not defined.
    ''' </summary>
    Friend Sub CheckScriptingReferences()
        ScriptingReferenceDefined = False
        Dim OldSetting As String = ControllerV4.GetINISetting("Settings", "ScriptingReferences", "", "")
        If OldSetting.Length < 2 Then
            ScriptingReferenceDefined = False
            Return
        End If
        If OldSetting.ToUpper().Contains("PLUGINSDK") Then
            ScriptingReferenceDefined = True
        Else
            ScriptingReferenceDefined = False
        End If
        Return
    End Sub

    ''' <summary>
    ''' Rebinds the device grid to dvDevices, which FilterDeviceGrid has just filtered, and applies
    ''' headers and saved column widths. Binding an empty list first forces the grid to drop its old
    ''' columns before rebinding, and hiding the grid meanwhile avoids repainting each step.
    ''' </summary>
    Friend Sub DataViewToGrid()
        Dim DeviceRows As New List(Of String)
        GridFormInstance.grdDevices.Hide()
        GridFormInstance.grdDevices.DataSource = DeviceRows
        GridFormInstance.grdDevices.DataSource = dvDevices
        GridFormInstance.grdDevices.Update()
        ' Column positions follow LoadDevicesTable: 0 Location2, 1 Location1, 2 Name, 3 DevRef, 4
        ' Address, 5 IsFeature, 6 Categories. So the "Type" header labels the IsFeature column.
        GridFormInstance.grdDevices.Columns(4).HeaderText = "Address"
        GridFormInstance.grdDevices.Columns(5).HeaderText = "Type"
        Dim sTemp As String
        ' The two location headers take the user's own location labels from the INI settings.
        sTemp = LegacyApplication.GetINISetting("Settings", "gLocLabel2", "", "")
        GridFormInstance.grdDevices.Columns(0).HeaderText = sTemp
        sTemp = LegacyApplication.GetINISetting("Settings", "gLocLabel", "", "")
        GridFormInstance.grdDevices.Columns(1).HeaderText = sTemp

        Dim sCols$()
        ' DevicesGridColumnWidths is a comma list of integers applied by position, e.g.
        ' "120,120,200" sets columns 0 to 2. Each entry must parse as an integer and the list
        ' can't have more entries than the grid has columns.
        sCols = My.Settings.DevicesGridColumnWidths.Split(Convert.ToChar(","))
        Dim strDevRef As String
        Dim DevRecord As DataRow
        Dim intDevRef As Integer
        Dim Col As Integer
        For Col = 0 To sCols.Length - 1
            GridFormInstance.grdDevices.Columns(Col).Width = CInt(sCols(Col))
        Next
        GridFormInstance.grdDevices.Show()
        'create a List of Filtered Device Refs to use in other methods
        FilteredDeviceRefs.Clear()
        ' Rebuilds FilteredDeviceRefs from the rows now visible: each row's ref plus, for rows
        ' typed "DEVICE", every ref associated with that device, so its features count as visible
        ' too. Contains checks keep each ref once. The padded ref text "0042" parses back to 42.
        For Each rowView As DataRowView In dvDevices
            DevRecord = rowView.Row
            strDevRef = DevRecord(3).ToString()
            intDevRef = CInt(strDevRef)
            If Not FilteredDeviceRefs.Contains(intDevRef) Then FilteredDeviceRefs.Add(intDevRef)
            If DevRecord(5).ToString() = "DEVICE" Then
                Dim dev As HsDevice = ControllerV4.GetDeviceByRef(intDevRef)
                For Each CDev As Integer In dev.AssociatedDevices
                    If Not FilteredDeviceRefs.Contains(CDev) Then FilteredDeviceRefs.Add(CDev)
                Next CDev
            End If
        Next rowView
    End Sub

    ''' <summary>
    ''' Loads Code from Code.txt in the application folder, read as Unicode (UTF-16). A line
    ''' starting with "?" names the key, following non-blank lines form the record, and a blank line
    ''' stores the record under that key. A line starting with "!" ends loading. A record not
    ''' followed by a blank line before the end is never stored.
    ''' </summary>
    Private Sub LoadCodeDatabase()
        Dim objReader As System.IO.StreamReader
        Dim strLine As String
        Dim strDirectoryName As String
        Dim strFileName As String
        Dim strFullFileName As String

        Dim intCodeSize As Integer = 0
        Dim strCurrentKey As String = ""
        Dim codeRecord$(50)
        'create the code dictionary

        strDirectoryName = My.Application.Info.DirectoryPath
        strFileName = "\Code.txt"
        strFullFileName = strDirectoryName & strFileName
        'load and process Code
        objReader = My.Computer.FileSystem.OpenTextFileReader(strFullFileName, System.Text.Encoding.Unicode)
        Code.Clear()
        Do
            strLine = objReader.ReadLine()
            ' The Loop While test repeats this check, so the loop always leaves here or at the "!"
            ' line.
            If strLine Is Nothing Then Exit Do
            If strLine.Trim.Length = 0 Then
                ' For example "?ABC", "x=1", "y=2", "" stores {"x=1","y=2"} under "ABC". After
                ' storing, the size resets so the next record starts a fresh array.
                Code.Add(strCurrentKey, codeRecord)
                intCodeSize = 0
            Else
                If strLine.Substring(0, 1) = ("!") Then Exit Do
                If strLine.Substring(0, 1) = "?" Then
                    strCurrentKey = strLine.Substring(1)
                    intCodeSize = 0
                Else
                    intCodeSize += 1
                    ' ReDim Preserve allocates a new array and copies into it. Arrays already
                    ' stored in Code are therefore not changed when the next record grows from
                    ' size 1.
                    ReDim Preserve codeRecord(intCodeSize - 1)
                    codeRecord(intCodeSize - 1) = strLine
                End If
            End If
        Loop While Not strLine Is Nothing
        objReader.Close()
    End Sub

    ''' <summary>
    ''' Builds the DataTable behind dvDevices from colDevices. Each record's Value array maps by
    ''' index: 1 to Location2, 0 to Location1, 2 to Name, 3 to DevRef, 4 to Address and 9 to
    ''' IsFeature. All text fields are trimmed.
    ''' </summary>
    Private Function LoadDevicesTable() As DataTable
        Dim tDevices As DataTable = New DataTable("Devices")
        tDevices.Columns.Add("Location2", GetType(System.String))
        tDevices.Columns.Add("Location1", GetType(System.String))
        tDevices.Columns.Add("Name", GetType(System.String))
        tDevices.Columns.Add("DevRef", GetType(System.String))
        tDevices.Columns.Add("Address", GetType(System.String))
        tDevices.Columns.Add("IsFeature", GetType(System.String))
        tDevices.Columns.Add("Categories", GetType(System.String))

        ' Must run first, because GetCategoriesFromRef reads the dictionary this rebuilds.
        UpdateTableOfDeviceCategories()

        Dim intDeviceRef As Integer
        Dim strCategories As String
        Dim strWork As String
        Dim strCat$()
        For Each record In colDevices
            intDeviceRef = CInt(record.Value(3))
            strCategories = GetCategoriesFromRef(intDeviceRef)
            If strCategories.Length > 0 Then
                ' Each category is wrapped in bars, so "Lights,Outdoor" becomes
                ' "|Lights||Outdoor|". FilterDeviceGrid then matches "*|Lights|*" on the whole
                ' name without also matching "Lights2".
                strCat = strCategories.Split(Convert.ToChar(","))
                strWork = ""
                For Each strCategory In strCat
                    strWork &= "|" & strCategory & "|"
                Next
                strCategories = strWork
            Else
                strCategories = ""
            End If
            ' The ref is zero-padded to four digits, so refs below 10000 sort in numeric order as
            ' text, e.g. "0042" before "0100".
            tDevices.Rows.Add(record.Value(1).Trim, record.Value(0).Trim, record.Value(2).Trim,
                            Format(CInt(record.Value(3)), "0000").Trim,
                            record.Value(4).Trim, record.Value(9).Trim, strCategories)
        Next
        Return tDevices
    End Function

    ''' <summary>
    ''' Returns the comma-joined category names for a ref, or "" when the ref has no categories.
    ''' </summary>
    Private Function GetCategoriesFromRef(DevRef As Integer) As String
        If dicDeviceCategories.Keys.Contains(DevRef) Then
            Return dicDeviceCategories.Item(DevRef)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Rebuilds dicDeviceCategories as ref to comma-joined category names by walking every category
    ''' and its member refs. A ref in categories A then B ends as "A,B". colCategories is kept for
    ''' LoadDropDowns.
    ''' </summary>
    Private Sub UpdateTableOfDeviceCategories()
        colCategories = ControllerV4.GetAllCategories()
        dicDeviceCategories.Clear()
        Dim intRefs As List(Of Integer)
        For Each cat In colCategories 'for each category
            intRefs = ControllerV4.GetRefsByCategoryId(cat.Key) 'get list of device refs that are in this category
            If intRefs.Count > 0 Then 'if list has devices...
                For Each intRef As Integer In intRefs 'for each device in list of devices in specified category
                    If dicDeviceCategories.Keys.Contains(intRef) Then
                        dicDeviceCategories.Item(intRef) = dicDeviceCategories.Item(intRef) & "," & cat.Value
                    Else
                        dicDeviceCategories.Add(intRef, cat.Value.ToString)
                    End If
                Next intRef

            End If
        Next cat
    End Sub

    ''' <summary>
    ''' Fills the location and category filters with distinct values from colDevices and
    ''' colCategories, then puts "ALL" first and selects it. FilterDeviceGrid treats "ALL" as no
    ''' filter for that combo.
    ''' </summary>
    Private Sub LoadDropDowns()
        Dim Loc2List As New List(Of String)
        Dim Loc1List As New List(Of String)
        Dim CatsList As New List(Of String)
        GridFormInstance.cboLocation1.Items.Clear()
        GridFormInstance.cboLocation2.Items.Clear()
        GridFormInstance.cboCategories.Items.Clear()

        For Each record In colDevices
            ' Location values are compared as stored, without the trimming that LoadDevicesTable
            ' applies.
            If GridFormInstance.cboLocation2.Items.Contains(record.Value(1)) Then
                'do nada
            Else
                GridFormInstance.cboLocation2.Items.Add(record.Value(1))
            End If
            If GridFormInstance.cboLocation1.Items.Contains(record.Value(0)) Then
                'do nada
            Else
                GridFormInstance.cboLocation1.Items.Add(record.Value(0))
            End If
        Next
        For Each strCategory As String In colCategories.Values
            GridFormInstance.cboCategories.Items.Add(strCategory)
        Next strCategory
        ' Sorting once and then turning Sorted off keeps the sorted order but lets the inserts
        ' below put "ALL" at index 0 rather than sorting it among the names.
        GridFormInstance.cboLocation2.Sorted = True
        GridFormInstance.cboLocation1.Sorted = True
        GridFormInstance.cboCategories.Sorted = True
        GridFormInstance.cboLocation2.Sorted = False
        GridFormInstance.cboLocation1.Sorted = False
        GridFormInstance.cboCategories.Sorted = False
        GridFormInstance.cboLocation1.Items.Insert(0, "ALL")
        GridFormInstance.cboLocation2.Items.Insert(0, "ALL")
        GridFormInstance.cboCategories.Items.Insert(0, "ALL")
        GridFormInstance.cboLocation2.SelectedIndex = 0
        GridFormInstance.cboLocation1.SelectedIndex = 0
        GridFormInstance.cboCategories.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter from the search box and the three combos, applies it, and
    ''' rebinds the grid. Single quotes are doubled so user text can't close a filter literal. For
    ''' "lamp", Location2 "Upstairs", categories ALL and features hidden, the result is "(Name LIKE
    ''' '*lamp*' OR Location1 LIKE '*lamp*' OR Location2 LIKE '*lamp*') AND Location2 = 'UPSTAIRS'
    ''' AND IsFeature &lt;&gt; 'FEATURE'".
    ''' </summary>
    Friend Sub FilterDeviceGrid()
        Dim strSearchText As String = GridFormInstance.txtSearch.Text.Replace("'", "''")
        ' An empty search gives LIKE '**', which matches any non-null value, so only the combo and
        ' feature clauses narrow the rows.
        Dim strSearchRows As String = "(Name LIKE '*" & strSearchText & "*'"
        strSearchRows = strSearchRows & " OR Location1 LIKE '*" & strSearchText & "*'"
        ' With SearchAll set, the search also matches the padded ref text and the address.
        If My.Settings.SearchAll Then
            strSearchRows = strSearchRows & " OR DevRef LIKE '*" & strSearchText & "*'"
            strSearchRows = strSearchRows & " OR Address LIKE '*" & strSearchText & "*'"
        End If
        strSearchRows = strSearchRows & " OR Location2 LIKE '*" & strSearchText & "*')"

        Dim strLocation2Rows As String
        If GridFormInstance.cboLocation2.Text.Trim.ToUpper <> "ALL" Then
            ' The combo text is uppercased. DataTable string comparisons ignore case unless
            ' CaseSensitive is set, so "UPSTAIRS" still matches "Upstairs".
            strLocation2Rows = "Location2 = '" & GridFormInstance.cboLocation2.Text.Trim.ToUpper.Replace("'", "''") & "'"
        Else
            strLocation2Rows = ""
        End If

        Dim strLocation1Rows As String
        If GridFormInstance.cboLocation1.Text.Trim.ToUpper <> "ALL" Then
            strLocation1Rows = "Location1 = '" & GridFormInstance.cboLocation1.Text.Trim.ToUpper.Replace("'", "''") & "'"
        Else
            strLocation1Rows = ""
        End If
        Dim strCategoriesRow As String
        If GridFormInstance.cboCategories.Text.Trim.ToUpper <> "ALL" Then
            strCategoriesRow = "Categories LIKE '*|" & GridFormInstance.cboCategories.Text.Trim.Replace("'", "''") & "|*'"
        Else
            strCategoriesRow = ""
        End If

        Dim strCombinedLocationRows As String = ""
        ' A length above 2 means the clause is non-empty. Clauses are joined with AND only when
        ' both sides exist, so no AND is left dangling.
        If strLocation2Rows.Length > 2 Then strCombinedLocationRows = strLocation2Rows
        If strLocation1Rows.Length > 2 Then
            If strCombinedLocationRows.Length > 2 Then strCombinedLocationRows &= " AND "
            strCombinedLocationRows &= strLocation1Rows
        End If
        If strCategoriesRow.Length > 2 Then
            If strCombinedLocationRows.Length > 2 Then strCombinedLocationRows &= " AND "
            strCombinedLocationRows &= strCategoriesRow
        End If
        Dim strAllRows As String = strSearchRows
        If strCombinedLocationRows.Length > 2 Then strAllRows = strSearchRows & " AND " & strCombinedLocationRows

        'note that the DataGrid must be cumulative - BOTH the Location2 and Location1 are filtered, and both filters must be applied
        If GridFormInstance.chkShowFeatures.Checked Then
            'do nada
        Else
            strAllRows &= " AND IsFeature <> 'FEATURE' "
        End If
        ' Setting RowFilter applies it at once. DataViewToGrid then rebinds and refreshes
        ' FilteredDeviceRefs, and the selection is cleared so no row stays highlighted by default.
        dvDevices.RowFilter = strAllRows
        DataViewToGrid()
        GridFormInstance.grdDevices.ClearSelection()
    End Sub

    ''' <summary>
    ''' Selects and scrolls to CurrentDevRef in the device grid, one row below the top where
    ''' possible. If the ref is a feature not listed as its own row, the owning device is selected
    ''' and the feature row is found in the features grid. Refs outside FilteredDeviceRefs clear
    ''' both grids' selection state.
    ''' </summary>
    Friend Sub ScrollToCurrentDevice()
        If FilteredDeviceRefs.Contains(CurrentDevRef) Then
            Dim DeviceFound As Boolean = False
            For Each row As DataGridViewRow In GridFormInstance.grdDevices.Rows
                ' Column 3 holds the padded ref text, so CInt turns "0042" into 42 for the
                ' comparison.
                If CInt(row.Cells(3).Value) = CurrentDevRef Then
                    GridFormInstance.grdDevices.ClearSelection()
                    row.Selected = True
                    DeviceFound = True
                    If Not ControllerV4.IsRefDevice(CurrentDevRef) Then PopulateFeaturesGrid(CurrentDevRef)
                    ' Scrolling to index - 1 leaves the row above visible for context. Row 0 can't
                    ' go higher.
                    If row.Index > 0 Then
                        GridFormInstance.grdDevices.FirstDisplayedScrollingRowIndex = row.Index - 1
                    Else
                        GridFormInstance.grdDevices.FirstDisplayedScrollingRowIndex = row.Index
                    End If
                    PopulateFeaturesGrid(CurrentDevRef)
                    Exit For
                End If
            Next
            ' A device ref not found among the rows is filtered out, so nothing is selected and
            ' the features grid is emptied.
            If Not DeviceFound Then
                If ControllerV4.IsRefDevice(CurrentDevRef) Then
                    GridFormInstance.grdDevices.ClearSelection()
                    GridFormInstance.grdFeatures.Rows.Clear()
                    Return
                Else
                    Dim fv As HsFeature = ControllerV4.GetFeatureByRef(CurrentDevRef)
                    ' Only a feature with exactly one associated ref, which must itself be a
                    ' device, is resolved to a parent row. Features with no or several
                    ' associations leave the grids unchanged.
                    If fv.AssociatedDevices.Count = 1 Then
                        Dim intDevRef As Integer = fv.AssociatedDevices.ElementAtOrDefault(0)
                        If ControllerV4.IsRefDevice(intDevRef) Then
                            GridFormInstance.grdDevices.ClearSelection()
                            GridFormInstance.grdFeatures.ClearSelection()
                            For Each row As DataGridViewRow In GridFormInstance.grdDevices.Rows
                                If CInt(row.Cells(3).Value) = intDevRef Then
                                    row.Selected = True
                                    If row.Index > 0 Then
                                        GridFormInstance.grdDevices.FirstDisplayedScrollingRowIndex = row.Index - 1
                                    Else
                                        GridFormInstance.grdDevices.FirstDisplayedScrollingRowIndex = row.Index
                                    End If
                                    PopulateFeaturesGrid(intDevRef)

                                    'Now scroll the grdFeatures to the current featureref
                                    For Each frow As DataGridViewRow In GridFormInstance.grdFeatures.Rows
                                        ' In the features grid the ref sits in column 1, not
                                        ' column 3 as in the device grid.
                                        If CInt(frow.Cells(1).Value) = CurrentDevRef Then
                                            frow.Selected = True
                                            If frow.Index > 0 Then
                                                GridFormInstance.grdFeatures.FirstDisplayedScrollingRowIndex = frow.Index - 1
                                            Else
                                                GridFormInstance.grdFeatures.FirstDisplayedScrollingRowIndex = frow.Index
                                            End If
                                            Exit For
                                        End If
                                    Next frow
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Else            'currentdevref is not in FilteredDeviceRefs
            GridFormInstance.grdDevices.ClearSelection()
            GridFormInstance.grdFeatures.Rows.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Returns a two-element array: element 0 is the product's CurrentVersion text, or "0" if it
    ''' can't be read, and element 1 is its URL text, or Nothing. A failed download logs and returns
    ''' {"0", Nothing}.
    ''' </summary>
    Private Function GetCurrentVersion(theProduct As String) As String()
        Dim xmlPath As String = "http://versions.example/products/ProductVersions.xml"
        Dim xmlDoc As New Xml.XmlDocument
        Dim xList As Xml.XmlNodeList
        Dim xNode As Xml.XmlNode
        Dim xVersion As String
        Dim xURL As String
        Dim Versions(1) As String
        Versions(0) = "0"
        'get currentversion from Web
        Try
            xmlDoc.Load(xmlPath)
        Catch ex As Exception
            Log($"GetCurrentVersion Failed to retrieve {xmlPath}", False, ELogType.Info)
            Return Versions
        End Try
        ' The product name is put directly into the XPath, so it must be a valid XML element name
        ' under /Products. Only the first matching node is read.
        xList = xmlDoc.DocumentElement.SelectNodes("/Products/" & theProduct & "/CurrentVersion")
        If xList.Count > 0 Then
            xNode = xList.Item(0)
            xVersion = xNode.FirstChild.InnerText
            Versions(0) = xVersion
        End If
        xList = xmlDoc.DocumentElement.SelectNodes("/Products/" & theProduct & "/URL")
        If xList.Count > 0 Then
            xNode = xList.Item(0)
            xURL = xNode.FirstChild.InnerText
            Versions(1) = xURL
        End If
        Return Versions
    End Function
#End Region

#Region "HTML Methods"

    ''' <summary>
    ''' Writes a device string into the MainDiv element of the embedded browser. If the document or
    ''' the element is missing, it logs and returns.
    ''' </summary>
    Friend Sub UpdateStringDisplay(DevString As String)
        Dim objHead As HtmlElement
        Dim objDocument As HtmlDocument = webDevString.Document
        objHead = objDocument?.GetElementById("MainDiv")
        If objHead Is Nothing Then
            Log("UpdateStringDisplay failed to locate MainDiv", False, ELogType.Info)
            Return
        End If
        Dim strHTML As String = DevString
        ' Image paths are rewritten to absolute addresses on BaseUrl so the embedded browser can
        ' load them. For example src="/images/on.png" becomes src="BaseUrl/images/on.png", with
        ' either quote style.
        strHTML = strHTML.Replace("src=" & Chr(34) & "/", "src=" & Chr(34) & BaseUrl & "/")
        strHTML = strHTML.Replace("src=" & Chr(39) & "/", "src=" & Chr(39) & BaseUrl & "/")

        strHTML = strHTML.Replace("src=" & Chr(34) & "image", "src=" & Chr(34) & BaseUrl & "/image")
        strHTML = strHTML.Replace("src=" & Chr(39) & "image", "src=" & Chr(39) & BaseUrl & "/image")

        ' A string that is itself a path starting "/images" (at least 7 characters) also gets an
        ' img tag for it, so the text and the picture both show.
        If strHTML.Length > 6 Then
            If strHTML.Substring(0, 7).ToUpper = "/IMAGES" Then
                strHTML &= "<img src=" & Chr(34) & BaseUrl & strHTML & Chr(34) & ">"
            End If
        End If
        ' Bare linefeeds become <br /> so multi-line strings keep their breaks in HTML.
        strHTML = strHTML.Replace(vbLf, "<br />")
        Log("UpdateStringDisplay built the following HTML:" & strHTML, True, ELogType.Info)
        objHead.InnerHtml = strHTML
        Exit Sub
    End Sub

#End Region

#Region "Log Functions"

    ''' <summary>
    ''' Every message goes to the debug file, prefixed with the wall-clock time and the milliseconds
    ''' since startup. Messages not marked Debug also go to the on-screen log list and flag the log
    ''' tab.
    ''' </summary>
    Friend Sub Log(Message As String, Optional Debug As Boolean = False, Optional HsLogType As ELogType = ELogType.Info)

        Dim sTimeStamped As String = StartupStopWatch.ElapsedMilliseconds.ToString() & " " & Message

        ' Write errors are swallowed, e.g. after CloseHsConnections has closed DebugWriter, so
        ' logging never interrupts shutdown.
        Try
            DebugWriter.WriteLine(Date.Now.ToString & " | " & sTimeStamped)
            DebugWriter.Flush()

        Catch ex As Exception
        End Try

        If Not Debug Then
            lstLog.Items.Add(Message)
            ' Selecting the last item scrolls the list to it, and ClearSelected removes the
            ' highlight afterwards.
            lstLog.SelectedIndex = lstLog.Items.Count - 1
            lstLog.ClearSelected()
            tabLog.Text = "** LOG **"
        End If
        Exit Sub

    End Sub

#End Region

    ''' <summary>
    ''' During startup the process ends at once and nothing is saved. Otherwise the JSON timer stops
    ''' first so no poll runs during teardown. Then window bounds, splitter position and column
    ''' widths are saved, and on a normal close the controller connections are released.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'handle the shutdown events
        'stop the jsontimer
        If ProgramStartingUp Then End
        ShuttingDown = True
        tmrJson.Stop()

        ' Windows are restored to Normal before their bounds are read, so minimized or maximized
        ' sizes aren't saved. DoEvents and the short sleep let the state change take effect.
        MainFormInstance.WindowState = FormWindowState.Normal
        GridFormInstance.WindowState = FormWindowState.Normal
        System.Windows.Forms.Application.DoEvents()
        Thread.Sleep(250)

        'save the mainform location window settings at close
        My.Settings.mfHeight = Me.Height
        My.Settings.mfWidth = Me.Width
        My.Settings.mfTop = Me.Top
        My.Settings.mfLeft = Me.Left
        My.Settings.gfHeight = GridFormInstance.Height
        My.Settings.gfWidth = GridFormInstance.Width
        My.Settings.gfLeft = GridFormInstance.Left
        My.Settings.gfTop = GridFormInstance.Top
        My.Settings.gfSplit = GridFormInstance.scDevices.SplitterDistance
        SaveSelectionGridColumnWidths()

        ' Widths are joined with commas and the trailing comma is cut, e.g. "120,80," becomes
        ' "120,80", the format DataViewToGrid's counterpart splits on load.
        Dim sColumns As String = ""
        For Col = 0 To GridFormInstance.grdFeatures.Columns.Count - 1
            sColumns &= GridFormInstance.grdFeatures.Columns(Col).Width.ToString & ","
        Next

        sColumns = sColumns.Substring(0, sColumns.Length - 1)
        My.Settings.FeaturesGridColumnWidths = sColumns

        sColumns = ""
        For Col = 0 To MainFormInstance.grdSummary.Columns.Count - 1
            sColumns &= MainFormInstance.grdSummary.Columns(Col).Width.ToString & ","
        Next

        sColumns = sColumns.Substring(0, sColumns.Length - 1)
        My.Settings.SummaryGridColumnWidths = sColumns

        sColumns = ""
        For Col = 0 To MainFormInstance.grdDeviceFieldsHs.Columns.Count - 1
            sColumns &= MainFormInstance.grdDeviceFieldsHs.Columns(Col).Width.ToString & ","
        Next

        sColumns = sColumns.Substring(0, sColumns.Length - 1)
        My.Settings.hsDeviceFieldsColumnWidths = sColumns

        sColumns = ""
        For Col = 0 To MainFormInstance.grdDeviceFieldsHs4.Columns.Count - 1
            sColumns &= MainFormInstance.grdDeviceFieldsHs4.Columns(Col).Width.ToString & ","
        Next

        sColumns = sColumns.Substring(0, sColumns.Length - 1)
        My.Settings.hs4DeviceFieldsColumnWidths = sColumns

        'save the starting configuraton
        My.Settings.Save()

        ' On an application exit call or a Windows shutdown, the settings are already saved and
        ' End stops the process without the connection cleanup below.
        If (e.CloseReason = CloseReason.ApplicationExitCall) Then
            End
        End If

        If (e.CloseReason = CloseReason.WindowsShutDown) Then
            End
        End If
        e.Cancel = False
        Log("briroRo Shutting Down", False, ELogType.Info)
        ShuttingDown = True
        CloseHsConnections()
        Thread.Sleep(250)
    End Sub

    ''' <summary>
    ''' Runs only while HsConnected is set. The outer Finally makes sure the HS3 disconnect is
    ''' attempted after the HS4 block, and each block logs its own exception instead of raising it.
    ''' </summary>
    Friend Sub CloseHsConnections()
        If HsConnected Then
            Try
                Try
                    Log("Disconnecting from HS4 Client", False, ELogType.Info)
                    HS4Client.Disconnect()
                    ' The Nothing check after Disconnect skips disposal if the Disconnected
                    ' handler has already cleared the field.
                    If HS4Client IsNot Nothing Then
                        HS4Client.Dispose()
                        HS4Client = Nothing
                    End If
                Catch ex As Exception
                    Log("Exception disconnecting from HS4 Client: " & ex.Message, False, ELogType.Info)
                End Try
            Finally
                Try
                    Log("Disconnecting from HS3 Client", False, ELogType.Info)
                    HS3Client.Disconnect()
                    If HS3Client IsNot Nothing Then
                        HS3Client.Dispose()
                        HS3Client = Nothing
                    End If
                    ' The debug writer is closed here, so later Log calls only reach the on-screen
                    ' list.
                    DebugWriter.Close()
                Catch ex As Exception
                    Log("Exception disconnecting from HS3 Client: " & ex.Message, False, ELogType.Info)
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Disposes and clears the client when the connection drops, so later Nothing checks see it as
    ''' gone.
    ''' </summary>
    Private Sub Hs3client_Disconnected(sender As Object, e As EventArgs) Handles HS3Client.Disconnected
        If HS3Client IsNot Nothing Then
            HS3Client.Dispose()
            HS3Client = Nothing
        End If
        Log("HS3 Client Disconnected Event", False, ELogType.Info)
    End Sub

    ''' <summary>
    ''' Same cleanup as the HS3 handler, but without a log entry.
    ''' </summary>
    Private Sub Hs4client_Disconnected(sender As Object, e As EventArgs) Handles HS4Client.Disconnected
        If HS4Client IsNot Nothing Then
            HS4Client.Dispose()
            HS4Client = Nothing
        End If
    End Sub

End Class
