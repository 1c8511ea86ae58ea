' Fills every tab of the main form with what the legacy and HS4 device APIs report for the
' currently selected device ref, so both views of one device can be compared side by side.
' DisplayDeviceInfo does this in one long pass: it saves the ref to settings, then reads the
' device through LegacyApplication and ControllerV4. It writes, in order, the field grids,
' value/status pairs, controls, graphics, a Summary of raw API results, relationship trees, misc
' flags, extra data and categories. Status images are fetched over HTTP from BaseUrl by one
' WebClient that the Finally block releases. One outer Try logs any failure and shows a message
' box, so a fault in a late section leaves the earlier tabs already refreshed for the new device.
' Option Strict Off lets the many Object-typed property reads and the Image-to-Bitmap results go
' into cells, labels and variables without explicit casts.
Option Strict Off
Option Explicit On
Imports System.Net
Imports HomeSeerAPI
Imports System.IO
Imports HomeSeer.PluginSdk
Imports HomeSeer.PluginSdk.Devices
Imports HomeSeer.PluginSdk.Logging
Imports tenGlobalMethods

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Device Info"

    ''' <summary>
    ''' Takes no arguments and reads the ref from CurrentDevRef, so callers set that first and then
    ''' call this to repaint every tab. The method only reads from HomeSeer; it changes no device.
    ''' Each grid and list is cleared before it is refilled, so calling it twice for the same ref
    ''' gives the same display rather than duplicated rows.
    ''' </summary>
    Friend Sub DisplayDeviceInfo()
        'Diplay all information about the currently selected device
        Dim fnLocation As String
        ' Legacy device object for the selected ref; it is reused for the Old School fields, the
        ' legacy relationships, the misc flags and the plugin extra data.
        Dim dev As Scheduler.Classes.DeviceClass
        ' Scratch device used while walking the legacy relationship tree, holding first the root
        ' and then each child in turn.
        Dim recDev As Scheduler.Classes.DeviceClass
        Dim DevRef As Integer
        ' Row buffer shared by every grid below. Each use does a ReDim without Preserve, which
        ' sizes it to the target grid's columns and clears old values, so nothing from a previous
        ' row carries over. Element 0 is usually left unset, so the first column of those grids
        ' gets no text from the array.
        Dim rowArray(3) As String
        ' One WebClient serves every image fetch in this call, and is disposed when it ends.
        ' DownloadData is synchronous, so the form waits on each graphic.
        Dim picClient As System.Net.WebClient = New WebClient
        ' A 1x1 placeholder used wherever an image is missing or fails to load: status graphics
        ' cells, the dashboard picture and the first cell of the Summary separator rows. The one
        ' instance is shared by all of them.
        Dim bmpBlank As New Bitmap(1, 1)

        Try
            ' DevRef is copied once so the whole pass works on one ref, even if CurrentDevRef
            ' changes while the synchronous downloads below are running.
            DevRef = CurrentDevRef

            ' The ref is saved to settings before the device lookup, so a ref with no device
            ' behind it is still stored.
            My.Settings.SavedDevRef = DevRef
            My.Settings.Save()


            ' A null result means the legacy API has no device for this ref; the method then
            ' leaves without touching any tab, and the Finally block still disposes the WebClient.
            dev = LegacyApplication.GetDeviceByRef(DevRef)

            If IsNothing(dev) Then
                Exit Sub
            End If

            ' This is Location2, Location and Name joined by single spaces, e.g. "Upstairs Bedroom
            ' Lamp". The same text is the lookup key for DeviceStringByName on the String tab,
            ' the tooltip of the root row on the Relationships tab and, through lblFullName, the
            ' Cats caption, so changing its format changes all of them.
            fnLocation = dev.Location2(LegacyApplication) & " " & dev.Location(LegacyApplication) & " " & dev.Name(LegacyApplication)
            ' lblFullName keeps this text for the Cats tab caption written near the end of the
            ' method.
            lblFullName.Text = fnLocation

            lblDevReference.Text = "DevRef: " & DevRef.ToString

            ' The True argument marks this entry as debug-level, going by how the calls below pass
            ' True for trace lines and False for warnings and errors.
            Log("DisplayDeviceInfo for: " & fnLocation, True, ELogType.Info)

            Dim toolTip As String

            'Dev Pic ToolTip
            '----------------------
            If ControllerV4.IsRefDevice(DevRef) Then
                ' Reference devices get a tooltip made from their own trimmed Location2, Location
                ' and Name joined by hyphens, e.g. "Upstairs-Bedroom-Lamp", unlike the
                ' space-joined fnLocation.
                toolTip = dev.Location2(Nothing).Trim & "-" & dev.Location(Nothing).Trim & "-" & dev.Name(Nothing).Trim
            Else
                Dim devtest As HomeSeer.PluginSdk.Devices.HsDevice
                Dim devAssociated As HomeSeer.PluginSdk.Devices.HsDevice

                ' For other devices the HS4 record is read so a feature can be labelled by the
                ' device that owns it. Only an exact count of one associated device is used; zero
                ' or several fall back to the device's own names.
                devtest = ControllerV4.GetDeviceByRef(DevRef)
                If devtest.AssociatedDevices.Count = 1 Then
                    devAssociated = ControllerV4.GetDeviceByRef(devtest.AssociatedDevices.ElementAtOrDefault(0))
                    ' This uses the associated device's names, so the tooltip on a feature names
                    ' its parent. The Name part is not trimmed here, unlike the other two.
                    toolTip = devAssociated.Location2.Trim & "-" & devAssociated.Location.Trim & "-" & devAssociated.Name
                Else
                    toolTip = dev.Location2(Nothing).Trim & "-" & dev.Location(Nothing).Trim & "-" & dev.Name(Nothing).Trim
                End If
            End If
            ' The tooltip is attached to a picture box on GridFormInstance, another form, through
            ' this form's TTonEventCopy tooltip component.
            TTonEventCopy.SetToolTip(GridFormInstance.picEventDeviceName, toolTip)

            '----------------------

            'Old School fields tab
            '--------------------------------------
            grdDeviceFieldsHs.Rows(0).Cells(2).Value = DevRef.ToString
            grdDeviceFieldsHs.Rows(1).Cells(2).Value = dev.Location2(LegacyApplication)
            grdDeviceFieldsHs.Rows(2).Cells(2).Value = dev.Location(LegacyApplication)
            grdDeviceFieldsHs.Rows(3).Cells(2).Value = dev.Name(LegacyApplication)
            ' The three INI reads pass an empty default, so a missing setting shows as an empty
            ' cell rather than failing.
            grdDeviceFieldsHs.Rows(4).Cells(2).Value = LegacyApplication.GetINISetting("Settings", "gLocLabel2", "", "")
            grdDeviceFieldsHs.Rows(5).Cells(2).Value = LegacyApplication.GetINISetting("Settings", "gLocLabel", "", "")
            grdDeviceFieldsHs.Rows(6).Cells(2).Value = LegacyApplication.GetINISetting("Settings", "bLocationFirst", "", "")
            grdDeviceFieldsHs.Rows(7).Cells(2).Value = dev.Address(LegacyApplication)
            grdDeviceFieldsHs.Rows(8).Cells(2).Value = dev.Code(LegacyApplication)
            grdDeviceFieldsHs.Rows(9).Cells(2).Value = dev.Interface(Nothing)
            ' Relationship is shown by its enum name only; the HS4 grid below adds the number as
            ' well.
            grdDeviceFieldsHs.Rows(10).Cells(2).Value = dev.Relationship(Nothing).ToString
            ' Formatted to two decimals, e.g. a value of 21.5 shows as "21.50".
            grdDeviceFieldsHs.Rows(11).Cells(2).Value = Format(LegacyApplication.DeviceValueEx(DevRef), "0.00")
            ' The status text is looked up with DeviceValue, while the graphic below uses
            ' DeviceValueEx. The DeviceValue and DeviceValueEx rows of the Summary show both
            ' values side by side.
            grdDeviceFieldsHs.Rows(12).Cells(2).Value = LegacyApplication.DeviceVSP_GetStatus(DevRef, LegacyApplication.DeviceValue(DevRef), ePairStatusControl.Status)
            grdDeviceFieldsHs.Rows(13).Cells(2).Value = LegacyApplication.DeviceVGP_GetGraphic(DevRef, LegacyApplication.DeviceValueEx(DevRef))
            grdDeviceFieldsHs.Rows(14).Cells(2).Value = LegacyApplication.DeviceString(DevRef)
            ' The figure from DeviceTime is shown with " minutes" appended, e.g. 15 becomes "15
            ' minutes".
            grdDeviceFieldsHs.Rows(15).Cells(2).Value = LegacyApplication.DeviceTime(DevRef).ToString & " minutes"
            grdDeviceFieldsHs.Rows(16).Cells(2).Value = LegacyApplication.DeviceDateTime(DevRef).ToString
            grdDeviceFieldsHs.Rows(17).Cells(2).Value = LegacyApplication.DeviceLastChangeRef(DevRef).ToString
            Dim DevType As DeviceTypeInfo_m.DeviceTypeInfo
            ' DeviceType_Get returns a structure whose three description strings fill rows 18 to
            ' 20, with the raw type string in row 21.
            DevType = dev.DeviceType_Get(LegacyApplication)
            grdDeviceFieldsHs.Rows(18).Cells(2).Value = DevType.Device_API_Description
            grdDeviceFieldsHs.Rows(19).Cells(2).Value = DevType.Device_Type_Description
            grdDeviceFieldsHs.Rows(20).Cells(2).Value = DevType.Device_SubType_Description
            grdDeviceFieldsHs.Rows(21).Cells(2).Value = dev.Device_Type_String(LegacyApplication)

            Dim CapiStat As CAPI.CAPIStatus
            ' The CAPI status read here is kept in CapiStat for the text boxes further down; the
            ' Summary tab later reads it again instead of reusing it.
            CapiStat = LegacyApplication.CAPIGetStatus(DevRef)
            grdDeviceFieldsHs.Rows(22).Cells(2).Value = CapiStat.Value.ToString
            grdDeviceFieldsHs.Rows(23).Cells(2).Value = CapiStat.Status.ToString
            grdDeviceFieldsHs.Rows(24).Cells(2).Value = dev.UserNote(LegacyApplication)
            grdDeviceFieldsHs.Rows(25).Cells(2).Value = dev.VoiceCommand(LegacyApplication)
            grdDeviceFieldsHs.Rows(26).Cells(2).Value = dev.UserAccess(LegacyApplication)

            'HS4 Fields Tab
            '--------------------------------------
            Dim dev4 As HomeSeer.PluginSdk.Devices.HsDevice
            dev4 = ControllerV4.GetDeviceByRef(DevRef)

            ' The HS4 grid is likewise pre-built, with rows 0 to 25 addressed by index, and
            ' mirrors the legacy fields through GetPropertyByRef and the controller's location
            ' settings.
            grdDeviceFieldsHs4.Rows(0).Cells(2).Value = DevRef.ToString
            grdDeviceFieldsHs4.Rows(1).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.Location2)
            grdDeviceFieldsHs4.Rows(2).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.Location)
            grdDeviceFieldsHs4.Rows(3).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.Name)
            grdDeviceFieldsHs4.Rows(4).Cells(2).Value = ControllerV4.GetLocation2Name
            grdDeviceFieldsHs4.Rows(5).Cells(2).Value = ControllerV4.GetLocation1Name
            ' IsLocation1First is a Boolean shown as "True" or "False", with the first and second
            ' location names in the next two rows following that order.
            grdDeviceFieldsHs4.Rows(6).Cells(2).Value = ControllerV4.IsLocation1First.ToString
            grdDeviceFieldsHs4.Rows(7).Cells(2).Value = ControllerV4.GetFirstLocationName
            grdDeviceFieldsHs4.Rows(8).Cells(2).Value = ControllerV4.GetSecondLocationName
            grdDeviceFieldsHs4.Rows(9).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.Address)
            grdDeviceFieldsHs4.Rows(10).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.Interface)
            Dim srWork As String = ControllerV4.GetPropertyByRef(DevRef, EProperty.Relationship).ToString
            ' The relationship cell shows the enum name followed by its integer value, in the form
            ' "<name> (<number>)", so both are visible when comparing with the legacy grid.
            srWork = srWork & " (" & CInt(ControllerV4.GetPropertyByRef(DevRef, EProperty.Relationship)).ToString & ")"
            grdDeviceFieldsHs4.Rows(11).Cells(2).Value = srWork
            grdDeviceFieldsHs4.Rows(12).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.Value)
            grdDeviceFieldsHs4.Rows(13).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.DisplayedStatus)
            grdDeviceFieldsHs4.Rows(14).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.Image)
            grdDeviceFieldsHs4.Rows(15).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.LastChange)


            Dim devtypeInfo As HomeSeer.PluginSdk.Devices.Identification.TypeInfo
            ' The property comes back as an Object and is cast to TypeInfo; if it is some other
            ' type the cast throws and the outer Catch ends the display.
            devtypeInfo = CType(ControllerV4.GetPropertyByRef(DevRef, EProperty.DeviceType), HomeSeer.PluginSdk.Devices.Identification.TypeInfo)
            ' ApiType is an enum shown as its integer; SubType and Type are written as returned,
            ' next to their description and summary text.
            grdDeviceFieldsHs4.Rows(16).Cells(2).Value = CInt(devtypeInfo.ApiType)
            grdDeviceFieldsHs4.Rows(17).Cells(2).Value = devtypeInfo.SubType
            grdDeviceFieldsHs4.Rows(18).Cells(2).Value = devtypeInfo.SubTypeDescription
            grdDeviceFieldsHs4.Rows(19).Cells(2).Value = devtypeInfo.Summary
            grdDeviceFieldsHs4.Rows(20).Cells(2).Value = devtypeInfo.Type

            grdDeviceFieldsHs4.Rows(21).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.UserNote)
            grdDeviceFieldsHs4.Rows(22).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.VoiceCommand)
            grdDeviceFieldsHs4.Rows(23).Cells(2).Value = ControllerV4.GetPropertyByRef(DevRef, EProperty.UserAccess)

            ' CBool and CDbl turn the Object properties into typed values so the cells show
            ' True/False and a number rather than whatever object came back.
            grdDeviceFieldsHs4.Rows(24).Cells(2).Value = CBool(ControllerV4.GetPropertyByRef(DevRef, EProperty.CanDim))
            grdDeviceFieldsHs4.Rows(25).Cells(2).Value = CDbl(ControllerV4.GetPropertyByRef(DevRef, EProperty.Version))

            ' The graphic path is fetched with DeviceValueEx, the same call as row 13 of the Old
            ' School grid, so the picture matches that row.
            srWork = LegacyApplication.DeviceVGP_GetGraphic(DevRef, LegacyApplication.DeviceValueEx(DevRef))
            ' A path of two characters or fewer, including an empty string, counts as no graphic,
            ' and the label says so instead of trying a download.
            If srWork.Length > 2 Then
                Dim strURL As String
                Dim imgSource As Bitmap

                ' The relative image path is appended to BaseUrl and backslashes become forward
                ' slashes, so a path such as "images\lamp.png" is requested as BaseUrl &
                ' "/images/lamp.png".
                strURL = BaseUrl & "/" & srWork
                strURL = strURL.Replace("\", "/")

                Try
                    ' The bytes are downloaded whole, wrapped in a MemoryStream and decoded with
                    ' Image.FromStream; any network or decode failure falls to the Catch below and
                    ' does not stop the rest of the display.
                    imgSource = Image.FromStream(New MemoryStream(picClient.DownloadData(strURL)))

                    ' On success the picture box is shown and the no-graphic label hidden; the
                    ' Catch and Else branches do the reverse, so exactly one of the two is visible
                    ' afterwards.
                    picStatusImage.Image = imgSource
                    picStatusImage.Show()
                    lblNoGraphic.Hide()

                Catch ex As Exception
                    Log("Exception trying to get Device Image for DevRef " & DevRef.ToString & " at:" & strURL, False, ELogType.Error)
                    Log("  EX:" & ex.Message, False, ELogType.Error)
                    picStatusImage.Hide()
                    lblNoGraphic.Text = "Error Retrieving Image from HS"
                    lblNoGraphic.Show()
                End Try


            Else
                picStatusImage.Hide()
                lblNoGraphic.Text = "No Graphic Defined"
                lblNoGraphic.Show()
            End If


            'VsPairs Tab
            '------------------------
            Dim vsps() As VSVGPairs.VSPair
            Dim vsp As VSVGPairs.VSPair
            ' Lists every value/status pair of the legacy device. A SingleValue pair at 100 adds
            ' one line, "100=   <status>"; a Range pair from 1 to 99 adds three lines: "RANGE: 1
            ' TO 99", "    1=  <status>" and "    99=  <status>".
            vsps = LegacyApplication.DeviceVSP_GetAllStatus(DevRef)
            Log("    Numbers of VsPairs: " & vsps.Count.ToString, True, ELogType.Info)
            ' The list is cleared first so pairs from the previously shown device do not remain.
            lstVsPairs.Items.Clear()
            Dim dValue As Double
            For Each vsp In vsps

                If vsp.PairType = VSVGPairs.VSVGPairType.SingleValue Then
                    dValue = vsp.Value
                    ' ePairStatusControl.Both asks for the status text of a pair that serves as
                    ' status and control; only the two ends of a range are looked up, not the
                    ' values between them.
                    srWork = LegacyApplication.DeviceVSP_GetStatus(DevRef, dValue, ePairStatusControl.Both)
                    lstVsPairs.Items.Add(dValue.ToString & "=   " & srWork)
                ElseIf vsp.PairType = VSVGPairs.VSVGPairType.Range Then
                    Log("    VsPair:  RangeStart:" & vsp.RangeStart.ToString & "  RangeEnd:" & vsp.RangeEnd.ToString, True, ELogType.Info)
                    lstVsPairs.Items.Add("RANGE: " & vsp.RangeStart.ToString & " TO " & vsp.RangeEnd.ToString)
                    srWork = LegacyApplication.DeviceVSP_GetStatus(DevRef, vsp.RangeStart, ePairStatusControl.Both)
                    lstVsPairs.Items.Add("    " & vsp.RangeStart.ToString & "=  " + srWork)
                    srWork = LegacyApplication.DeviceVSP_GetStatus(DevRef, vsp.RangeEnd, ePairStatusControl.Both)
                    lstVsPairs.Items.Add("    " & vsp.RangeEnd.ToString & "=  " + srWork)
                End If
            Next
            ' Pairs of any type other than SingleValue or Range add no line.
            lstVsPairs.Refresh()

            'String
            srWork = LegacyApplication.DeviceStringByName(fnLocation)

            Log("Retrieved DeviceString:" & srWork, True, ELogType.Info)
            txtString.Text = srWork

            ' UpdateStringDisplay receives the same text already placed in txtString.
            UpdateStringDisplay(srWork)

            ' These reuse the CAPI status read for the Old School fields above.
            txtCAPIStatus.Text = CapiStat.Status.ToString
            txtCAPIValue.Text = CapiStat.Value.ToString
            'CAPI Grid
            '-------------------------

            Dim aryControls() As HomeSeerAPI.CAPI.CAPIControl
            ' Every CAPI control of the device is read, and the grid is cleared even when there
            ' are none, so an empty list leaves an empty grid.
            aryControls = LegacyApplication.CAPIGetControlEx(DevRef, True)
            Dim ctlNext As CAPI.CAPIControl
            Dim i As Integer
            grdCapi.Rows.Clear()
            If aryControls.Length > 0 Then
                For Each ctlNext In aryControls
                    ' Five slots: 1 holds the Execute text, 2 the value or range, 3 the label and
                    ' 4 the control type.
                    ReDim rowArray(4)
                    rowArray(1) = "Execute"
                    srWork = "Type:" & ctlNext.ControlType.ToString
                    ' A control without a Range shows its single ControlValue. A ranged one shows
                    ' "start-end" in cell 2, and its tooltip gains lines for the range, decimals,
                    ' prefix and suffix, e.g. a 0 to 100 range with 0 decimals gives "0-100" and
                    ' "Range:0-100(0)".
                    If IsNothing(ctlNext.Range) Then
                        rowArray(2) = ctlNext.ControlValue.ToString
                    Else
                        rowArray(2) = ctlNext.Range.RangeStart.ToString & "-" & ctlNext.Range.RangeEnd.ToString
                        srWork &= vbNewLine & "Range:" & ctlNext.Range.RangeStart.ToString & "-" & ctlNext.Range.RangeEnd.ToString
                        srWork &= "(" & ctlNext.Range.RangeStatusDecimals.ToString & ")"
                        srWork &= vbNewLine & "Prefix:" & ctlNext.Range.RangeStatusPrefix
                        srWork &= vbNewLine & "Suffix:" & ctlNext.Range.RangeStatusSuffix
                    End If
                    rowArray(3) = ctlNext.Label
                    rowArray(4) = ctlNext.ControlType.ToString

                    grdCapi.Rows.Add(rowArray)
                    ' RowCount - 1 is the row just added, since Rows.Add appends; the same tooltip
                    ' goes on the label and value cells.
                    grdCapi.Rows(grdCapi.RowCount - 1).Height = 18
                    grdCapi.Rows(grdCapi.RowCount - 1).Cells(3).ToolTipText = srWork
                    grdCapi.Rows(grdCapi.RowCount - 1).Cells(2).ToolTipText = srWork
                    ' A control counts as a button when its type name, in upper case, contains
                    ' "BUTTON"; only those get the button type in the cell 4 tooltip, and the
                    ' others have it cleared.
                    If ctlNext.ControlType.ToString.ToUpper.Contains("BUTTON") Then
                        grdCapi.Rows(grdCapi.RowCount - 1).Cells(4).ToolTipText = "ButtonType: " & ctlNext.ControlButtonType.ToString
                    Else
                        grdCapi.Rows(grdCapi.RowCount - 1).Cells(4).ToolTipText = ""
                    End If
                Next
            End If

            'StatusControls
            lblStatusControlDisplayedString.Text = ControllerV4.GetPropertyByRef(DevRef, EProperty.DisplayedStatus).ToString


            Dim aryCtls As List(Of HomeSeer.PluginSdk.Devices.Controls.StatusControl)

            ' Status controls are read from the HS4 API. The Count test assumes a list is
            ' returned; grid rows are cleared before it either way.
            aryCtls = ControllerV4.GetStatusControlsByRef(DevRef)

            grdStatusControls.Rows.Clear()
            If aryCtls.Count > 0 Then
                For Each oCtl As HomeSeer.PluginSdk.Devices.Controls.StatusControl In aryCtls
                    ' Eight slots: 1 and 7 carry the Execute texts, 2 the value or range, 3 the
                    ' label and 5 the control use. Slot 6 is filled with an image after the row is
                    ' added, and 4 is left empty.
                    ReDim rowArray(7)
                    rowArray(1) = "Execute"
                    ' Controls with no specified use get dashes here and the blank image below
                    ' instead of the Execute text and copy icon.
                    If oCtl.ControlUse = Devices.Controls.EControlUse.NotSpecified Then
                        rowArray(7) = "--------"
                    Else
                        rowArray(7) = "Execute"
                    End If
                    rowArray(5) = oCtl.ControlUse.ToString
                    ' For a range control cell 2 shows "min-max", e.g. "0-100", and cell 3 the
                    ' label the range produces for its minimum value rather than the control's own
                    ' Label.
                    If oCtl.IsRange Then
                        rowArray(3) = oCtl.TargetRange.GetStringForValue(oCtl.TargetRange.Min)
                        rowArray(2) = oCtl.TargetRange.Min.ToString & "-" & oCtl.TargetRange.Max.ToString
                    Else
                        rowArray(2) = oCtl.TargetValue.ToString
                        rowArray(3) = oCtl.Label
                    End If


                    grdStatusControls.Rows.Add(rowArray)
                    grdStatusControls.Rows(grdStatusControls.RowCount - 1).Height = 18

                    ' Cell 6 is an image cell: controls with a use get the copy14 icon, those
                    ' without get the blank resource, which pairs with the dashes set in slot 7.
                    If oCtl.ControlUse = Devices.Controls.EControlUse.NotSpecified Then
                        grdStatusControls.Rows(grdStatusControls.RowCount - 1).Cells(6).Value = My.Resources.blank
                    Else
                        grdStatusControls.Rows(grdStatusControls.RowCount - 1).Cells(6).Value = My.Resources.copy14
                    End If
                Next
            End If

            'Status Graphics
            '-----------------------------
            Dim aryGraphics As List(Of HomeSeer.PluginSdk.Devices.StatusGraphic)
            ' Status graphics are read from HS4; unlike the status controls, a null list is tested
            ' for and simply leaves the grid empty.
            aryGraphics = ControllerV4.GetStatusGraphicsByRef(DevRef)
            grdStatusGraphics.Rows.Clear()
            If Not IsNothing(aryGraphics) Then
                If aryGraphics.Count > 0 Then
                    For Each oGraphic As HomeSeer.PluginSdk.Devices.StatusGraphic In aryGraphics

                        ' Six slots: 1 value or range, 2 label, 3 control use, 4 graphic path;
                        ' slot 5 receives the scaled image after the row is added.
                        ReDim rowArray(5)
                        rowArray(3) = oGraphic.ControlUse.ToString
                        rowArray(4) = oGraphic.Graphic
                        rowArray(2) = oGraphic.Label
                        If oGraphic.IsRange Then
                            ' Range ends are shown with two decimals, e.g. a 0 to 99 range shows
                            ' "0.00-99.00", while a single value keeps its default ToString form.
                            rowArray(1) = Format(oGraphic.TargetRange.Min, "0.00") & "-" & Format(oGraphic.TargetRange.Max, "0.00")
                        Else
                            rowArray(1) = oGraphic.Value.ToString
                        End If
                        grdStatusGraphics.Rows.Add(rowArray)
                        grdStatusGraphics.Rows(grdStatusGraphics.RowCount - 1).Height = 25
                        '--------BUILD  DISPLAY BITMAP-----------
                        srWork = oGraphic.Graphic

                        ' The same two-character minimum as the status image applies; shorter
                        ' paths get the blank bitmap with no download attempted.
                        If srWork.Length > 2 Then
                            Dim strURL As String
                            Dim imgSource As Bitmap
                            Dim imgDisplay As Bitmap

                            strURL = BaseUrl & "/" & srWork
                            strURL = strURL.Replace("\", "/")

                            Try

                                imgSource = Image.FromStream(New MemoryStream(picClient.DownloadData(strURL)))
                                ' Scaled to 25x25 to fit the 25-pixel row height set above.
                                imgDisplay = New Bitmap(imgSource, New Size(25, 25))
                                ' The downloaded image is disposed once the 25x25 copy exists, and
                                ' only the copy is kept in the cell.
                                imgSource.Dispose()
                                grdStatusGraphics.Rows(grdStatusGraphics.Rows.Count - 1).Cells(5).Value = imgDisplay

                            Catch ex As Exception
                                Log("Exception trying to get Device Image for DevRef " & DevRef.ToString & "  at:" & strURL, False, ELogType.Error)
                                Log("  EX:" & ex.Message, False, ELogType.Error)
                                ' A failed download or decode only blanks this row's image; the
                                ' loop goes on to the next graphic.
                                grdStatusGraphics.Rows(grdStatusGraphics.Rows.Count - 1).Cells(5).Value = bmpBlank
                            End Try
                        Else
                            grdStatusGraphics.Rows(grdStatusGraphics.Rows.Count - 1).Cells(5).Value = bmpBlank
                        End If
                    Next

                    ' Adding rows makes the grid select a cell, so selection and the current cell
                    ' are cleared to show no row highlighted; Rows(0) exists here because Count
                    ' was greater than zero.
                    grdStatusGraphics.ClearSelection()
                    grdStatusGraphics.Rows(0).Selected = False
                    grdStatusGraphics.CurrentCell = Nothing

                End If


            End If


            'Status Dashboard
            '-----------------------------------
            Dim LabelForValue As String
            Dim sgNext As HomeSeer.PluginSdk.Devices.StatusGraphic
            Dim scNext As HomeSeer.PluginSdk.Devices.Controls.StatusControl
            Dim dValueForThisDevice As Double
            Dim aryStrings As List(Of String)


            'Decipher what vg or vsp  
            '---------------------------------------------------
            dValueForThisDevice = CType(ControllerV4.GetPropertyByRef(DevRef, EProperty.Value), Double)
            lblHs4Value.Text = dValueForThisDevice.ToString

            ' GetStatusGraphicForValue picks the graphic whose value or range covers the current
            ' value; with none found the label shows "?" and the picture is blanked.
            sgNext = ControllerV4.GetStatusGraphicForValue(DevRef, dValueForThisDevice)
            If Not IsNothing(sgNext) Then
                Dim sgLabelComputed As String = ""
                ' The label text comes from TryGetLabelForValue's output argument; when that call
                ' reports success the label is fetched again with GetLabelForValue, and when it
                ' fails the label keeps whatever the Try call left in it.
                If sgNext.TryGetLabelForValue(sgLabelComputed, dValueForThisDevice) Then
                    sgLabelComputed = sgNext.GetLabelForValue(dValueForThisDevice)
                End If
                lblLabel.Text = sgLabelComputed
                ' Unlike the two downloads above, there is no length test on this path, so a
                ' request is made whatever Graphic holds.
                Dim srImageName As String = sgNext.Graphic
                '-----Build graphic bitmap for display
                '-------------------------------------------
                Dim strURL As String
                Dim imgSource As Bitmap
                Dim imgDisplay As Bitmap

                strURL = BaseUrl & "/" & srImageName
                strURL = strURL.Replace("\", "/")

                ' As with the status image and status graphics downloads above, a failed fetch or
                ' decode only blanks the picture, and the rest of the display goes on.
                Try
                    imgSource = Image.FromStream(New MemoryStream(picClient.DownloadData(strURL)))

                    ' Scaled to 50x50 for the dashboard picture box, and the full-size download is
                    ' then disposed.
                    imgDisplay = New Bitmap(imgSource, New Size(50, 50))
                    imgSource.Dispose()

                    picGraphic.Image = imgDisplay
                Catch ex As Exception
                    Log("Exception trying to get Device Image for DevRef " & DevRef.ToString & "  at:" & strURL, False, ELogType.Error)
                    Log("  EX:" & ex.Message, False, ELogType.Error)
                    picGraphic.Image = bmpBlank
                End Try
            Else
                lblLabel.Text = "?"
                picGraphic.Image = bmpBlank
            End If

            '------------------------------------------------------------------------------------------
            '--------------------------SUMMARY TAB-----------------------------------------------------
            '------------------------------------------------------------------------------------------

            grdSummary.Rows.Clear()
            ' Scratch values for the Summary rows: iVal for Integer results, dVal for Doubles and
            ' sVal for text.
            Dim iVal As Integer
            Dim dVal As Double
            Dim sVal As String

            'default color blank line
            ReDim rowArray(3)
            ' Starts with element 1 because slot 0 is not used for text in this grid; it gets an
            ' image or nothing.
            For i = 1 To 3
                rowArray(i) = ""
            Next
            grdSummary.Rows.Add(rowArray)
            ' A 3-pixel black row with the blank bitmap in cell 0 acts as a divider between groups
            ' of Summary rows; the same block repeats before each group below.
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 3
            grdSummary.Rows(grdSummary.RowCount - 1).Cells(0).Value = bmpBlank
            grdSummary.Rows(grdSummary.RowCount - 1).DefaultCellStyle.BackColor = Color.Black

            ReDim rowArray(3)
            ' Each Summary row pairs the call written out as text with its result. "@r" is
            ' replaced by the ref, so for ref 57 the first column reads "hs.DeviceValue(57)", and
            ' column 3 holds a short tag for the row.
            iVal = LegacyApplication.DeviceValue(DevRef)
            rowArray(1) = "hs.DeviceValue(@r)"
            rowArray(1) = rowArray(1).Replace("@r", DevRef.ToString)
            rowArray(2) = iVal.ToString
            rowArray(3) = "DeviceValueValue"
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18


            ReDim rowArray(3)
            ' DeviceValueEx returns a Double while DeviceValue above is stored as an Integer, so
            ' fractional values differ between the two rows.
            dVal = LegacyApplication.DeviceValueEx(DevRef)
            rowArray(1) = "hs.DeviceValueEx(@r)"
            rowArray(1) = rowArray(1).Replace("@r", DevRef.ToString)
            rowArray(2) = dVal.ToString
            rowArray(3) = "DeviceValue"
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18

            ReDim rowArray(3)
            ' CAPI status is read again rather than reused from CapiStat, so this row reflects the
            ' device at this moment in the pass.
            CapiStat = LegacyApplication.CAPIGetStatus(DevRef)
            dVal = CapiStat.Value
            rowArray(1) = "hs.CAPIGetStatus(@r).Value"
            rowArray(1) = rowArray(1).Replace("@r", DevRef.ToString)
            rowArray(2) = dVal.ToString
            rowArray(3) = "CapiValue"
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18

            ReDim rowArray(3)
            ' The HS4 value closes this group, so all four ways of reading the value appear
            ' together.
            dVal = CDbl(ControllerV4.GetPropertyByRef(DevRef, EProperty.Value))
            rowArray(1) = "hs4.GetPropertyByRef(@r,EProperty.Value)"
            rowArray(1) = rowArray(1).Replace("@r", DevRef.ToString)
            rowArray(2) = dVal.ToString
            rowArray(3) = "4Value"
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18

            'default color blank line
            ReDim rowArray(3)
            For i = 1 To 3
                rowArray(i) = ""
            Next
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 3
            grdSummary.Rows(grdSummary.RowCount - 1).Cells(0).Value = bmpBlank
            grdSummary.Rows(grdSummary.RowCount - 1).DefaultCellStyle.BackColor = Color.Black

            ReDim rowArray(3)
            ' The same status lookup as row 12 of the Old School grid, written out with its
            ' arguments so it can be compared with the CAPI and HS4 status rows that follow.
            sVal = LegacyApplication.DeviceVSP_GetStatus(DevRef, LegacyApplication.DeviceValue(DevRef), ePairStatusControl.Status)
            rowArray(1) = "hs.DeviceVSP_GetStatus(@r, hs.DeviceValue(@r), ePairStatusControl.Status)"
            rowArray(1) = rowArray(1).Replace("@r", DevRef.ToString)
            rowArray(2) = sVal
            rowArray(3) = "DeviceStatus"
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18

            ReDim rowArray(3)
            sVal = LegacyApplication.CAPIGetStatus(DevRef).Status.ToString
            rowArray(1) = "hs.CAPIGetStatus(@r).Status"
            rowArray(1) = rowArray(1).Replace("@r", DevRef.ToString)
            rowArray(2) = sVal
            rowArray(3) = "CapiStatus"
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18

            ReDim rowArray(3)
            sVal = LegacyApplication.DeviceString(DevRef)
            rowArray(1) = "hs.DeviceString(@r)"
            rowArray(1) = rowArray(1).Replace("@r", DevRef.ToString)
            rowArray(2) = sVal
            rowArray(3) = "DeviceString"
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18

            ReDim rowArray(3)
            sVal = ControllerV4.GetPropertyByRef(DevRef, EProperty.DisplayedStatus).ToString
            rowArray(1) = "hs4.GetPropertyByRef(@r,EProperty.DisplayedStatus)"
            rowArray(1) = rowArray(1).Replace("@r", DevRef.ToString)
            rowArray(2) = sVal
            rowArray(3) = "4DisplayedStatus"
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18

            ReDim rowArray(3)
            dVal = CType(ControllerV4.GetPropertyByRef(DevRef, EProperty.Value), Double)
            ' Both placeholders are filled in, e.g. ref 57 with value 100 gives
            ' "hs4.GetStatusControlForValue(57,100).GetLabelForValue(100)".
            rowArray(1) = "hs4.GetStatusControlForValue(@d,@v).GetLabelForValue(@v)"
            rowArray(1) = rowArray(1).Replace("@v", dVal.ToString)
            rowArray(1) = rowArray(1).Replace("@d", DevRef.ToString)
            scNext = ControllerV4.GetStatusControlForValue(DevRef, dVal)


            ' When the device has additional status data it is passed as a string array to
            ' GetLabelForValue; otherwise the one-argument overload is used. No control for the
            ' value leaves the result cell empty.
            aryStrings = CType(ControllerV4.GetPropertyByRef(DevRef, EProperty.AdditionalStatusData), List(Of String))
            If IsNothing(scNext) Then
                LabelForValue = ""
            Else
                If IsNothing(aryStrings) Then
                    LabelForValue = scNext.GetLabelForValue(dVal)
                Else
                    LabelForValue = scNext.GetLabelForValue(dVal, aryStrings.ToArray)
                End If
            End If

            rowArray(2) = LabelForValue
            rowArray(3) = "GetLabelFromStatusControl"

            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18


            ReDim rowArray(3)
            dVal = CType(ControllerV4.GetPropertyByRef(DevRef, EProperty.Value), Double)
            rowArray(1) = "hs4.GetStatusGraphicForValue(@d,@v).GetLabelForValue(@v)"
            rowArray(1) = rowArray(1).Replace("@v", dVal.ToString)
            rowArray(1) = rowArray(1).Replace("@d", DevRef.ToString)
            ' The same steps as the control row above, now asking the status graphic for its label
            ' so both results can be compared.
            sgNext = ControllerV4.GetStatusGraphicForValue(DevRef, dVal)
            aryStrings = CType(ControllerV4.GetPropertyByRef(DevRef, EProperty.AdditionalStatusData), List(Of String))
            If IsNothing(sgNext) Then
                LabelForValue = ""
            Else
                If IsNothing(aryStrings) Then
                    LabelForValue = sgNext.GetLabelForValue(dVal)
                Else
                    LabelForValue = sgNext.GetLabelForValue(dVal, aryStrings.ToArray)
                End If
            End If

            rowArray(2) = LabelForValue
            rowArray(3) = "GetLabelFromStatusGraphic"

            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18

            'default color blank line
            ReDim rowArray(3)
            For i = 1 To 3
                rowArray(i) = ""
            Next
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 3
            grdSummary.Rows(grdSummary.RowCount - 1).Cells(0).Value = bmpBlank
            grdSummary.Rows(grdSummary.RowCount - 1).DefaultCellStyle.BackColor = Color.Black


            ReDim rowArray(3)
            iVal = LegacyApplication.DeviceValue(DevRef)
            rowArray(1) = "GetFullnameByRef(hs4,@r)"
            rowArray(1) = rowArray(1).Replace("@r", DevRef.ToString)
            Dim aryDeviceInfo As String()
            ' The full name comes back as an array whose first two elements are logged and shown
            ' as "{part0,part1}". This call is outside the inner Try, so a failure here goes to
            ' the outer Catch.
            aryDeviceInfo = ten.GetFullnameByRef(ControllerV4, DevRef)
            Log("GetFullnameByRef For DevRef=" & DevRef.ToString & " returned: " & " (0)=" & aryDeviceInfo(0).ToString & " (1)=" & aryDeviceInfo(1), True, ELogType.Info)
            rowArray(2) = "{" & aryDeviceInfo(0) & "," & aryDeviceInfo(1) & "}"
            rowArray(3) = "GetFullNameByRef"
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 18

            Try
                ReDim rowArray(3)
                ' The two parts are fed back through the legacy API to find a feature ref, so the
                ' row shows whether the name leads back to the same ref. The row is added only
                ' when the lookup succeeds; on an exception the two parts are logged instead.
                iVal = ten.GetFeatureRefByFullname(LegacyApplication, aryDeviceInfo(0), aryDeviceInfo(1), False)
                rowArray(1) = "GetFeatureRefByFullname(hs,""1@"",""2@"")"
                rowArray(1) = rowArray(1).Replace("1@", aryDeviceInfo(0))
                rowArray(1) = rowArray(1).Replace("2@", aryDeviceInfo(1))
                rowArray(2) = iVal.ToString
                rowArray(3) = "FeatureRefByFullname"
                grdSummary.Rows.Add(rowArray)
                grdSummary.Rows(grdSummary.RowCount - 1).Height = 18
            Catch ex As Exception
                Log("Exception in DisplayDeviceInfo retrieving Fullname", False, ELogType.Error)
                Log("    EX: " & ex.Message, False, ELogType.Error)
                Log("     p(0)=" & aryDeviceInfo(0) & "    p(1)=" & aryDeviceInfo(1), False, ELogType.Info)
            End Try

            'default color blank line
            ReDim rowArray(3)
            For i = 1 To 3
                rowArray(i) = ""
            Next
            grdSummary.Rows.Add(rowArray)
            grdSummary.Rows(grdSummary.RowCount - 1).Height = 3
            grdSummary.Rows(grdSummary.RowCount - 1).Cells(0).Value = bmpBlank
            grdSummary.Rows(grdSummary.RowCount - 1).DefaultCellStyle.BackColor = Color.Black


            Dim arrControlUses As Integer()
            ' Enum.GetValues gives every ePairControlUse value, cast to an Integer array for the
            ' loop below.
            arrControlUses = CType([Enum].GetValues(GetType(ePairControlUse)), Integer())

            Dim iTest As Integer = arrControlUses(2)
            Dim sTest As String
            sTest = CType(iTest, ePairControlUse).ToString

            '--------------
            Dim sCtlLabel As String
            Dim sCtlUse As String

            ' Lists, as "Use=Label", the CAPI control of the device for each control use above
            ' zero; uses with no control add no line.
            lstControlUse.Items.Clear()

            For Each iCtlUse As Integer In arrControlUses
                If iCtlUse > 0 Then
                    sCtlUse = CType(iCtlUse, ePairControlUse).ToString
                    ' CAPIGetSingleControlByUse returns at most one control per use, so each use
                    ' appears at most once in the list.
                    ctlNext = LegacyApplication.CAPIGetSingleControlByUse(DevRef, iCtlUse)
                    If IsNothing(ctlNext) Then
                        sCtlLabel = ""
                    Else
                        lstControlUse.Items.Add(sCtlUse & "=" & ctlNext.Label)


                        sTest = CType(iTest, ePairControlUse).ToString
                        ctlNext = LegacyApplication.CAPIGetSingleControl(DevRef, True, ctlNext.Label, False, False)

                    End If
                End If
            Next

            ctlNext = LegacyApplication.CAPIGetSingleControlByUse(DevRef, ePairControlUse._On)


            '--------------

            'tab relationships
            '-------------------------
            grdRelationships.Rows.Clear()
            Log("Device Relationship: " & dev.Relationship(Nothing).ToString, True, ELogType.Info)
            ' The legacy relationship decides the tree: standalone, unset and indeterminate
            ' devices show only themselves, parents and children show the root with all its
            ' associated devices, and any other value is reported in a message box with the grid
            ' left empty.
            Select Case dev.Relationship(Nothing)
                Case Enums.eRelationship.Standalone, Enums.eRelationship.Not_Set, Enums.eRelationship.Indeterminate
                    'Root Node
                    ReDim rowArray(3)
                    rowArray(0) = dev.Relationship(Nothing).ToString
                    rowArray(1) = DevRef.ToString
                    rowArray(2) = dev.Name(Nothing)
                    rowArray(3) = "Display"
                    grdRelationships.Rows.Add(rowArray)
                    ' The root-only row uses the space-joined full name from the top as its
                    ' tooltip.
                    grdRelationships.Rows(grdRelationships.Rows.Count - 1).Cells(2).ToolTipText = fnLocation

                Case Enums.eRelationship.Parent_Root, Enums.eRelationship.Child
                    Dim parent As Integer

                    ' A child is walked up to its parent ref, and a parent root is its own root,
                    ' so either case builds the same tree.
                    If dev.Relationship(Nothing) = Enums.eRelationship.Child Then
                        parent = LegacyApplication.GetDeviceParentRefByRef(DevRef)
                    Else
                        parent = DevRef
                    End If
                    'Root Node
                    ReDim rowArray(3)
                    recDev = LegacyApplication.GetDeviceByRef(parent)
                    ' A missing root leaves the legacy grid empty and shows a message, but the
                    ' method goes on to the HS4 relationships.
                    If IsNothing(recDev) Then
                        Log("Could not get the root node device for this device, terminating relationship processing for this device", False, ELogType.Warning)
                        Log("     hs.GetDeviceParentRefByRef returned " & parent.ToString, False, ELogType.Warning)
                        MsgBox("This Device Points to a Root Node that does not exist, looking for DevRef= " & parent.ToString, MsgBoxStyle.OkOnly, "briroRo")
                    Else
                        rowArray(0) = recDev.Relationship(Nothing).ToString
                        rowArray(1) = parent.ToString
                        rowArray(2) = recDev.Name(Nothing)
                        rowArray(3) = "Display"
                        grdRelationships.Rows.Add(rowArray)
                        grdRelationships.Rows(grdRelationships.Rows.Count - 1).Cells(2).ToolTipText = recDev.Location2(Nothing) & " " & recDev.Location(Nothing) & " " & recDev.Name(Nothing)

                        ' The root's associated refs are its children; each becomes a row below
                        ' the root in the order the array gives.
                        Dim aryKids() As Integer = LegacyApplication.GetDeviceByRef(parent).AssociatedDevices(Nothing)
                        Log("Number of Children: " & aryKids.Count.ToString, True, ELogType.Info)
                        For Each iKid As Integer In aryKids
                            ReDim rowArray(3)
                            Try

                                recDev = LegacyApplication.GetDeviceByRef(iKid)
                                If Not IsNothing(recDev) Then
                                    rowArray(0) = recDev.Relationship(Nothing).ToString
                                    rowArray(1) = iKid.ToString
                                    rowArray(2) = recDev.Name(Nothing)
                                    rowArray(3) = "Display"
                                    grdRelationships.Rows.Add(rowArray)
                                    grdRelationships.Rows(grdRelationships.Rows.Count - 1).Cells(2).ToolTipText = recDev.Location2(Nothing) & " " & recDev.Location(Nothing) & " " & recDev.Name(Nothing)
                                Else
                                    ' A child ref with no device still gets a row marked "Error",
                                    ' so the grid shows every ref the root points to.
                                    rowArray(0) = "Error"
                                    rowArray(1) = iKid.ToString
                                    rowArray(2) = "Error"
                                    rowArray(3) = "Error"
                                    grdRelationships.Rows.Add(rowArray)
                                    Log("Could not get the child node device for this device, displaying errors", False, ELogType.Warning)
                                    Log("     Associated Device DevRef= " & iKid.ToString, False, ELogType.Warning)
                                End If

                            Catch ex As Exception
                                ' Errors while reading a child are logged as warnings and shown as
                                ' an "Error" row, so one bad child does not stop the others.
                                Log("Exception processing Child Nodes, Parent DevRef=" & DevRef & "  Child DevRef=" & iKid, False, ELogType.Warning)
                                Log("   EX: " & ex.Message, False, ELogType.Warning)
                                rowArray(0) = "Error"
                                rowArray(1) = iKid.ToString
                                rowArray(2) = "Error"
                                rowArray(3) = "Error"
                                grdRelationships.Rows.Add(rowArray)
                                grdRelationships.Rows(grdRelationships.Rows.Count - 1).Cells(2).ToolTipText = recDev.Location2(Nothing) & " " & recDev.Location(Nothing) & " " & recDev.Name(Nothing)

                            End Try

                        Next
                        'Make sure the Original Device is selected
                        '-----------------------------------------------
                        Log("Selecting the original device in the relationship grid", True, ELogType.Info)
                        ' Finds the row whose ref cell matches the selected device and selects it.
                        ' The grid scrolls so that row sits second from the top, leaving one row
                        ' above for context: a match at index 3 makes row 2 the first one shown,
                        ' and a match at 0 stays at 0.
                        For Each rw As DataGridViewRow In grdRelationships.Rows
                            If CInt(rw.Cells(1).Value) = DevRef Then
                                grdRelationships.ClearSelection()
                                grdRelationships.Rows(rw.Index).Selected = True
                                If rw.Index > 0 Then
                                    grdRelationships.FirstDisplayedScrollingRowIndex = rw.Index - 1
                                Else
                                    grdRelationships.FirstDisplayedScrollingRowIndex = rw.Index
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Case Else
                    Log("Unknown Relationship for DevRef: " & DevRef.ToString, False, ELogType.Info)
                    Log("   Relationship found as: " & dev.Relationship(Nothing).ToString, False, ELogType.Info)
                    MsgBox("Unknown Relationship: " & dev.Relationship(Nothing).ToString, MsgBoxStyle.OkOnly, "briroRo")

            End Select

            'relationships for hs4
            '-----------------------
            Dim hSDevice As HomeSeer.PluginSdk.Devices.HsDevice
            Dim relationshipChildDevRef As Integer
            grdRelationshipsHs4.Rows.Clear()

            hSDevice = ControllerV4.GetDeviceByRef(DevRef)
            Log("Device Relationship: " & hSDevice.Relationship.ToString, True, ELogType.Info)
            ' HS4 features are walked up to their owning device; anything else is treated as its
            ' own root and its associated devices listed as children.
            If hSDevice.Relationship = Devices.Identification.ERelationship.Feature Then
                If hSDevice.AssociatedDevices.Count <> 1 Then
                    Log("DevRef " & DevRef.ToString & " is a Feature but has " & hSDevice.AssociatedDevices.Count.ToString & " associated Devices", False, ELogType.Warning)
                    relationshipChildDevRef = DevRef
                End If

                ' A feature's first associated ref is taken as the root. For an empty set,
                ' ElementAtOrDefault yields 0, and that ref is then checked as the root node below.
                relationshipChildDevRef = hSDevice.AssociatedDevices.ElementAtOrDefault(0)
            Else
                relationshipChildDevRef = DevRef
            End If

            'Root Node
            ReDim rowArray(3)
            Dim hs4DevChild As HomeSeer.PluginSdk.Devices.HsDevice
            hs4DevChild = ControllerV4.GetDeviceByRef(relationshipChildDevRef)
            ' Here a missing root ends the whole method, so the Misc, Extra Data and Cats tabs
            ' keep the previous device's content; the Finally block still disposes the WebClient.
            If IsNothing(hs4DevChild) Then
                Log("Could not get the root node device for this device, terminating relationship processing for DevRef " & DevRef.ToString, False, ELogType.Warning)
                MsgBox("This Device Points to a Root Node that does not exist, looking for DevRef= " & relationshipChildDevRef.ToString, MsgBoxStyle.OkOnly, "briroRo")
                Exit Sub
            End If
            rowArray(0) = hs4DevChild.Relationship.ToString
            rowArray(1) = relationshipChildDevRef.ToString
            rowArray(2) = hs4DevChild.Name
            rowArray(3) = "Display"
            grdRelationshipsHs4.Rows.Add(rowArray)
            grdRelationshipsHs4.Rows(grdRelationshipsHs4.Rows.Count - 1).Cells(2).ToolTipText = hs4DevChild.Location2 & " " & hs4DevChild.Location & " " & hs4DevChild.Name

            Dim hs4ChildDevRefs As HashSet(Of Integer)

            ' Children come from the root's AssociatedDevices HashSet and appear in that set's
            ' enumeration order.
            hs4ChildDevRefs = hs4DevChild.AssociatedDevices
            Log("Number of Children: " & hs4ChildDevRefs.Count.ToString, True, ELogType.Info)
            For Each iChildDevRef As Integer In hs4ChildDevRefs
                ReDim rowArray(3)
                Try
                    hs4DevChild = ControllerV4.GetDeviceByRef(iChildDevRef)

                    If IsNothing(hs4DevChild) = False Then
                        rowArray(0) = hs4DevChild.Relationship.ToString
                        rowArray(1) = iChildDevRef.ToString
                        rowArray(2) = hs4DevChild.Name
                        rowArray(3) = "Display"
                        grdRelationshipsHs4.Rows.Add(rowArray)
                        grdRelationshipsHs4.Rows(grdRelationshipsHs4.Rows.Count - 1).Cells(2).ToolTipText = hs4DevChild.Location2 & " " & hs4DevChild.Location & " " & hs4DevChild.Name
                    Else

                        ' As with the legacy tree, a ref with no device still gets an "Error" row
                        ' so every associated ref is listed.
                        rowArray(0) = "Error"
                        rowArray(1) = iChildDevRef.ToString
                        rowArray(2) = "Error"
                        rowArray(3) = "Error"
                        Log("Could not get the child node device for this device, displaying errors", False, ELogType.Warning)
                        Log("     Associated Device DevRef= " & iChildDevRef.ToString, False, ELogType.Warning)

                        grdRelationshipsHs4.Rows.Add(rowArray)

                    End If

                Catch ex As Exception
                    Log("Exception processing Child Nodes, Parent DevRef=" & DevRef & "  Child DevRef=" & iChildDevRef, False, ELogType.Warning)
                    Log("   EX: " & ex.Message, False, ELogType.Warning)
                    rowArray(0) = "Error"
                    rowArray(1) = iChildDevRef.ToString
                    rowArray(2) = "Error"
                    rowArray(3) = "Error"
                    grdRelationshipsHs4.Rows.Add(rowArray)
                    grdRelationshipsHs4.Rows(grdRelationshipsHs4.Rows.Count - 1).Cells(2).ToolTipText = hs4DevChild.Location2 & " " & hs4DevChild.Location & " " & hs4DevChild.Name

                End Try

            Next
            'Make sure the Original Device is selected
            '-----------------------------------------------
            Log("Selecting the original device in the relationship grid", True, ELogType.Info)
            ' Same selection and scroll rule as the legacy grid: the selected device's row is
            ' highlighted with one row visible above it when possible.
            For Each rw As DataGridViewRow In grdRelationshipsHs4.Rows
                If CInt(rw.Cells(1).Value) = DevRef Then
                    grdRelationshipsHs4.ClearSelection()
                    grdRelationshipsHs4.Rows(rw.Index).Selected = True
                    If rw.Index > 0 Then
                        grdRelationshipsHs4.FirstDisplayedScrollingRowIndex = rw.Index - 1
                    Else
                        grdRelationshipsHs4.FirstDisplayedScrollingRowIndex = rw.Index
                    End If
                    Exit For
                End If
            Next

            'Misc
            '------------------------------------------
            Log("DisplayDefiveInfo  Misc Field", True, ELogType.Info)

            ' Each AddMiscItem call pairs a legacy flag or capability with its caption, and the
            ' call order sets the order of the list.
            lvMisc.Items.Clear()
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.AUTO_VOICE_COMMAND), "Voice Command")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.CONTROL_POPUP), "Control PopUp")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.HIDDEN), "Hidden")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.INCLUDE_POWERFAIL), "Include Power Fail")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.MYHS_DEVICE_CHANGE_NOTIFY), "MyHs Device Change Notify")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.NO_GRAPHICS_DISPLAY), "No Graphics Display")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.NO_LOG), "No Log")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.NO_STATUS_DISPLAY), "No Status Display")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.NO_STATUS_TRIGGER), "No Status Trigger")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.SET_DOES_NOT_CHANGE_LAST_CHANGE), "Set Does Not Change Last Change")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.SHOW_VALUES), "Show Values")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.STATUS_ONLY), "Status Only")
            AddMiscItem(dev.MISC_Check(Nothing, Enums.dvMISC.VOICE_COMMAND_CONFIRM), "Voice Command Confirm")
            AddMiscItem(dev.Status_Support(Nothing), "Status Support")
            AddMiscItem(dev.Can_Dim(Nothing), "Can Dim")

            ' LastMiscFieldSelected must index one of the items just added; an index past the end
            ' throws and ends the display through the outer Catch.
            lvMisc.Items(LastMiscFieldSelected).Selected = True

            dgvMiscHs4.Rows.Clear()

            ' Lists every EMiscFlag value with its number and name; flags set on this device are
            ' shown in red bold 9-point Tahoma so they stand out among the unset ones.
            For Each eMisc As HomeSeer.PluginSdk.Devices.EMiscFlag In System.Enum.GetValues(GetType(HomeSeer.PluginSdk.Devices.EMiscFlag))
                ReDim rowArray(2)
                rowArray(1) = (CInt(eMisc)).ToString
                rowArray(2) = eMisc.ToString
                dgvMiscHs4.Rows.Add(rowArray)
                dgvMiscHs4.Rows(dgvMiscHs4.RowCount - 1).Height = 18
                If ControllerV4.IsFlagOnRef(DevRef, eMisc) Then
                    dgvMiscHs4.Rows(dgvMiscHs4.RowCount - 1).Cells(2).Style.ForeColor = Color.Red
                    dgvMiscHs4.Rows(dgvMiscHs4.RowCount - 1).Cells(2).Style.Font = New Font("Tahoma", 9, FontStyle.Bold)
                    dgvMiscHs4.Rows(dgvMiscHs4.RowCount - 1).Cells(1).Style.ForeColor = Color.Red
                    dgvMiscHs4.Rows(dgvMiscHs4.RowCount - 1).Cells(1).Style.Font = New Font("Tahoma", 9, FontStyle.Bold)
                End If
            Next

            'Extra Data
            '-------------------------------------
            Log("DisplayDeviceInfo     Plugin Extra Data", True, ELogType.Info)

            Dim clsEd As HomeSeerAPI.PlugExtraData.clsPlugExtraData
            Dim sEdKeys() As String
            Dim oEDun() As Object
            Dim s As String
            lstExtraData.Items.Clear()

            ' Plugin extra data is read from the legacy device; with none the list stays empty
            ' except for being cleared.
            clsEd = dev.PlugExtraData_Get(LegacyApplication)

            If Not IsNothing(clsEd) Then
                lstExtraData.Items.Add("NAMED ITEMS")
                ' Named entries are listed as "  key=value", with GetPEDString turning each stored
                ' object into display text.
                sEdKeys = clsEd.GetNamedKeys
                Log("    DisplayDeviceInfo   Plugin Extra Data   PEDnamedKeys", True, ELogType.Info)
                If Not IsNothing(sEdKeys) Then
                    Log("    DisplayDeviceInfo    PEDnameKeys.Count=" & sEdKeys.Count.ToString, True, ELogType.Info)
                    For i = 0 To sEdKeys.Count - 1
                        s = GetPEDString(clsEd.GetNamed(sEdKeys(i)))
                        lstExtraData.Items.Add("  " & sEdKeys(i) & "=" + s)
                    Next
                End If
                lstExtraData.Items.Add(" ")
                lstExtraData.Items.Add("UNNAMED ITEMS")
                ' Unnamed entries follow under their own heading, listed by position, e.g. "
                ' 0=<value>".
                oEDun = clsEd.GetAllUnNamed
                If Not IsNothing(oEDun) Then


                    Log("    DisplayDeviceInfo    PEDunnamed.Count=" & oEDun.Count.ToString, True, ELogType.Info)

                    For i = 0 To oEDun.Count - 1
                        ' Each unnamed entry is guarded on its own, so one bad entry shows an
                        ' error text and the rest are still listed. Named entries above have no
                        ' such guard, and a failure there ends the display.
                        Try
                            s = GetPEDString(oEDun(i))
                        Catch ex As Exception
                            Log("    DisplayDeviceInfo    PEDunnamed Exception", False, ELogType.Warning)
                            Log("         EX=" & ex.Message, False, ELogType.Warning)
                            s = "ERROR OCCURRED OBTAINING UnNamed PED Entry"
                        End Try
                        lstExtraData.Items.Add("  " & i.ToString & "=" + s)
                    Next
                End If
            End If

            'Device Cats Tab
            '-----------------------------------------------
            lblCatCurrentDevice.Text = "(" & DevRef.ToString & ") " & lblFullName.Text
            ' The two category lists are refreshed last, each by its own method and given the ref.
            UpdateCatsListBox(DevRef)
            UpdateDeviceCatListBox(DevRef)

            Log("DisplayDeviceInfo Complete", True, ELogType.Info)

        Catch ex As Exception
            ' Any exception not handled above ends the display at that point; tabs filled before
            ' it show the new device and later ones keep their earlier content. The user is told
            ' which ref failed and the message text.
            Log("Exception in DisplayDeviceInfo", False, ELogType.Error)
            Log("Ex: " & ex.Message, False, ELogType.Error)
            MsgBox("Exception Displaying Information for DevRef " & DevRef.ToString & vbNewLine & vbNewLine & "Ex: " & ex.Message & vbNewLine & vbNewLine & "Please send debug output to welsalin (location of debug file shown in HS log)", MsgBoxStyle.OkOnly, "briroRo")

        Finally
            ' Runs on every exit path, including the early Exit Sub calls, so the WebClient is
            ' always released.
            picClient.Dispose()
        End Try


    End Sub


#End Region


End Class
