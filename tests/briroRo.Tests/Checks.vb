Imports System.Drawing
Imports System.Reflection
Imports briroRo

''' <summary>What the tests read and do in the program, run on its UI thread (see ProgramRun).</summary>
Public Module Checks
    ''' <summary>
    ''' Every check goes through the main form the program registers in Globals; it is Nothing until
    ''' that form exists.
    ''' </summary>
    Private ReadOnly Property Main As frmMain
        Get
            Return Globals.MainFormInstance
        End Get
    End Property

    ''' <summary>A control of the main or the grid window, by name.</summary>
    Private Function Find(name As String) As Control
        ' Searches the main, grid and device changes windows in that order, skipping those not yet
        ' created, and returns the first match; First throws when no window has the name.
        Return New Form() {Main, Globals.GridFormInstance, Globals.DeviceChangesForm}.Where(Function(f) f IsNot Nothing).SelectMany(Function(f) f.Controls.Find(name, True)).First()
    End Function

    Private Sub Raise(target As Object, method As String, e As EventArgs)
        ' Calls the control's protected On handler by reflection, so the same events fire as for
        ' real input; the overload must take exactly the runtime type of e, or GetMethod gives
        ' Nothing and Invoke fails.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Public Function StartupShown() As Boolean
        ' The startup timer still running means the startup screen is not finished yet.
        Return Main.Visible AndAlso Not Main.tmrStartup.Enabled
    End Function

    Public Function Started() As Boolean
        Return Not Globals.ProgramStartingUp
    End Function

    Public Function SelectedTab() As String
        Return Main.tabctrlDeviceInfo.SelectedTab.Name
    End Function

    Public Sub ShowTab(name As String)
        ' The cast throws when the name belongs to a control that is not a TabPage.
        Main.tabctrlDeviceInfo.SelectedTab = CType(Find(name), TabPage)
    End Sub

    ''' <summary>The screen point at the middle of a control, as "x y".</summary>
    Public Function ScreenCenter(name As String) As String
        Dim control As Control = Find(name)
        ' Integer halves of the size, turned into screen coordinates so the mouse can be moved
        ' there from outside the program.
        Dim center As Point = control.PointToScreen(New Point(control.Width \ 2, control.Height \ 2))
        Return center.X & " " & center.Y
    End Function

    Public Function Visible(name As String) As Boolean
        Return Find(name).Visible
    End Function

    Public Function Text(name As String) As String
        Return Find(name).Text
    End Function

    Public Function TextIs(name As String, expected As String) As Boolean
        Return Find(name).Text = expected
    End Function

    Public Function Rows(grid As String) As Integer
        Return CType(Find(grid), DataGridView).Rows.Count
    End Function

    ''' <summary>A grid's row as text: its cells' values joined by "|".</summary>
    Public Function Row(grid As String, index As Integer) As String
        ' Each cell goes through Convert.ToString, so a Nothing value becomes empty text, as in
        ' the "|Value|0" row the tests wait for.
        Return String.Join("|", CType(Find(grid), DataGridView).Rows(index).Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))
    End Function

    Public Function RowIs(grid As String, index As Integer, expected As String) As Boolean
        ' The index is checked first so that a wait can poll before the grid has that many rows
        ' without throwing.
        Return index < Rows(grid) AndAlso Row(grid, index) = expected
    End Function

    ''' <summary>Selects the first item of a list box that starts with text.</summary>
    Public Sub SelectListItem(list As String, text As String)
        Dim box As ListBox = CType(Find(list), ListBox)
        ' FindIndex gives -1 when no item matches, which leaves the list with no selection.
        box.SelectedIndex = box.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith(text))
    End Sub

    Public Sub DoubleClick(name As String)
        Raise(Find(name), "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
    End Sub

    ''' <summary>A list box's items joined by "|".</summary>
    Public Function Items(list As String) As String
        Return String.Join("|", CType(Find(list), ListBox).Items.Cast(Of Object))
    End Function

    ''' <summary>Clicks a cell as a user does (both cell click events).</summary>
    Public Sub ClickCell(grid As String, rowIndex As Integer, column As Integer)
        Dim view As DataGridView = CType(Find(grid), DataGridView)
        ' Clearing first leaves only the clicked row selected, as a real click does, before both
        ' events fire in click order.
        view.ClearSelection()
        view.Rows(rowIndex).Selected = True
        Raise(view, "OnCellClick", New DataGridViewCellEventArgs(column, rowIndex))
        Raise(view, "OnCellContentClick", New DataGridViewCellEventArgs(column, rowIndex))
    End Sub

    ''' <summary>Clicks a grid cell that opens the value dialog, then picks a value there and presses its OK button.</summary>
    Public Sub ClickCellAndChooseValue(grid As String, rowIndex As Integer, column As Integer, valueIndex As Integer)
        ' Both steps are queued so this call returns at once; the second runs from the message
        ' loop the dialog keeps while it is open, and Single throws unless exactly one value
        ' dialog is open.
        Main.BeginInvoke(Sub() ClickCell(grid, rowIndex, column))
        Main.BeginInvoke(Sub()
                             Dim dialog As frmSelectValue = Application.OpenForms.OfType(Of frmSelectValue)().Single()
                             dialog.cboValues.SelectedIndex = valueIndex
                             Raise(dialog.btnOkay, "OnClick", EventArgs.Empty)
                         End Sub)
    End Sub

    Public Function MainEnabled() As Boolean
        Return Main.Enabled
    End Function

    ''' <summary>Clicks the device grid's row of a ref.</summary>
    Public Sub ClickDevice(ref As Integer)
        Dim view As DataGridView = Globals.GridFormInstance.grdDevices
        ' Column 3 holds the ref, so a padded "0050" parses to 50; column 2 is clicked, and First
        ' throws when no row has the ref.
        ClickCell(view.Name, view.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(3).Value) = ref).Index, 2)
    End Sub

    Public Sub ClickHeader(grid As String, column As Integer)
        ' Row index -1 marks the header, as the grid uses for header clicks.
        Raise(Find(grid), "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(column, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
    End Sub

    Public Sub SetChecked(name As String, value As Boolean)
        CType(Find(name), CheckBox).Checked = value
    End Sub

    Public Sub SelectItem(combo As String, item As String)
        Dim box As ComboBox = CType(Find(combo), ComboBox)
        ' FindStringExact gives -1 when no item matches, which clears the selection.
        box.SelectedIndex = box.FindStringExact(item)
    End Sub

    Public Sub SetCsvFolder(folder As String)
        Main.dlgCsvFolder.SelectedPath = folder
    End Sub

    ''' <summary>The image in a grid cell: its width, 0 for none.</summary>
    Public Function CellImageWidth(grid As String, rowIndex As Integer, column As Integer) As Integer
        Dim image As Image = TryCast(CType(Find(grid), DataGridView).Rows(rowIndex).Cells(column).Value, Image)
        ' Any cell value that is not an Image counts as no image.
        Return If(image Is Nothing, 0, image.Width)
    End Function

    ''' <summary>The rows of a grid whose cell in the given column is drawn in red, joined by "|".</summary>
    Public Function RedRows(grid As String, column As Integer) As String
        ' Only the cell's own style is compared, so red that comes from a row or column style is
        ' not seen.
        Return String.Join("|", CType(Find(grid), DataGridView).Rows.Cast(Of DataGridViewRow).
            Where(Function(r) r.Cells(column).Style.ForeColor = Color.Red).Select(Function(r) Convert.ToString(r.Cells(column).Value)))
    End Function

    ''' <summary>Clicks a context menu item of the grid or the main window.</summary>
    Public Sub ClickMenu(name As String)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        ' A property of that name on frmGrid means the item is the grid window's; every other name
        ' is looked up on the main window.
        Dim owner As Form = If(GetType(frmGrid).GetProperty(name, flags) IsNot Nothing, CType(Globals.GridFormInstance, Form), Main)
        CType(owner.GetType().GetProperty(name, flags).GetValue(owner), ToolStripMenuItem).PerformClick()
    End Sub

    ''' <summary>The device change log: each row as ref:last value>new value, joined by " ".</summary>
    Public Function Changes() As String
        ' Cells 1, 3 and 4 hold ref, last value and new value, so a first change with no last
        ' value reads 12:>0.
        Return String.Join(" ", Main.grdDeviceChanges.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value & ":" & Convert.ToString(r.Cells(3).Value) & ">" & r.Cells(4).Value))
    End Function

    Public Function ChangesAre(expected As String) As Boolean
        Return Changes() = expected
    End Function

    Public Function SelectedAndBlockedRefs() As String
        ' "/21" means no ref is selected and ref 21 is blocked.
        Return String.Join(",", Globals.SelectedRefs) & "/" & String.Join(",", Globals.BlockedRefs)
    End Function

    Public Sub Click(name As String)
        Raise(Find(name), "OnClick", EventArgs.Empty)
    End Sub

    Public Sub SelectIndex(combo As String, index As Integer)
        CType(Find(combo), ComboBox).SelectedIndex = index
    End Sub

    Public Sub SetText(name As String, value As String)
        Find(name).Text = value
    End Sub

    Public Sub SetSetting(name As String, value As String)
        ' The text is converted to the setting's own type, so "True" becomes a Boolean for a
        ' Boolean setting.
        Global.briroRo.My.Settings(name) = Convert.ChangeType(value, Global.briroRo.My.Settings.Properties(name).PropertyType)
    End Sub

    Public Function Setting(name As String) As String
        Return Convert.ToString(Global.briroRo.My.Settings(name))
    End Function

    Public Function ClipboardText() As String
        Return Clipboard.GetText()
    End Function

    Public Function Warnings() As String
        Return Globals.WarningMessage
    End Function

    Public Function LogItems() As String
        Return String.Join("|", Main.lstLog.Items.Cast(Of Object))
    End Function

    Public Function TabOrder() As String
        Return String.Join(",", Main.tabctrlDeviceInfo.TabPages.Cast(Of TabPage).Select(Function(p) p.Name))
    End Function

    Public Function Bounds(form As String) As String
        Dim window As Form = If(form = "grid", CType(Globals.GridFormInstance, Form), Main)
        Return window.Bounds.ToString()
    End Function

    Public Sub SetBounds(form As String, left As Integer, top As Integer, width As Integer, height As Integer)
        Dim window As Form = If(form = "grid", CType(Globals.GridFormInstance, Form), Main)
        window.Bounds = New Rectangle(left, top, width, height)
    End Sub

    Public Function GridInTaskbar() As Boolean
        Return Globals.GridFormInstance.ShowInTaskbar
    End Function

    Public Function JsonLogging() As Boolean
        ' Logging counts only when JSON is on and its polling timer runs.
        Return Globals.JsonEnabled AndAlso Main.tmrJson.Enabled
    End Function

    Public Sub CloseProgram()
        ' During startup the main form is disposed instead of closed.
        If Globals.ProgramStartingUp Then Main.Dispose() Else Main.Close()
    End Sub
End Module
