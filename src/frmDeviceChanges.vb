' Shows the device refs that are blocked or selected, in two grids on this form, and lets the user
' remove single entries or clear a whole list. Both lists live in Globals and are shared with the
' main and grid forms. After each change, PopulateDeviceChangeSelectionGrids rebuilds both grids
' and updates the blocked-device count on the main form. Then the matching save routine on the
' owning form stores the changed list.
Imports HomeSeerAPI

Public Class frmDeviceChanges
	Private Sub btnCloseDevicesForm_Click(sender As Object, e As EventArgs) Handles btnCloseDevicesForm.Click
		Me.Close()
	End Sub

	Private Sub frmDeviceChanges_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		PopulateDeviceChangeSelectionGrids()
	End Sub
	''' <summary>
	''' Each row holds three cells: the "Remove" button text, the ref as a string, and the device's
	''' fields 1, 0 and 2 from colDevices joined with " | ".
	''' </summary>
	Friend Sub PopulateDeviceChangeSelectionGrids()
		Dim newRow(2) As String
		Dim deviceData() As String

		Globals.DeviceChangesForm.grdBlockedDevRefs.Rows.Clear()
		Dim oneRef As Integer
		For Each oneRef In Globals.BlockedRefs
			' A blocked ref is listed only if the controller still has it and colDevices knows it,
			' so stale refs stay in BlockedRefs but are hidden.
			If (Globals.ControllerV4.DoesRefExist(oneRef)) Then
				newRow = {"Remove", oneRef.ToString, Nothing}
				If Globals.colDevices.Keys.Contains(oneRef) Then
					deviceData = Globals.colDevices.Item(oneRef)
					newRow(2) = deviceData(1) & " | " & deviceData(0) & " | " & deviceData(2)
					Globals.DeviceChangesForm.grdBlockedDevRefs.Rows.Add(newRow)
				End If
			End If
		Next

		Globals.DeviceChangesForm.grdSelectedDevRefs.Rows.Clear()
		For Each selectedRef As Integer In Globals.SelectedRefs
			newRow = {"Remove", selectedRef.ToString, Nothing}
			' Selected refs skip the controller check and need only a colDevices entry.
			If Globals.colDevices.Keys.Contains(selectedRef) Then
				deviceData = Globals.colDevices.Item(selectedRef)
				newRow(2) = deviceData(1) & " | " & deviceData(0) & " | " & deviceData(2)
				Globals.DeviceChangesForm.grdSelectedDevRefs.Rows.Add(newRow)
			End If
		Next

		' This counts every blocked ref, hidden ones included. Zero gives black "0 Blocked
		' Devices", one gives red singular "1 Blocked Device", and more give red plural text.
		Select Case Globals.BlockedRefs.Count
			Case 0
				Globals.MainFormInstance.lblNumberOfBlockedRefs.Text = Globals.BlockedRefs.Count.ToString & " Blocked Devices"
				Globals.MainFormInstance.lblNumberOfBlockedRefs.ForeColor = Color.Black
			Case 1
				Globals.MainFormInstance.lblNumberOfBlockedRefs.Text = Globals.BlockedRefs.Count.ToString & " Blocked Device"
				Globals.MainFormInstance.lblNumberOfBlockedRefs.ForeColor = Color.Red
			Case Else
				Globals.MainFormInstance.lblNumberOfBlockedRefs.Text = Globals.BlockedRefs.Count.ToString & " Blocked Devices"
				Globals.MainFormInstance.lblNumberOfBlockedRefs.ForeColor = Color.Red
		End Select
	End Sub


	Private Sub grdBlockedDevRefs_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdBlockedDevRefs.CellContentClick
		Dim r As Integer = e.RowIndex
		Dim c As Integer = e.ColumnIndex
		Dim devRef As Integer

		' A row of -1 is the header, and column 0 holds the Remove button.
		If r > -1 And c = 0 Then
			devRef = grdBlockedDevRefs.Rows(r).Cells(1).Value
			Globals.BlockedRefs.Remove(devRef)
			PopulateDeviceChangeSelectionGrids()
			Globals.MainFormInstance.SaveBlockedRefs()

		End If
	End Sub

	Private Sub btnClearBlockedDevices_Click(sender As Object, e As EventArgs) Handles btnClearBlockedDevices.Click

		' The button's text decides which list is cleared. Only "Clear Blocked Devices" contains
		' BLOCK, so any other text clears the selected list.
		If btnClearBlockedDevices.Text.ToUpper.Contains("BLOCK") Then
			Globals.BlockedRefs.Clear()
			Globals.MainFormInstance.SaveBlockedRefs()
		Else
			Globals.SelectedRefs.Clear()
			Globals.GridFormInstance.SaveSelectedRefs()
		End If

		PopulateDeviceChangeSelectionGrids()

	End Sub

	Private Sub tabctrlSelectDeviceChangeOptions_Selected(sender As Object, e As TabControlEventArgs) Handles tabctrlSelectDeviceChangeOptions.Selected
		' Tab 0 shows the selected devices, so this text is what steers the clear button.
		If tabctrlSelectDeviceChangeOptions.SelectedIndex = 0 Then
			btnClearBlockedDevices.Text = "Clear Selected Devices"
		Else
			btnClearBlockedDevices.Text = "Clear Blocked Devices"
		End If
	End Sub

	Private Sub grdSelectedDevRefs_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdSelectedDevRefs.CellContentClick
		Dim r As Integer = e.RowIndex
		Dim c As Integer = e.ColumnIndex
		Dim devRef As Integer

		If r > -1 And c = 0 Then
			devRef = grdSelectedDevRefs.Rows(r).Cells(1).Value
			Globals.SelectedRefs.Remove(devRef)
			PopulateDeviceChangeSelectionGrids()
			Globals.GridFormInstance.SaveSelectedRefs()
		End If

	End Sub
End Class
