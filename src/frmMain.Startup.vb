' Brings the main window up at startup and connects it to a HomeSeer server. The Load handler only
' hides the form and starts a timer, and the timer's Tick does the real startup work. That work
' builds the master tab list, opens the debug log, and restores window geometry, column widths and
' tab order from user settings. It then connects to the server and calls the device, event, grid,
' dropdown and JSON setup routines in turn. Two connection helpers build an SCS TCP client on port
' 10400 for the HS3 or HS4 API and publish its service proxy into Globals. State is shared through
' Globals and My.Settings, so the order of steps matters: later steps read the server objects and
' the devices table that earlier steps set.
Imports System.IO
Imports Scheduler
Imports HomeSeer.PluginSdk.Logging
Imports HomeSeer.PluginSdk

Imports HSCF.Communication.Scs.Communication.EndPoints.Tcp
Imports HSCF.Communication.ScsServices.Client
Imports HSCF.Communication.ScsServices.Service
Imports HomeSeerAPI

Imports tenGlobalMethods

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Set by ConnectToHS4; its ServiceProxy becomes Globals.ControllerV4.
    ''' </summary>
    Public WithEvents HS4Client As HSCF.Communication.ScsServices.Client.IScsServiceClient(Of HomeSeer.PluginSdk.IHsController) ' the HS4 Client instance
    ''' <summary>
    ''' Set by ConnectToHS3; its ServiceProxy becomes Globals.LegacyApplication.
    ''' </summary>
    Public WithEvents HS3Client As HSCF.Communication.ScsServices.Client.IScsServiceClient(Of HomeSeerAPI.IHSApplication) ' the HS3 Client instance

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Builds an SCS TCP client for the IHSApplication interface at the saved IP address on port
    ''' 10400, connects it, and stores the proxy and its APIVersion in Globals. Each stage (create,
    ''' connect, state check, proxy read) logs its own message and returns False instead of
    ''' throwing, so callers only need to test the Boolean result.
    ''' </summary>
    Private Function ConnectToHS3() As Boolean
        Dim ipAddr As String = My.Settings.IpAddr

        '-------------------------------------
        Try
            HS3Client = ScsServiceClientBuilder.CreateClient(Of IHSApplication)(New ScsTcpEndPoint(ipAddr, 10400), Nothing)
        Catch ex As Exception
            Log("Exception creating HS3 Client=" & ex.Message, False, ELogType.Info)
            Return False
        End Try
        If IsNothing(HS3Client) Then
            Log("Could not create HS3Client", False, ELogType.Info)
            Return False
        End If

        Try
            HS3Client.Connect()
        Catch ex As Exception
            Log("Exception connecting to HS3Client=" & ex.Message, False, ELogType.Info)
            Return False
        End Try

        ' The state is checked as well as the exception, so a Connect that returns without
        ' reaching Connected still counts as a failure.
        If HS3Client.CommunicationState <> HSCF.Communication.Scs.Communication.CommunicationStates.Connected Then
            Log("Failed to connect to HS3Client, State=" & HS3Client.CommunicationState.ToString(), False, ELogType.Info)
            Return False
        End If

        Try
            ' Reading APIVersion is a call through the proxy, so a server that does not answer the
            ' interface fails here and returns False.
            Globals.LegacyApplication = HS3Client.ServiceProxy
            Globals.ApiVersion = Globals.LegacyApplication.APIVersion
        Catch ex As Exception
            Log("Exception retrieving hs object=" & ex.Message, False, ELogType.Info)
            Return False
        End Try

        If IsNothing(Globals.LegacyApplication) Then
            Return False
        Else
            Log("Successfully obtained hs object from either HS3 or HS4", True, ELogType.Info)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Follows the same create, connect, state-check and proxy-read sequence as ConnectToHS3, but
    ''' for the IHsController interface, storing the proxy in Globals.ControllerV4. It uses the same
    ''' settings address and port.
    ''' </summary>
    Private Function ConnectToHS4() As Boolean
        Dim ipAddr As String = My.Settings.IpAddr

        '-------------------------------------
        Try
            HS4Client = ScsServiceClientBuilder.CreateClient(Of IHsController)(New ScsTcpEndPoint(ipAddr, 10400), Nothing)
        Catch ex As Exception
            Log("Exception creating hs4Client=" & ex.Message, False, ELogType.Info)
            Return False
        End Try
        If IsNothing(HS4Client) Then
            Log("Creating HS4Client failed", False, ELogType.Info)
            Return False
        End If

        Try
            HS4Client.Connect()
        Catch ex As Exception
            Log("Exception connecting to HS4=" & ex.Message, False, ELogType.Info)
            Return False
        End Try

        '------------------------------------
        If HS4Client.CommunicationState <> HSCF.Communication.Scs.Communication.CommunicationStates.Connected Then
            Log("Failed to connect to HS4Client, State=" & HS4Client.CommunicationState.ToString(), False, ELogType.Info)
            Return False
        End If

        '------------------------------------
        Try
            Globals.ControllerV4 = HS4Client.ServiceProxy
            ' The inner Try gives an APIVersion failure its own log message, separate from a
            ' failure to read ServiceProxy; both paths return False.
            Try
                Globals.ApiVersion = Globals.ControllerV4.APIVersion
            Catch ex As Exception
                Log("Could not get ApiVersion using hs4 object, connection failed", False, ELogType.Info)
                Return False
            End Try

        Catch ex As Exception
            Log("Exception retrieving hs4 object=" & ex.Message, False, ELogType.Info)
            Return False
        End Try

        If IsNothing(Globals.ControllerV4) Then
            Return False
        Else
            Log("Successfully obtained hs4 object from HS4", True, ELogType.Info)
            Return True
        End If


    End Function

    ''' <summary>
    ''' Only marks startup as in progress, starts the startup stopwatch and hides the form at zero
    ''' opacity. All real initialization is deferred to tmrStartup's Tick.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.ProgramStartingUp = True
        Globals.StartupStopWatch.Start()

        Globals.MainFormInstance = Me
        Me.Hide()
        Me.Opacity = 0
        btnNewVersion.Hide()
        tmrStartup.Start()  'we are disabling the timer until the form loads Hopefully this gets around the screen flash on startup

    End Sub

    ''' <summary>
    ''' Runs the whole startup sequence once. Each later step depends on Globals and settings
    ''' prepared by the earlier ones.
    ''' </summary>
    Private Sub tmrStartup_Tick(sender As Object, e As EventArgs) Handles tmrStartup.Tick

        Dim DocumentPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Dim ApplicationPath As String = My.Application.Info.DirectoryPath

        ' The timer is stopped first so the Tick cannot fire again while this handler runs, since
        ' it pumps messages later through DoEvents.
        tmrStartup.Stop()
        ' Globals.TabPages is the master list that the TabOrder setting indexes into. Positions
        ' follow the Add order: index 0 is tabSummary, 10 is TabConnect and 13 is tabHelp.
        Globals.TabPages.Clear()

        Globals.TabPages.Add(tabSummary)
        Globals.TabPages.Add(tabDeviceFields)
        Globals.TabPages.Add(tabDeviceControl)
        Globals.TabPages.Add(tabStatusGraphics)
        Globals.TabPages.Add(TabString)
        Globals.TabPages.Add(TabRelationships)
        Globals.TabPages.Add(TabMisc)
        Globals.TabPages.Add(tabExtraData)
        Globals.TabPages.Add(tabCategories)
        Globals.TabPages.Add(tabEvents)
        Globals.TabPages.Add(TabConnect)
        Globals.TabPages.Add(tabLog)
        Globals.TabPages.Add(tabDeviceChanges)
        Globals.TabPages.Add(tabHelp)

        Globals.MainFormInstance = Me
        lblFullName.Text = ""
        Globals.MainFormInstance.Hide()
        Me.MinimumSize = New System.Drawing.Size(Globals.MinFormWidth, 485)
        Globals.GridFormInstance = New frmGrid
        Globals.GridFormInstance.Hide()
        Globals.GridFormInstance.MinimumSize = New System.Drawing.Size(770, 290)

        Try     ' must be done here instead of at start of program to get correct version number

            ' The debug file lives in the per-user application data folder, and the writer opened
            ' here is created fresh at each start.
            Globals.DebugFile = Application.UserAppDataPath & "\galteRelDEBUG.txt"
            Globals.DebugWriter = New StreamWriter(Globals.DebugFile)
            Log("briroRo Version " & Version() & " started", False, ELogType.Info)

        Catch ex As Exception
            Log("Error getting and saving file locations", False, ELogType.Info)
            Log("  Ex: " & ex.Message, False, ELogType.Info)
        End Try

        Log("Debug File located at:" & Globals.DebugFile, False, ELogType.Info)

        ' Upgrade pulls settings forward from the previous version. The flag is then cleared and
        ' saved so the copy happens only on the first run of a new version.
        If My.Settings.UpgradeSettings Then ' need to be after file locations are available
            My.Settings.Upgrade()
            My.Settings.UpgradeSettings = False
            My.Settings.Save()
            Log("New Version Detected.  Settings copied from prior version.", False, ELogType.Info)
        End If

        LoadCodeDatabase()  ' fill the code descriptions hash

        ' Geometry is restored while the form is still hidden and transparent, so the user does
        ' not see it jump.
        Me.Top = My.Settings.mfTop
        Me.Left = My.Settings.mfLeft
        Me.Height = My.Settings.mfHeight
        Me.Height = Me.Height - 1 ' ensures form resized if at galteRel's configured size
        Me.Height = Me.Height + 1 ' ensures form resized if at galteRel's configured size
        Me.Width = My.Settings.mfWidth
        Me.Width = Me.Width - 1 ' ensures form resized if at galteRel's configured size
        Me.Width = Me.Width + 1  ' ensures form resized if at galteRel's configured size


        ' Each comma-separated entry is the width of the column at the same index. For example,
        ' "120,80,200" sets columns 0, 1 and 2 to 120, 80 and 200 pixels. A non-numeric entry
        ' makes CInt throw.
        Dim parse() As String = My.Settings.SummaryGridColumnWidths.Split(Convert.ToChar(","))
        For intCol As Integer = 0 To parse.Length - 1
            Globals.MainFormInstance.grdSummary.Columns(intCol).Width = CInt(parse(intCol))
        Next

        parse = My.Settings.hsDeviceFieldsColumnWidths.Split(Convert.ToChar(","))
        For intCol As Integer = 0 To parse.Length - 1
            Globals.MainFormInstance.grdDeviceFieldsHs.Columns(intCol).Width = CInt(parse(intCol))
        Next

        parse = My.Settings.hs4DeviceFieldsColumnWidths.Split(Convert.ToChar(","))
        For intCol As Integer = 0 To parse.Length - 1
            Globals.MainFormInstance.grdDeviceFieldsHs4.Columns(intCol).Width = CInt(parse(intCol))
        Next


        btnWindows.Hide()
        Me.Opacity = 1
        Me.WindowState = FormWindowState.Normal

        ' A saved position can be negative, for example after a monitor change, so it is clamped
        ' to 0.
        If Me.Left < 0 Then Me.Left = 0
        If Me.Top < 0 Then Me.Top = 0

        ' TabOrder lists indexes into Globals.TabPages. For example, "0,10,11" shows Summary,
        ' Connect and Log in that order, and tabs whose index is absent are not shown.
        tabctrlDeviceInfo.TabPages.Clear()
        Dim intIndex As Integer
        Dim TabOrderList() As String
        TabOrderList = My.Settings.TabOrder.Split(Convert.ToChar(","))
        For Each strNextValue As String In TabOrderList
            intIndex = CInt(strNextValue)
            tabctrlDeviceInfo.TabPages.Add(Globals.TabPages(intIndex))
        Next

        Me.Show()

        ' The grid form gets the same one-pixel height and width nudge as the main form before its
        ' position and splitter are restored.
        Globals.GridFormInstance.Height = My.Settings.gfHeight
        Globals.GridFormInstance.Height = Globals.GridFormInstance.Height - 1
        Globals.GridFormInstance.Height = Globals.GridFormInstance.Height + 1
        Globals.GridFormInstance.Opacity = 1
        Globals.GridFormInstance.Width = My.Settings.gfWidth
        Globals.GridFormInstance.Width = Globals.GridFormInstance.Width - 1
        Globals.GridFormInstance.Width = Globals.GridFormInstance.Width + 1   ' ensures form is resized if unchanged due to galteRel default value
        Globals.GridFormInstance.Opacity = 1
        Globals.GridFormInstance.Left = My.Settings.gfLeft
        Globals.GridFormInstance.Top = My.Settings.gfTop
        Globals.GridFormInstance.scDevices.SplitterDistance = My.Settings.gfSplit
        Globals.GridFormInstance.chkSearchAll.Checked = My.Settings.SearchAll

        ' Feature column widths are parsed the same way as the main form's grids.
        Dim parseFeatures() As String = My.Settings.FeaturesGridColumnWidths.Split(Convert.ToChar(","))
        For intCol As Integer = 0 To parseFeatures.Length - 1
            Globals.GridFormInstance.grdFeatures.Columns(intCol).Width = CInt(parseFeatures(intCol))
        Next


        txtIpAddr.Text = My.Settings.IpAddr
        Globals.HsConnected = False
        tabctrlDeviceInfo.SelectedTab = TabConnect

        ' An address shorter than 5 characters is treated as not configured. The Connect tab stays
        ' selected with the error text shown, and the method returns before any device loading.
        If My.Settings.IpAddr.Length < 5 Then
            txtConnectError.Show()
            Exit Sub
        End If

        ' Repainting before ConnectToHs lets the visible form draw before the connection attempt
        ' blocks the UI thread.
        Me.Refresh()
        ConnectToHs()

        '----------------------------------------------
        If Not Globals.HsConnected Then
            ' On a failed connection, the debug file path is shown so the user can find the log,
            ' and the rest of startup is skipped.
            MsgBox("Debug File Location: " & vbCrLf & vbCrLf & Globals.DebugFile, MsgBoxStyle.OkOnly, "briroRo")
            Exit Sub
        End If

        '----------------------------------------------
        Log("Command Line Passed to briroRo: " & Environment.CommandLine, False, ELogType.Info)

        ' The test looks for "DIAG" anywhere in the full command line in any letter case, or a
        ' held Ctrl key. Both forms are hidden during diagnostic processing and shown again right
        ' after.
        If Environment.CommandLine.ToUpper.Contains("DIAG") Or My.Computer.Keyboard.CtrlKeyDown Then
            Globals.MainFormInstance.Hide()
            Globals.GridFormInstance.Hide()
            Log("Diagnostic Mode selected from command line or the CTRL key", False, ELogType.Info)
            DiagnosticModeProcessing()
        End If

        Globals.MainFormInstance.Show()
        Globals.GridFormInstance.Show()

        GetAllHs4Devices()

        GetAllHs4Events()


        '----------------------------------------------
        Dim strLocLabel As String = Globals.LegacyApplication.GetINISetting("Settings", "gLocLabel2", "", "")
        ' These HomeSeer INI values supply the user's names for the two location levels, and an
        ' empty string is the default.
        Globals.GridFormInstance.lblLocation2.Text = strLocLabel
        strLocLabel = Globals.LegacyApplication.GetINISetting("Settings", "gLocLabel", "", "")
        Globals.GridFormInstance.lblLocation.Text = strLocLabel

        Log("Initial Detailed Info gathered", True, ELogType.Info)
        '----------------------------------------------
        lvMisc.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        '----------------------------------------------

        tabctrlDeviceInfo.SelectedTab = tabSummary
        Me.Refresh()


        Log("Initializing Device String Web Control", True, ELogType.Info)

        Globals.BaseUrl = "http://" & My.Settings.IpAddr & ":" & Globals.LegacyApplication.GetINISetting("Settings", "gWebSvrPort", "80", "")
        ' A minimal page whose body holds one empty div with id MainDiv, styled with visible
        ' borders.
        Dim initializationText As String = "<HTML><HEAD><STYLE>td {border: 1px solid black;}body {border: 5px solid blue;}</STYLE></HEAD>" &
                                               "<BODY   bgcolor='#ffffff' oncontextmenu='return false;'>" &
                                               "<DIV id='MainDiv'></DIV></BODY></HTML>"

        ' The flag is cleared before DocumentText is assigned, so the wait loop below only ends on
        ' the completion of this load.
        Globals.DocumentLoaded = False

        Log("Start Navigate", True, ELogType.Info)

        webDevString.DocumentText = initializationText

        Log("End Navigate", True, ELogType.Info)

        ' Waits at most 10 passes of 100 ms (about one second), pumping messages each time, and
        ' then continues even if the document never reports loaded.
        Dim TimerLoop As Integer = 10       ' added timer to eliminate an occasional lockup on load, see Globals.DocumentLoaded Event code
        While Not Globals.DocumentLoaded
            Application.DoEvents()
            System.Threading.Thread.Sleep(100)
            TimerLoop -= 1
            If TimerLoop < 1 Then
                Exit While
            End If
        End While

        Log("Documented Loaded Complete", True, ELogType.Info)

        ' The control's size is recorded only after the document has loaded or the wait has timed
        ' out.
        Globals.WebControlHeight = webDevString.Height
        Globals.WebControlWidth = webDevString.Width

        Log("Device String Web Control Initialized", True, ELogType.Info)

        '**********************  Check to show "New Version is Release"  **********************
        Try
            ' The first element of the published version is compared numerically with Version().
            ' For example, "3.2" against "3.1" shows the button reading "Version 3.2 is
            ' Available". Any conversion or lookup failure is logged and leaves the button hidden.
            Dim parseVersion() As String = GetCurrentVersion("briroRo")
            Dim ProgramVersion As String = Version()
            If CDbl(parseVersion(0)) > CDbl(ProgramVersion) Then
                btnNewVersion.Text = "Version " & parseVersion(0).Trim & " is Available"
                btnNewVersion.Show()

            End If

        Catch ex As Exception
            Log("Error comparing program version to current version", False, ELogType.Info)
            Log("  Ex: " & ex.Message, False, ELogType.Info)
        End Try

        ' The grid form's restored position is clamped the same way as the main form's before it
        ' is shown.
        If Globals.GridFormInstance.Left < 0 Then Globals.GridFormInstance.Left = 0
        If Globals.GridFormInstance.Top < 0 Then Globals.GridFormInstance.Top = 0
        Globals.GridFormInstance.Show()

        Me.Text = "galteRel " & Version()
        txtScriptName.Text = My.Settings.ScriptName
        txtScriptParms.Text = My.Settings.ScriptParms
        txtScriptEntryPoint.Text = My.Settings.ScriptEntryPoint
        Globals.GridFormInstance.chkShowFeatures.Checked = My.Settings.ShowFeatures
        cboCode.SelectedIndex = My.Settings.Code

        ' A single hidden value-selection form is created here, with a back-reference to this
        ' form.
        SelectValueform = New frmSelectValue
        SelectValueform.MainForm = Me
        SelectValueform.Hide()
        lblWarning.Hide()

        ' Applies the saved WindowsLocked state to the lock icon, its tooltip and the grid form's
        ' taskbar visibility.
        LockUnlockWindows()

        LoadDeviceFieldsGridHs()
        LoadDeviceFieldsGridHs4()
        TTonReset.SetToolTip(Globals.GridFormInstance.btnResetFilters, "Reset Device Filters") '  tooltip used to save space on small screens
        TTonSave.SetToolTip(Globals.GridFormInstance.btnSaveDevices, "Save Device Listing to CSV File")
        Log("Ready to Load Devices Grid", True, ELogType.Info)

        ' Builds the devices table, view and dropdowns, which the dropdown restoration below
        ' depends on.
        LoadDevicesGrid()

        ' Each dropdown first defaults to item 0, then selects the first item whose trimmed,
        ' upper-cased text equals the saved value. If nothing matches, item 0 stays selected.
        Globals.GridFormInstance.cboLocation2.SelectedIndex = 0
        For intLoop As Integer = 0 To Globals.GridFormInstance.cboLocation2.Items.Count - 1
            If Globals.GridFormInstance.cboLocation2.Items(intLoop).ToString.Trim.ToUpper = My.Settings.Location2.Trim.ToUpper Then
                Globals.GridFormInstance.cboLocation2.SelectedIndex = intLoop
                Exit For
            End If
        Next

        Globals.GridFormInstance.cboLocation1.SelectedIndex = 0
        For intLoop As Integer = 0 To Globals.GridFormInstance.cboLocation1.Items.Count - 1
            If Globals.GridFormInstance.cboLocation1.Items(intLoop).ToString.Trim.ToUpper = My.Settings.Location1.Trim.ToUpper Then
                Globals.GridFormInstance.cboLocation1.SelectedIndex = intLoop
                Exit For
            End If
        Next

        Globals.GridFormInstance.cboCategories.SelectedIndex = 0
        For intLoop As Integer = 0 To Globals.GridFormInstance.cboCategories.Items.Count - 1
            If Globals.GridFormInstance.cboCategories.Items(intLoop).ToString.Trim.ToUpper = My.Settings.Category.Trim.ToUpper Then
                Globals.GridFormInstance.cboCategories.SelectedIndex = intLoop
                Exit For
            End If
        Next

        Log("Dropdown Initial Selections Set", True, ELogType.Info)
        ' SavedSort is a DataView sort expression, applied to the view before the first filter
        ' pass.
        Globals.dvDevices.Sort = My.Settings.SavedSort  ' need to set Collist after the call to contextmenustrip1_click
        FilterDeviceGrid()
        Log("Initial Filter of Grid Completed", True, ELogType.Info)

        ' The saved device is only restored if its ref is still a key in colDevices; otherwise no
        ' device details are displayed.
        Globals.CurrentDevRef = My.Settings.SavedDevRef
        If Globals.colDevices.Keys.Contains(Globals.CurrentDevRef) Then
            ScrollToCurrentDevice()
            Log("Saved Device Scrolled to in Devices Grid", True, ELogType.Info)
            DisplayDeviceInfo()
            PopulateFeaturesGrid(Globals.CurrentDevRef)
            Log("Initial Device Information Populated on all Tabs", True, ELogType.Info)
        End If

        ' Column 0 takes the second location label and column 1 the first, matching the location
        ' dropdowns above.
        Dim LocLabel2 As String = Globals.LegacyApplication.GetINISetting("Settings", "gLocLabel2", "", "")
        Globals.GridFormInstance.grdDevices.Columns(0).HeaderText = LocLabel2
        LocLabel2 = Globals.LegacyApplication.GetINISetting("Settings", "gLocLabel", "", "")
        Globals.GridFormInstance.grdDevices.Columns(1).HeaderText = LocLabel2

        ' Each key holds a device and a feature name joined by "~". The value is split into
        ' 4-character groups separated by spaces, so "01230456" is listed as "[ 0123 0456 ]".
        For Each KeyPair As KeyValuePair(Of String, String) In Globals.DuplicateNames
            LocLabel2 = ""
            For intLoop As Integer = 0 To KeyPair.Value.Length - 1 Step 4
                LocLabel2 &= KeyPair.Value.Substring(intLoop, 4) & " "
            Next
            parse = KeyPair.Key.Split(Convert.ToChar("~"))
            Dim strParseLine As String = "DEVICE=" & parse(0) & "   FEATURE=" & parse(1)
            lstDuplicateNames.Items.Add(strParseLine & "   [ " & LocLabel2 & "]")
        Next

        ' Only the first argument after the executable path is passed on.
        Dim CommandArgs() As String = Environment.GetCommandLineArgs
        If CommandArgs.Length > 1 Then HandleCommandLine(CommandArgs(1))


        ' Feature column widths are applied again after the grid has been loaded and any command
        ' line has been handled.
        parseFeatures = My.Settings.FeaturesGridColumnWidths.Split(Convert.ToChar(","))
        For intCol As Integer = 0 To parseFeatures.Length - 1
            Globals.GridFormInstance.grdFeatures.Columns(intCol).Width = CInt(parseFeatures(intCol))
        Next


        Try     'write ts4 location to documents folder
            ' The file holds the full path of the running executable. A failure is reported in a
            ' message box, and startup carries on.
            System.IO.File.WriteAllText(DocumentPath & "\briroRoLocation.txt", ApplicationPath & "\briroRo.exe")
        Catch uaEx As UnauthorizedAccessException
            MessageBox.Show("Unauthorized Access Exception saving galteRel location, you do not have permissions to save to the Documents folder." & vbCrLf & vbCrLf & "Exception: " & uaEx.Message & vbCrLf & vbCrLf & "Press OK to continue.", "Saving galteRel Location")
        Catch ex As Exception
            MessageBox.Show("Exception saving galteRel location: " & ex.Message)
        End Try


        ' Change detection always starts at None, whatever was chosen in the previous session.
        cboChangesToDetect.SelectedIndex = DeviceChangesMode.None
        chkValueChangesOnly.Checked = My.Settings.ValueChangesOnly

        Globals.JsonUrl = Globals.BaseUrl & "/json?request="
        Log("JSON URL: " & Globals.JsonUrl, True, ELogType.Info)

        ' JSON is marked disabled until the hsversion probe succeeds. A reply of 5 characters or
        ' fewer counts as no answer.
        Globals.JsonEnabled = False
        Dim FirstJsonCall As String = JsonCall(Globals.JsonUrl & "hsversion")
        If FirstJsonCall.Length > 5 Then
            Dim parseResults() As String = FirstJsonCall.Split(Convert.ToChar(","))
            ' A reply whose first comma-separated field is "ERROR" means the server answered but
            ' refused; the second field holds the reason.
            If parseResults(0).Trim.ToUpper = "ERROR" Then
                Log("HS Error Connecting to JSON: " & parseResults(1), False, ELogType.Error)
                Globals.JsonEnabled = False
            Else
                Log("HS JSON connection successful", False, ELogType.Info)
                Globals.JsonEnabled = True
                lblJsonDisabled.Hide() ' is hidden at design time
                cboChangesToDetect.Show()
                btnRefresh.Hide()
                ' Polling only starts once the probe succeeds, with the device count captured
                ' first as the starting reference.
                tmrJson.Interval = Globals.JsonInterval
                Globals.HsDeviceCount = GetDeviceCount()
                tmrJson.Start()
            End If

        Else
            ' With no answer, the change-detection selector is hidden, the manual Refresh button
            ' is shown, and the polling timer is stopped.
            If Globals.JsonEnabled = False Then
                Log("Inital Json call failed, Device Change Logging Disabled", False, ELogType.Error)
                Globals.JsonEnabled = False
                lblJsonDisabled.Show()
                cboChangesToDetect.Hide()
                btnRefresh.Show()
                tmrJson.Stop()
            End If
        End If

        '---------start of Blocked / Selected refs, saved to settings string collections----------
        If Not IsNothing(My.Settings.BlockedRefs) Then
            For Each Value As String In My.Settings.BlockedRefs
                Globals.BlockedRefs.Add(CInt(Value))
            Next
        End If

        If Not IsNothing(My.Settings.SelectedRefs) Then
            For Each Value As String In My.Settings.SelectedRefs
                Globals.SelectedRefs.Add(CInt(Value))
            Next
        End If

        '-------------blocked / selected refs-------------------
        Globals.DeviceChangesForm = New frmDeviceChanges
        ' The device-changes form is built only after the blocked and selected ref lists have been
        ' restored.
        Globals.DeviceChangesForm.Hide()
        Globals.DeviceChangesForm.PopulateDeviceChangeSelectionGrids()

        Log("briroRo Startup Complete", False, ELogType.Info)

        ' ProgramStartingUp is cleared only when startup runs to the end; the early exits above
        ' leave it set.
        Globals.ProgramStartingUp = False
        Globals.StartupStopWatch.Stop()

        tabLog.Text = "Log"
        ' The Log tab text is reset and its blink timer started once startup has finished.
        tmrBlinkLog.Start()

    End Sub

    ''' <summary>
    ''' Builds the devices table, wraps it in a DataView, restores the saved search text before the
    ''' first fill of the grid, and then fills the dropdowns. The console lines print elapsed
    ''' startup milliseconds for timing.
    ''' </summary>
    Private Sub LoadDevicesGrid()

        Globals.dtDevices = LoadDevicesTable()
        Log("Devices Table Loaded", True, ELogType.Info)

        Globals.dvDevices = New DataView(Globals.dtDevices)
        Log("Devices Table View Created", True, ELogType.Info)


        Globals.GridFormInstance.txtSearch.Text = My.Settings.SearchString
        Console.WriteLine("e BigSW= " & Globals.StartupStopWatch.ElapsedMilliseconds.ToString)
        DataViewToGrid()
        Log("Initial View to Grid Completed", True, ELogType.Info)
        Console.WriteLine("f BigSW= " & Globals.StartupStopWatch.ElapsedMilliseconds.ToString)

        LoadDropDowns()
        Log("DropDowns Populated", True, ELogType.Info)

    End Sub

    ''' <summary>
    ''' The saved WindowsLocked setting picks the icon and tooltip text. When the windows are
    ''' locked, the grid form is kept out of the taskbar.
    ''' </summary>
    Private Sub LockUnlockWindows()
        If My.Settings.WindowsLocked Then
            picLockWindows.Image = My.Resources.locked
            tipForControls.SetToolTip(Me.picLockWindows, "Click to Unlock Selection/Windows Sync")
            Globals.GridFormInstance.ShowInTaskbar = False
        Else
            picLockWindows.Image = My.Resources.unlocked
            tipForControls.SetToolTip(Me.picLockWindows, "Click to Lock Selection/Windows Sync")
            Globals.GridFormInstance.ShowInTaskbar = True
        End If
    End Sub

    Friend ClipName As String = ""
    Private ClipDevRef As String = " " ' need all fields to be longer than empty string and maybe shorter than "

    Private ShuttingDown As Boolean = False

    ''' <summary>
    ''' Attached to the grid form's reset and save buttons during startup.
    ''' </summary>
    Private WithEvents TTonReset As New ToolTip
    Private WithEvents TTonSave As New ToolTip
    Friend WithEvents TTonEventCopy As New ToolTip


End Class
