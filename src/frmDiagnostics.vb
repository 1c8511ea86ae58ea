' Runs a one-shot consistency check between the HS4 device API and the legacy HS3 API, showing
' progress in a list box and writing any problem rows to a grid and a CSV file on the desktop. The
' Load handler must run first: it opens the CSV writer that InsertLine uses and shows the Start
' button only when Globals.HsConnected is set. The Start handler runs four checks in order on the
' UI thread. These are ref totals, a device-to-child pass, a feature-to-parent pass and a per-ref
' pass. Every finding is built in a seven-slot string array and handed to InsertLine.
Imports System.IO
Imports System.Windows.Forms
Imports System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode
Imports Microsoft.VisualBasic.FileIO

Public Class frmDiagnostics
    ''' <summary>
    ''' Created and given its header in the Load handler, then written by InsertLine for every
    ''' finding row. It must exist before Start is clicked.
    ''' </summary>
    Friend GridWriter As StreamWriter

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        Dim thisDevice As Scheduler.Classes.DeviceClass  'HS3 Device
        ' Slots map to the seven CSV columns: 0 device ref, 1 name path, 2 HS3 relationship, 3 HS4
        ' relationship, 5 child ref, 6 accumulated comments. The array is re-dimensioned to seven
        ' slots before any write.
        Dim RelationshipCheck(5) As String
        ' Hiding the button stops a second run from starting while this handler is still looping.
        btnStart.Hide()

        DiagLog("Starting ...")
        DiagLog("Results written to CSV file on desktop")


        grdDiagnostics.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        Dim AllRefs As Generic.List(Of Integer) = Globals.ControllerV4.GetAllRefs
        DiagLog("HS4 Refs Retrieved: " & AllRefs.Count.ToString)
        Dim AllDeviceRefs As Generic.List(Of Integer) = Globals.ControllerV4.GetAllDeviceRefs
        DiagLog("HS4 Device Refs Retrieved: " & AllDeviceRefs.Count.ToString)
        Dim AllFeatures As Generic.List(Of Integer) = Globals.ControllerV4.GetAllFeatureRefs
        DiagLog("HS4 Feature Refs Retrieved: " & AllFeatures.Count.ToString)

        ' Every ref should be either a device or a feature. For example, 40 devices plus 160
        ' features should equal 200 refs.
        If AllDeviceRefs.Count + AllFeatures.Count = AllRefs.Count Then
            DiagLog("Count of Device and Feature Refs add up to count of All Refs")
        Else
            DiagLog("ERROR   Count of Device and Feature Refs do NOT equal count of All Refs")

        End If


        Dim TotalHS3Refs = 0
        DiagLog("Checking how many HS3 Refs from 1 to 10000 Exist .....")
        ' Probes the legacy API for each ref in a fixed range. Refs above 10000 are not counted,
        ' so their presence would show as a mismatch against the HS4 total.
        For RefIDX As Integer = 1 To 10000
            lblCurrentDevRef.Text = RefIDX.ToString
            ' The loop runs on the UI thread, so the label repaints only through this explicit
            ' Refresh.
            lblCurrentDevRef.Refresh()
            If Globals.LegacyApplication.DeviceExistsRef(RefIDX) Then
                TotalHS3Refs += 1
            End If
        Next
        lblCurrentDevRef.Text = ""
        lblCurrentDevRef.Refresh()

        If TotalHS3Refs = AllRefs.Count Then
            DiagLog("Number of HS3 Refs Found: " & TotalHS3Refs.ToString & ". All Good.")
        Else
            DiagLog("ERROR   Number of HS3 Refs Found: " & TotalHS3Refs.ToString & ". Does not match number of HS4 Refs.")
        End If

        DiagLog("Validating Each Device Pointers to Child Features .....")
        Dim NumDeviceProcessed As Integer = 0
        Dim FeatRefIDX As Integer
        Dim DevHs4 As HomeSeer.PluginSdk.Devices.HsDevice  'HS4 Device
        Dim hs4Feat As HomeSeer.PluginSdk.Devices.HsFeature 'HS4 Feature
        For Each DevRefIDX As Integer In AllDeviceRefs
            DiagLog("Processing DevRef " & DevRefIDX.ToString)

            ' Clears all slots per device so values from the previous device are not carried into
            ' its rows.
            ReDim RelationshipCheck(6)
            lblCurrentDevRef.Text = DevRefIDX.ToString
            lblCurrentDevRef.Refresh()
            thisDevice = Globals.LegacyApplication.GetDeviceByRef(DevRefIDX)
            DevHs4 = Globals.ControllerV4.GetDeviceByRef(DevRefIDX)

            ' Only rows written from the failed-lookup branch keep this value. The other branches
            ' re-dimension the array and drop it.
            RelationshipCheck(2) = thisDevice.Relationship(Globals.LegacyApplication).ToString

            If DevHs4.AssociatedDevices.Count > 0 Then
                For Each FeatRefIDX In DevHs4.AssociatedDevices

                    DiagLog("        Processing FeatRef " & FeatRefIDX.ToString)
                    ' A thrown exception and a Nothing result are handled alike, so one failing
                    ' child does not end the run.
                    Try
                        hs4Feat = Globals.ControllerV4.GetFeatureByRef(FeatRefIDX)

                    Catch ex As Exception
                        DiagLog("        Exception occurred while GetFeatureByRef for ref " & FeatRefIDX.ToString)
                        DiagLog("            Ex=" & ex.Message)
                        DiagLog("        Root Device=" & DevHs4.Ref.ToString)
                        hs4Feat = Nothing

                    End Try

                    ' Lookup failed. The row records where the child ref does appear in the three
                    ' ref lists, then retries it as a device to see what HS4 thinks it is.
                    If hs4Feat Is Nothing Then
                        RelationshipCheck(0) = DevRefIDX.ToString
                        RelationshipCheck(3) = DevHs4.Relationship().ToString
                        RelationshipCheck(5) = FeatRefIDX.ToString
                        RelationshipCheck(1) = thisDevice.Location2(Nothing) & " | " & thisDevice.Location(Nothing) & " | " & thisDevice.Name(Nothing)
                        RelationshipCheck(6) = "hs4.GetFeatureByRef FAILED for the Child " & FeatRefIDX.ToString & ", check HS4 log. "

                        If AllRefs.Contains(FeatRefIDX) Then
                            RelationshipCheck(6) += "Child ref " & FeatRefIDX.ToString & " WAS found in hs4.GetAllRefs. "
                        Else
                            RelationshipCheck(6) += "Child ref " & FeatRefIDX.ToString & " was NOT found in hs4.GetAllRefs. "
                        End If

                        If AllFeatures.Contains(FeatRefIDX) Then
                            RelationshipCheck(6) += "Child ref " & FeatRefIDX.ToString & " WAS found hs4.GetAllFeatureRefs. "
                        Else
                            RelationshipCheck(6) += "Child ref " & FeatRefIDX.ToString & " was NOT found hs4.GetAllFeatureRefs. "
                        End If

                        If AllDeviceRefs.Contains(FeatRefIDX) Then
                            RelationshipCheck(6) += "Child ref " & FeatRefIDX.ToString & " WAS found in hs4.GetAllDeviceRefs. "
                        Else
                            RelationshipCheck(6) += "Child ref " & FeatRefIDX.ToString & " was NOT found in hs4.GetAllDeviceRefs. "
                        End If

                        Dim Hs4FeatGetDevResult As HomeSeer.PluginSdk.Devices.HsDevice = Globals.ControllerV4.GetDeviceByRef(FeatRefIDX)
                        ' When the device lookup also returns Nothing, no text is added and the
                        ' row carries only the earlier messages.
                        If Hs4FeatGetDevResult Is Nothing Then
                        Else
                            RelationshipCheck(6) += "hs4.GetDeviceByRef WAS successfull for ref " & FeatRefIDX.ToString & ", and HS4 Relationship=" & Hs4FeatGetDevResult.Relationship.ToString & ". "
                            ' The parent check applies only when the ref resolved to a Feature. A
                            ' child with one associated device that is not this device gets a
                            ' wrong-parent note.
                            If Hs4FeatGetDevResult.Relationship = HomeSeer.PluginSdk.Devices.Identification.ERelationship.Feature Then
                                If Hs4FeatGetDevResult.AssociatedDevices.Count <> 1 Then
                                    RelationshipCheck(0) = DevRefIDX.ToString
                                    RelationshipCheck(3) = Hs4FeatGetDevResult.Relationship.ToString
                                    RelationshipCheck(5) = FeatRefIDX.ToString
                                    RelationshipCheck(6) += "Child should have exactly ONE AssociatedDevice, but it has: " & Hs4FeatGetDevResult.AssociatedDevices.Count.ToString & ". "
                                Else
                                    If Hs4FeatGetDevResult.AssociatedDevices.ElementAtOrDefault(0) <> DevRefIDX Then
                                        RelationshipCheck(0) = DevRefIDX.ToString
                                        RelationshipCheck(3) = Hs4FeatGetDevResult.Relationship.ToString
                                        RelationshipCheck(5) = FeatRefIDX.ToString
                                        RelationshipCheck(6) += "Child points to wrong Device as Parent. Points to " & Hs4FeatGetDevResult.AssociatedDevices.ElementAtOrDefault(0) & ". "
                                    End If
                                End If
                            End If
                        End If
                        ' The row is written in every case here, because the failed feature lookup
                        ' is itself the finding.
                        InsertLine(RelationshipCheck)

                    Else

                        ' A feature that resolved normally produces a row only when its
                        ' relationship or its parent link is wrong.
                        If hs4Feat.Relationship = HomeSeer.PluginSdk.Devices.Identification.ERelationship.Feature Then
                            If hs4Feat.AssociatedDevices.Count <> 1 Then
                                ReDim RelationshipCheck(6)
                                RelationshipCheck(0) = DevRefIDX.ToString
                                RelationshipCheck(3) = hs4Feat.Relationship.ToString
                                RelationshipCheck(5) = FeatRefIDX.ToString
                                RelationshipCheck(6) += "Child should have exactly ONE AssociatedDevice, but it has: " & hs4Feat.AssociatedDevices.Count.ToString & ". "
                                InsertLine(RelationshipCheck)
                            Else
                                ' Count is exactly 1 here, so ElementAtOrDefault(0) returns that
                                ' single associated ref.
                                If hs4Feat.AssociatedDevices.ElementAtOrDefault(0) <> DevRefIDX Then
                                    ReDim RelationshipCheck(6)
                                    RelationshipCheck(0) = DevRefIDX.ToString
                                    RelationshipCheck(3) = hs4Feat.Relationship.ToString
                                    RelationshipCheck(5) = FeatRefIDX.ToString
                                    RelationshipCheck(6) += "Child points to wrong Device as Parent. Points to " & hs4Feat.AssociatedDevices.ElementAtOrDefault(0) & ". "
                                    InsertLine(RelationshipCheck)

                                End If
                            End If

                        Else
                            ReDim RelationshipCheck(6)
                            RelationshipCheck(0) = DevRefIDX.ToString
                            RelationshipCheck(3) = hs4Feat.Relationship.ToString
                            RelationshipCheck(5) = FeatRefIDX.ToString
                            RelationshipCheck(6) += "Device points to a Child that is not a Feature. "
                            InsertLine(RelationshipCheck)

                        End If
                    End If

                Next
            End If
            NumDeviceProcessed += 1
        Next

        lblCurrentDevRef.Text = ""
        lblCurrentDevRef.Refresh()

        DiagLog("Validating that each Feature points back to a single Device....")
        ' Checks the opposite direction from each feature, without a device ref in slot 0. Slot 5
        ' holds the feature ref.
        For Each FeatID As Integer In AllFeatures
            lblCurrentDevRef.Text = FeatID.ToString
            lblCurrentDevRef.Refresh()
            ReDim RelationshipCheck(6)
            RelationshipCheck(5) = FeatID.ToString
            ' As in the first pass, a thrown exception is treated the same as a Nothing result.
            Try
                hs4Feat = Globals.ControllerV4.GetFeatureByRef(FeatID)
            Catch ex As Exception
                DiagLog("        Exception occurred while GetFeatureByRef for ref " & FeatID.ToString)
                DiagLog("            Ex=" & ex.Message)
                hs4Feat = Nothing
            End Try
            If hs4Feat Is Nothing Then
                RelationshipCheck(6) += "hs4.GetFeatureByRef failed for Ref " & FeatID.ToString & ", check HS4 log. "
                InsertLine(RelationshipCheck)
            Else
                ' Both checks can fire for one feature. The second row then repeats the first
                ' message before its own, because slot 6 is appended to rather than reset.
                If hs4Feat.Relationship <> HomeSeer.PluginSdk.Devices.Identification.ERelationship.Feature Then
                    RelationshipCheck(6) += "HS4 Relationship is not set to Feature. "
                    InsertLine(RelationshipCheck)
                End If
                If hs4Feat.AssociatedDevices.Count <> 1 Then
                    RelationshipCheck(6) += "AssociateDevices Count should be 1 for a Feature, but it is " & hs4Feat.AssociatedDevices.Count.ToString & ". "
                    InsertLine(RelationshipCheck)
                End If
            End If
        Next

        lblCurrentDevRef.Text = ""
        lblCurrentDevRef.Refresh()

        DiagLog("Checking Each REF for Issues....")
        ' Covers devices and features alike, since both are fetched through GetDeviceByRef here.
        For Each RefIDX In AllRefs
            lblCurrentDevRef.Text = RefIDX.ToString
            lblCurrentDevRef.Refresh()
            ReDim RelationshipCheck(6)
            RelationshipCheck(0) = RefIDX.ToString

            DevHs4 = Globals.ControllerV4.GetDeviceByRef(RefIDX)
            If DevHs4 Is Nothing Then
                RelationshipCheck(6) += "hs4.GetDeviceByRef failed for Ref " & RefIDX.ToString & ". "
                InsertLine(RelationshipCheck)
            Else
                RelationshipCheck(1) = DevHs4.Location2 & " | " & DevHs4.Location & " | " & DevHs4.Name
                ' Shows the enum's numeric value followed by its name.
                RelationshipCheck(3) = CInt(DevHs4.Relationship).ToString & " " & DevHs4.Relationship.ToString
                ' As above, each failed check inserts a row, and a later row also carries the
                ' comments of earlier failures for the same ref.
                If DevHs4.IsValueInvalid Then
                    RelationshipCheck(6) += "Ref " & RefIDX.ToString & ", IsValueInvalid is set for this Device. "
                    InsertLine(RelationshipCheck)

                End If
                ' Flags an object whose own Ref differs from the ref used to fetch it.
                If DevHs4.Ref <> RefIDX Then
                    RelationshipCheck(6) += "Ref " & RefIDX.ToString & ", HsDevice.Ref not set to retrieved REF' "
                    InsertLine(RelationshipCheck)

                End If

            End If



        Next

        lblCurrentDevRef.Text = "Device Diagnostic Complete"
        lblCurrentDevRef.Refresh()
        DiagLog("Device Diagnostics Complete.  Results written to Desktop and briroRo log")

    End Sub
    ''' <summary>
    ''' Writes one row to the grid and one line to the CSV file. Each value is wrapped in double
    ''' quotes, a quote inside a value is doubled, and the values are separated by commas. A Nothing
    ''' slot becomes an empty quoted field.
    ''' </summary>
    Friend Sub InsertLine(aRow() As String)
        ' Used to wrap each field and, doubled, to escape quotes already in the value. For
        ' example, ab"c becomes "ab""c".
        Dim sQ = ControlChars.Quote

        grdDiagnostics.Rows.Add(aRow)
        ' Fixes each new row at 18 pixels, so the wrap mode set by Start does not make rows grow
        ' to fit long comments.
        grdDiagnostics.Rows(grdDiagnostics.RowCount - 1).Height = 18
        Dim s As String = ""
        For Each val As String In aRow
            ' A comma goes before every field except the first. It is keyed on the built-up text
            ' length, which is nonzero once the first quoted field is added.
            If s.Length > 0 Then s = s & ","
            s = s & sQ & Replace(val, sQ, sQ & sQ) & sQ
        Next
        GridWriter.WriteLine(s)
        ' Flushing after each row means every finding reaches the file at once instead of waiting
        ' in the writer's buffer.
        GridWriter.Flush()
    End Sub

    Private Sub frmDiagnostics_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        lblCurrentDevRef.Text = ""
        DiagLog("Device Diagnostics Program Started")
        ' The Start button is shown only when the connection flag is set, so no checks can run
        ' without a connection.
        If Globals.HsConnected Then
            DiagLog("Successfully Connected to HS")
            btnStart.Show()
        Else
            DiagLog("Connection Failed, cannot run diagnostics.  Restart and try again.")
            btnStart.Hide()
        End If

        Globals.DebugFile = Application.UserAppDataPath & "\" & "galteRelDEBUG.txt"

        ' The StreamWriter path constructor replaces any existing file, so each run starts a fresh
        ' CSV.
        GridWriter = New StreamWriter(SpecialDirectories.Desktop & "\briroRoDeviceDiagnostics.csv")
        ' Seven header columns, matching the seven slots InsertLine receives.
        GridWriter.WriteLine("Dev Ref,Name,HS3 Relationship,HS4 Relationship,HS4 IsRefDev,Child Ref,Comments")
        GridWriter.Flush()

    End Sub
    ''' <summary>
    ''' Mirrors each message to the on-screen list and to the shared debug writer.
    ''' Globals.DebugWriter must already be open before the first call from Load.
    ''' </summary>
    Friend Sub DiagLog(s As String)
        lstDiagLog.Items.Add(s)
        ' Selecting the last item scrolls the list to it, and ClearSelected then removes the
        ' highlight.
        lstDiagLog.SelectedIndex = lstDiagLog.Items.Count - 1
        lstDiagLog.ClearSelected()
        ' Repaints the whole form so messages appear while the long loops in Start keep the UI
        ' thread busy.
        Me.Refresh()


        ' Each debug line is prefixed with the current time and a DIAG tag so these entries can be
        ' told apart in the shared file.
        Globals.DebugWriter.WriteLine(DateTime.Now.ToString & " |  DIAG " & s)

        Globals.DebugWriter.Flush()


    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' Closing the form is the only exit action here.
        Me.Close()
    End Sub
End Class
