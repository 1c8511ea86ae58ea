Partial Class frmMain
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tmrStartup = New System.Windows.Forms.Timer(Me.components)
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.webDevString = New System.Windows.Forms.WebBrowser()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtString = New System.Windows.Forms.TextBox()
        Me.picString = New System.Windows.Forms.PictureBox()
        Me.TabString = New System.Windows.Forms.TabPage()
        Me.grdRelationships = New System.Windows.Forms.DataGridView()
        Me.colNode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDevRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDisplay = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.TabRelationships = New System.Windows.Forms.TabPage()
        Me.tabCtrlRelationships = New System.Windows.Forms.TabControl()
        Me.tabPageHsRelationships = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tabPageHs4Relationships = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grdRelationshipsHs4 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnRunScript = New System.Windows.Forms.Button()
        Me.txtScriptName = New System.Windows.Forms.TextBox()
        Me.txtScriptParms = New System.Windows.Forms.TextBox()
        Me.tabExtraData = New System.Windows.Forms.TabPage()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lstExtraData = New System.Windows.Forms.ListBox()
        Me.picCopy = New System.Windows.Forms.PictureBox()
        Me.TabConnect = New System.Windows.Forms.TabPage()
        Me.prgLoadDevices = New System.Windows.Forms.ProgressBar()
        Me.txtConnectError = New System.Windows.Forms.TextBox()
        Me.lblConnected = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtIpAddr = New System.Windows.Forms.TextBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.TabMisc = New System.Windows.Forms.TabPage()
        Me.tabMiscProperties = New System.Windows.Forms.TabControl()
        Me.tabPgHs = New System.Windows.Forms.TabPage()
        Me.lvMisc = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.picMisc = New System.Windows.Forms.PictureBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tabPgHs4 = New System.Windows.Forms.TabPage()
        Me.dgvMiscHs4 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colMiscHs4Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMiscHs4Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lstDuplicateNames = New System.Windows.Forms.ListBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtScriptEntryPoint = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tabctrlDeviceInfo = New System.Windows.Forms.TabControl()
        Me.tabSummary = New System.Windows.Forms.TabPage()
        Me.grdSummary = New System.Windows.Forms.DataGridView()
        Me.colSummaryCopy = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colSummaryCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSummaryValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSummaryClipname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsDeviceChanges = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmBlockThisDevice = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClearGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabDeviceFields = New System.Windows.Forms.TabPage()
        Me.tabctlDeviceFields = New System.Windows.Forms.TabControl()
        Me.tabDeviceFieldsHs = New System.Windows.Forms.TabPage()
        Me.grdDeviceFieldsHs = New System.Windows.Forms.DataGridView()
        Me.colDeviceFieldsHsIcons = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colDeviceFieldsHsField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeviceFieldsHsValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabDeviceFieldsHs4 = New System.Windows.Forms.TabPage()
        Me.grdDeviceFieldsHs4 = New System.Windows.Forms.DataGridView()
        Me.colDeviceFieldsHs4Icons = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colDeviceFieldsHs4Field = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeviceFieldsHs4Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabDeviceControl = New System.Windows.Forms.TabPage()
        Me.tabctrlDeviceControl = New System.Windows.Forms.TabControl()
        Me.tabCapiControls = New System.Windows.Forms.TabPage()
        Me.txtCAPIValue = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCAPIStatus = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.grdCapi = New System.Windows.Forms.DataGridView()
        Me.colCopy = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colExecute = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLabel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colControlType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.picCAPIValue = New System.Windows.Forms.PictureBox()
        Me.picControlUse = New System.Windows.Forms.PictureBox()
        Me.lstControlUse = New System.Windows.Forms.ListBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.picCAPIStatus = New System.Windows.Forms.PictureBox()
        Me.tabHs4Controls = New System.Windows.Forms.TabPage()
        Me.lblStatusControlDisplayedString = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdStatusControls = New System.Windows.Forms.DataGridView()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDivider = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colControlUse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colControlUseCopy = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colControlUseExecute = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.tabStatusGraphics = New System.Windows.Forms.TabPage()
        Me.tabctrlStatusGraphics = New System.Windows.Forms.TabControl()
        Me.tabHsPairs = New System.Windows.Forms.TabPage()
        Me.lblGraphicText = New System.Windows.Forms.Label()
        Me.lblNoGraphic = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.picValueGraphic = New System.Windows.Forms.PictureBox()
        Me.picStatusImage = New System.Windows.Forms.PictureBox()
        Me.picValue = New System.Windows.Forms.PictureBox()
        Me.picStatus = New System.Windows.Forms.PictureBox()
        Me.lstVsPairs = New System.Windows.Forms.ListBox()
        Me.tabHs4StatusGraphics = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.picGraphic = New System.Windows.Forms.PictureBox()
        Me.lblLabel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblHs4Value = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grdStatusGraphics = New System.Windows.Forms.DataGridView()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGraphic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImage = New System.Windows.Forms.DataGridViewImageColumn()
        Me.tabCategories = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnCatRemoveDeviceFromCategory = New System.Windows.Forms.Button()
        Me.txtCatCategoryToAdd = New System.Windows.Forms.TextBox()
        Me.btnCatAddCategory = New System.Windows.Forms.Button()
        Me.btnCatDeleteCategory = New System.Windows.Forms.Button()
        Me.btnCatAddDeviceToCategory = New System.Windows.Forms.Button()
        Me.lblCatSelectedCat = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lstCatDevicesInCategory = New System.Windows.Forms.ListBox()
        Me.btnCatRemoveCategory = New System.Windows.Forms.Button()
        Me.lstCatAllCats = New System.Windows.Forms.ListBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lstCatDevCats = New System.Windows.Forms.ListBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblCatCurrentDevice = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.tabEvents = New System.Windows.Forms.TabPage()
        Me.grdEvents = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEventRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGroupId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEnabled = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colTriggerEvent = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colEventsEdit = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.tabLog = New System.Windows.Forms.TabPage()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.tabDeviceChanges = New System.Windows.Forms.TabPage()
        Me.btnClearDevChangesGrid = New System.Windows.Forms.Button()
        Me.txtQueueLength = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblNumberOfBlockedRefs = New System.Windows.Forms.Label()
        Me.btnBlockedRefs = New System.Windows.Forms.Button()
        Me.lblJsonDisabled = New System.Windows.Forms.Label()
        Me.txtPerSec = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnFreezeLog = New System.Windows.Forms.Button()
        Me.chkValueChangesOnly = New System.Windows.Forms.CheckBox()
        Me.lblTypeOfChanges = New System.Windows.Forms.Label()
        Me.grdDeviceChanges = New System.Windows.Forms.DataGridView()
        Me.colTimeChanged = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeviceRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeviceName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeviceValueOld = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeviceValueNew = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeviceStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeviceString = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboChangesToDetect = New System.Windows.Forms.ComboBox()
        Me.tabHelp = New System.Windows.Forms.TabPage()
        Me.btnHS3Help = New System.Windows.Forms.Button()
        Me.btnHelpHS4API = New System.Windows.Forms.Button()
        Me.btnHelpGalterel = New System.Windows.Forms.Button()
        Me.dlgCsvFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.TTonBridIcon = New System.Windows.Forms.ToolTip(Me.components)
        Me.tipDeviceInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.tipDebugFile = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrChangeDevice = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblClipLabel = New System.Windows.Forms.Label()
        Me.lblMessages = New System.Windows.Forms.Label()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblIpAddress = New System.Windows.Forms.Label()
        Me.btnNewVersion = New System.Windows.Forms.Button()
        Me.lblDevReference = New System.Windows.Forms.Label()
        Me.lblFullName = New System.Windows.Forms.Label()
        Me.lblClipboard = New System.Windows.Forms.TextBox()
        Me.cboCode = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.tmrBlinkLog = New System.Windows.Forms.Timer(Me.components)
        Me.btnWindows = New System.Windows.Forms.Button()
        Me.tmrJson = New System.Windows.Forms.Timer(Me.components)
        Me.picSelectionWindow = New System.Windows.Forms.PictureBox()
        Me.lblMoveTabsLeft = New System.Windows.Forms.Label()
        Me.lblMoveTabRight = New System.Windows.Forms.Label()
        Me.tipForControls = New System.Windows.Forms.ToolTip(Me.components)
        Me.picLockWindows = New System.Windows.Forms.PictureBox()
        Me.Panel2.SuspendLayout()
        CType(Me.picString, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabString.SuspendLayout()
        CType(Me.grdRelationships, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabRelationships.SuspendLayout()
        Me.tabCtrlRelationships.SuspendLayout()
        Me.tabPageHsRelationships.SuspendLayout()
        Me.tabPageHs4Relationships.SuspendLayout()
        CType(Me.grdRelationshipsHs4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabExtraData.SuspendLayout()
        CType(Me.picCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabConnect.SuspendLayout()
        Me.TabMisc.SuspendLayout()
        Me.tabMiscProperties.SuspendLayout()
        Me.tabPgHs.SuspendLayout()
        CType(Me.picMisc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPgHs4.SuspendLayout()
        CType(Me.dgvMiscHs4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabctrlDeviceInfo.SuspendLayout()
        Me.tabSummary.SuspendLayout()
        CType(Me.grdSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDeviceChanges.SuspendLayout()
        Me.tabDeviceFields.SuspendLayout()
        Me.tabctlDeviceFields.SuspendLayout()
        Me.tabDeviceFieldsHs.SuspendLayout()
        CType(Me.grdDeviceFieldsHs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDeviceFieldsHs4.SuspendLayout()
        CType(Me.grdDeviceFieldsHs4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDeviceControl.SuspendLayout()
        Me.tabctrlDeviceControl.SuspendLayout()
        Me.tabCapiControls.SuspendLayout()
        CType(Me.grdCapi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCAPIValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picControlUse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCAPIStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHs4Controls.SuspendLayout()
        CType(Me.grdStatusControls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabStatusGraphics.SuspendLayout()
        Me.tabctrlStatusGraphics.SuspendLayout()
        Me.tabHsPairs.SuspendLayout()
        CType(Me.picValueGraphic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStatusImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHs4StatusGraphics.SuspendLayout()
        CType(Me.picGraphic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdStatusGraphics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCategories.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEvents.SuspendLayout()
        CType(Me.grdEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLog.SuspendLayout()
        Me.tabDeviceChanges.SuspendLayout()
        CType(Me.grdDeviceChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHelp.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picSelectionWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLockWindows, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrStartup
        '
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(20, 260)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(266, 25)
        Me.Label36.TabIndex = 118
        Me.Label36.Text = "Web Display of DeviceString:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.webDevString)
        Me.Panel2.Location = New System.Drawing.Point(22, 287)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1315, 388)
        Me.Panel2.TabIndex = 117
        '
        'webDevString
        '
        Me.webDevString.IsWebBrowserContextMenuEnabled = False
        Me.webDevString.Location = New System.Drawing.Point(1, 3)
        Me.webDevString.MinimumSize = New System.Drawing.Size(18, 19)
        Me.webDevString.Name = "webDevString"
        Me.webDevString.Size = New System.Drawing.Size(1325, 265)
        Me.webDevString.TabIndex = 116
        Me.webDevString.Tag = "           "
        Me.webDevString.Url = New System.Uri("", System.UriKind.Relative)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(75, 39)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(129, 25)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "DeviceString:"
        '
        'txtString
        '
        Me.txtString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtString.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtString.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtString.Location = New System.Drawing.Point(86, 70)
        Me.txtString.Margin = New System.Windows.Forms.Padding(6)
        Me.txtString.Multiline = True
        Me.txtString.Name = "txtString"
        Me.txtString.ReadOnly = True
        Me.txtString.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtString.Size = New System.Drawing.Size(910, 168)
        Me.txtString.TabIndex = 33
        '
        'picString
        '
        Me.picString.Image = CType(resources.GetObject("picString.Image"), System.Drawing.Image)
        Me.picString.Location = New System.Drawing.Point(19, 24)
        Me.picString.Margin = New System.Windows.Forms.Padding(6)
        Me.picString.Name = "picString"
        Me.picString.Size = New System.Drawing.Size(59, 40)
        Me.picString.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picString.TabIndex = 32
        Me.picString.TabStop = False
        '
        'TabString
        '
        Me.TabString.Controls.Add(Me.Label36)
        Me.TabString.Controls.Add(Me.Panel2)
        Me.TabString.Controls.Add(Me.Label7)
        Me.TabString.Controls.Add(Me.txtString)
        Me.TabString.Controls.Add(Me.picString)
        Me.TabString.Location = New System.Drawing.Point(4, 33)
        Me.TabString.Name = "TabString"
        Me.TabString.Padding = New System.Windows.Forms.Padding(3)
        Me.TabString.Size = New System.Drawing.Size(1432, 595)
        Me.TabString.TabIndex = 3
        Me.TabString.Text = "String"
        Me.TabString.UseVisualStyleBackColor = True
        '
        'grdRelationships
        '
        Me.grdRelationships.AllowUserToAddRows = False
        Me.grdRelationships.AllowUserToDeleteRows = False
        Me.grdRelationships.AllowUserToResizeColumns = False
        Me.grdRelationships.AllowUserToResizeRows = False
        Me.grdRelationships.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRelationships.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdRelationships.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdRelationships.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRelationships.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdRelationships.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRelationships.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNode, Me.colDevRef, Me.colName, Me.colDisplay})
        Me.grdRelationships.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdRelationships.Location = New System.Drawing.Point(8, 34)
        Me.grdRelationships.Margin = New System.Windows.Forms.Padding(6)
        Me.grdRelationships.Name = "grdRelationships"
        Me.grdRelationships.ReadOnly = True
        Me.grdRelationships.RowHeadersVisible = False
        Me.grdRelationships.RowHeadersWidth = 82
        Me.grdRelationships.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdRelationships.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRelationships.Size = New System.Drawing.Size(1400, 497)
        Me.grdRelationships.TabIndex = 62
        '
        'colNode
        '
        Me.colNode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colNode.HeaderText = "Relationship"
        Me.colNode.MinimumWidth = 10
        Me.colNode.Name = "colNode"
        Me.colNode.ReadOnly = True
        Me.colNode.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colNode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNode.Width = 75
        '
        'colDevRef
        '
        Me.colDevRef.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colDevRef.HeaderText = "Ref"
        Me.colDevRef.MinimumWidth = 10
        Me.colDevRef.Name = "colDevRef"
        Me.colDevRef.ReadOnly = True
        Me.colDevRef.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDevRef.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDevRef.Width = 40
        '
        'colName
        '
        Me.colName.HeaderText = "Device Name"
        Me.colName.MinimumWidth = 10
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.Width = 181
        '
        'colDisplay
        '
        Me.colDisplay.HeaderText = "Display"
        Me.colDisplay.MinimumWidth = 10
        Me.colDisplay.Name = "colDisplay"
        Me.colDisplay.ReadOnly = True
        Me.colDisplay.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colDisplay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colDisplay.Width = 124
        '
        'TabRelationships
        '
        Me.TabRelationships.Controls.Add(Me.tabCtrlRelationships)
        Me.TabRelationships.Location = New System.Drawing.Point(4, 33)
        Me.TabRelationships.Name = "TabRelationships"
        Me.TabRelationships.Padding = New System.Windows.Forms.Padding(3)
        Me.TabRelationships.Size = New System.Drawing.Size(1432, 595)
        Me.TabRelationships.TabIndex = 4
        Me.TabRelationships.Text = "Relationships"
        Me.TabRelationships.UseVisualStyleBackColor = True
        '
        'tabCtrlRelationships
        '
        Me.tabCtrlRelationships.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabCtrlRelationships.Controls.Add(Me.tabPageHsRelationships)
        Me.tabCtrlRelationships.Controls.Add(Me.tabPageHs4Relationships)
        Me.tabCtrlRelationships.Location = New System.Drawing.Point(3, 0)
        Me.tabCtrlRelationships.Name = "tabCtrlRelationships"
        Me.tabCtrlRelationships.SelectedIndex = 0
        Me.tabCtrlRelationships.Size = New System.Drawing.Size(1424, 575)
        Me.tabCtrlRelationships.TabIndex = 64
        '
        'tabPageHsRelationships
        '
        Me.tabPageHsRelationships.Controls.Add(Me.Label18)
        Me.tabPageHsRelationships.Controls.Add(Me.grdRelationships)
        Me.tabPageHsRelationships.Location = New System.Drawing.Point(4, 33)
        Me.tabPageHsRelationships.Name = "tabPageHsRelationships"
        Me.tabPageHsRelationships.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageHsRelationships.Size = New System.Drawing.Size(1416, 538)
        Me.tabPageHsRelationships.TabIndex = 0
        Me.tabPageHsRelationships.Text = "hs (IHSApplication)"
        Me.tabPageHsRelationships.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 3)
        Me.Label18.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(141, 25)
        Me.Label18.TabIndex = 63
        Me.Label18.Tag = " "
        Me.Label18.Text = "Relationships"
        '
        'tabPageHs4Relationships
        '
        Me.tabPageHs4Relationships.Controls.Add(Me.Label9)
        Me.tabPageHs4Relationships.Controls.Add(Me.grdRelationshipsHs4)
        Me.tabPageHs4Relationships.Location = New System.Drawing.Point(4, 33)
        Me.tabPageHs4Relationships.Name = "tabPageHs4Relationships"
        Me.tabPageHs4Relationships.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageHs4Relationships.Size = New System.Drawing.Size(1416, 538)
        Me.tabPageHs4Relationships.TabIndex = 1
        Me.tabPageHs4Relationships.Text = "hs4 (IHsController)"
        Me.tabPageHs4Relationships.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 6)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(141, 25)
        Me.Label9.TabIndex = 65
        Me.Label9.Tag = " "
        Me.Label9.Text = "Relationships"
        '
        'grdRelationshipsHs4
        '
        Me.grdRelationshipsHs4.AllowUserToAddRows = False
        Me.grdRelationshipsHs4.AllowUserToDeleteRows = False
        Me.grdRelationshipsHs4.AllowUserToResizeColumns = False
        Me.grdRelationshipsHs4.AllowUserToResizeRows = False
        Me.grdRelationshipsHs4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRelationshipsHs4.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdRelationshipsHs4.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdRelationshipsHs4.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRelationshipsHs4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdRelationshipsHs4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRelationshipsHs4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewButtonColumn2})
        Me.grdRelationshipsHs4.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdRelationshipsHs4.Location = New System.Drawing.Point(8, 36)
        Me.grdRelationshipsHs4.Margin = New System.Windows.Forms.Padding(6)
        Me.grdRelationshipsHs4.Name = "grdRelationshipsHs4"
        Me.grdRelationshipsHs4.ReadOnly = True
        Me.grdRelationshipsHs4.RowHeadersVisible = False
        Me.grdRelationshipsHs4.RowHeadersWidth = 82
        Me.grdRelationshipsHs4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdRelationshipsHs4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRelationshipsHs4.Size = New System.Drawing.Size(1400, 497)
        Me.grdRelationshipsHs4.TabIndex = 64
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn8.HeaderText = "Relationship"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Width = 75
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn9.HeaderText = "Ref"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 40
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Device Name"
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 181
        '
        'DataGridViewButtonColumn2
        '
        Me.DataGridViewButtonColumn2.HeaderText = "Display"
        Me.DataGridViewButtonColumn2.MinimumWidth = 10
        Me.DataGridViewButtonColumn2.Name = "DataGridViewButtonColumn2"
        Me.DataGridViewButtonColumn2.ReadOnly = True
        Me.DataGridViewButtonColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewButtonColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewButtonColumn2.Width = 124
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(618, 135)
        Me.Label22.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(130, 25)
        Me.Label22.TabIndex = 75
        Me.Label22.Tag = " "
        Me.Label22.Text = "Script Name"
        '
        'btnRunScript
        '
        Me.btnRunScript.Location = New System.Drawing.Point(1208, 268)
        Me.btnRunScript.Margin = New System.Windows.Forms.Padding(6)
        Me.btnRunScript.Name = "btnRunScript"
        Me.btnRunScript.Size = New System.Drawing.Size(132, 40)
        Me.btnRunScript.TabIndex = 74
        Me.btnRunScript.Text = "Run Script"
        Me.btnRunScript.UseVisualStyleBackColor = True
        '
        'txtScriptName
        '
        Me.txtScriptName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScriptName.Location = New System.Drawing.Point(618, 163)
        Me.txtScriptName.Margin = New System.Windows.Forms.Padding(6)
        Me.txtScriptName.Name = "txtScriptName"
        Me.txtScriptName.Size = New System.Drawing.Size(801, 29)
        Me.txtScriptName.TabIndex = 72
        '
        'txtScriptParms
        '
        Me.txtScriptParms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScriptParms.Location = New System.Drawing.Point(833, 227)
        Me.txtScriptParms.Margin = New System.Windows.Forms.Padding(6)
        Me.txtScriptParms.Name = "txtScriptParms"
        Me.txtScriptParms.Size = New System.Drawing.Size(585, 29)
        Me.txtScriptParms.TabIndex = 73
        '
        'tabExtraData
        '
        Me.tabExtraData.Controls.Add(Me.Label42)
        Me.tabExtraData.Controls.Add(Me.lstExtraData)
        Me.tabExtraData.Location = New System.Drawing.Point(4, 33)
        Me.tabExtraData.Name = "tabExtraData"
        Me.tabExtraData.Size = New System.Drawing.Size(1432, 595)
        Me.tabExtraData.TabIndex = 8
        Me.tabExtraData.Text = "ExtraData"
        Me.tabExtraData.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(14, 82)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(157, 25)
        Me.Label42.TabIndex = 1
        Me.Label42.Text = "Plugin ExtraData"
        '
        'lstExtraData
        '
        Me.lstExtraData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstExtraData.FormattingEnabled = True
        Me.lstExtraData.HorizontalScrollbar = True
        Me.lstExtraData.ItemHeight = 24
        Me.lstExtraData.Location = New System.Drawing.Point(9, 111)
        Me.lstExtraData.Name = "lstExtraData"
        Me.lstExtraData.ScrollAlwaysVisible = True
        Me.lstExtraData.Size = New System.Drawing.Size(961, 484)
        Me.lstExtraData.TabIndex = 0
        '
        'picCopy
        '
        Me.picCopy.Image = CType(resources.GetObject("picCopy.Image"), System.Drawing.Image)
        Me.picCopy.Location = New System.Drawing.Point(6, 97)
        Me.picCopy.Margin = New System.Windows.Forms.Padding(6)
        Me.picCopy.Name = "picCopy"
        Me.picCopy.Size = New System.Drawing.Size(59, 40)
        Me.picCopy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picCopy.TabIndex = 104
        Me.picCopy.TabStop = False
        '
        'TabConnect
        '
        Me.TabConnect.Controls.Add(Me.prgLoadDevices)
        Me.TabConnect.Controls.Add(Me.txtConnectError)
        Me.TabConnect.Controls.Add(Me.lblConnected)
        Me.TabConnect.Controls.Add(Me.Label30)
        Me.TabConnect.Controls.Add(Me.txtIpAddr)
        Me.TabConnect.Controls.Add(Me.btnConnect)
        Me.TabConnect.Location = New System.Drawing.Point(4, 33)
        Me.TabConnect.Name = "TabConnect"
        Me.TabConnect.Size = New System.Drawing.Size(1432, 595)
        Me.TabConnect.TabIndex = 7
        Me.TabConnect.Text = "Connection"
        Me.TabConnect.UseVisualStyleBackColor = True
        '
        'prgLoadDevices
        '
        Me.prgLoadDevices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgLoadDevices.Location = New System.Drawing.Point(9, 13)
        Me.prgLoadDevices.Name = "prgLoadDevices"
        Me.prgLoadDevices.Size = New System.Drawing.Size(1402, 39)
        Me.prgLoadDevices.TabIndex = 14
        '
        'txtConnectError
        '
        Me.txtConnectError.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConnectError.ForeColor = System.Drawing.Color.Red
        Me.txtConnectError.Location = New System.Drawing.Point(467, 122)
        Me.txtConnectError.Multiline = True
        Me.txtConnectError.Name = "txtConnectError"
        Me.txtConnectError.Size = New System.Drawing.Size(433, 188)
        Me.txtConnectError.TabIndex = 13
        Me.txtConnectError.Text = "Could not connect to HS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Correct IP Addr " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click" &
    " button to Exit"
        Me.txtConnectError.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtConnectError.Visible = False
        '
        'lblConnected
        '
        Me.lblConnected.AutoSize = True
        Me.lblConnected.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnected.ForeColor = System.Drawing.Color.Red
        Me.lblConnected.Location = New System.Drawing.Point(31, 183)
        Me.lblConnected.Name = "lblConnected"
        Me.lblConnected.Size = New System.Drawing.Size(187, 29)
        Me.lblConnected.TabIndex = 12
        Me.lblConnected.Text = "Not Connected"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(36, 56)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(77, 25)
        Me.Label30.TabIndex = 11
        Me.Label30.Text = "IP Addr"
        '
        'txtIpAddr
        '
        Me.txtIpAddr.Location = New System.Drawing.Point(119, 53)
        Me.txtIpAddr.Margin = New System.Windows.Forms.Padding(6)
        Me.txtIpAddr.Name = "txtIpAddr"
        Me.txtIpAddr.Size = New System.Drawing.Size(262, 29)
        Me.txtIpAddr.TabIndex = 10
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(119, 105)
        Me.btnConnect.Margin = New System.Windows.Forms.Padding(6)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(261, 42)
        Me.btnConnect.TabIndex = 8
        Me.btnConnect.Text = "Update IP Addr and Exit"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'TabMisc
        '
        Me.TabMisc.Controls.Add(Me.tabMiscProperties)
        Me.TabMisc.Controls.Add(Me.Label41)
        Me.TabMisc.Controls.Add(Me.lstDuplicateNames)
        Me.TabMisc.Controls.Add(Me.Label24)
        Me.TabMisc.Controls.Add(Me.txtScriptEntryPoint)
        Me.TabMisc.Controls.Add(Me.Label23)
        Me.TabMisc.Controls.Add(Me.Label22)
        Me.TabMisc.Controls.Add(Me.btnRunScript)
        Me.TabMisc.Controls.Add(Me.txtScriptName)
        Me.TabMisc.Controls.Add(Me.txtScriptParms)
        Me.TabMisc.Location = New System.Drawing.Point(4, 33)
        Me.TabMisc.Name = "TabMisc"
        Me.TabMisc.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMisc.Size = New System.Drawing.Size(1432, 595)
        Me.TabMisc.TabIndex = 5
        Me.TabMisc.Text = "Misc"
        Me.TabMisc.UseVisualStyleBackColor = True
        '
        'tabMiscProperties
        '
        Me.tabMiscProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tabMiscProperties.Controls.Add(Me.tabPgHs)
        Me.tabMiscProperties.Controls.Add(Me.tabPgHs4)
        Me.tabMiscProperties.Location = New System.Drawing.Point(6, 0)
        Me.tabMiscProperties.Name = "tabMiscProperties"
        Me.tabMiscProperties.SelectedIndex = 0
        Me.tabMiscProperties.Size = New System.Drawing.Size(580, 581)
        Me.tabMiscProperties.TabIndex = 88
        '
        'tabPgHs
        '
        Me.tabPgHs.Controls.Add(Me.lvMisc)
        Me.tabPgHs.Controls.Add(Me.picMisc)
        Me.tabPgHs.Controls.Add(Me.Label20)
        Me.tabPgHs.Location = New System.Drawing.Point(4, 33)
        Me.tabPgHs.Name = "tabPgHs"
        Me.tabPgHs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPgHs.Size = New System.Drawing.Size(572, 544)
        Me.tabPgHs.TabIndex = 0
        Me.tabPgHs.Text = "hs (IHSApplication)"
        Me.tabPgHs.UseVisualStyleBackColor = True
        '
        'lvMisc
        '
        Me.lvMisc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvMisc.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvMisc.GridLines = True
        Me.lvMisc.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvMisc.HideSelection = False
        Me.lvMisc.Location = New System.Drawing.Point(75, 31)
        Me.lvMisc.MultiSelect = False
        Me.lvMisc.Name = "lvMisc"
        Me.lvMisc.Size = New System.Drawing.Size(482, 509)
        Me.lvMisc.TabIndex = 88
        Me.lvMisc.UseCompatibleStateImageBehavior = False
        Me.lvMisc.View = System.Windows.Forms.View.List
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 300
        '
        'picMisc
        '
        Me.picMisc.Image = CType(resources.GetObject("picMisc.Image"), System.Drawing.Image)
        Me.picMisc.Location = New System.Drawing.Point(8, 31)
        Me.picMisc.Margin = New System.Windows.Forms.Padding(6)
        Me.picMisc.Name = "picMisc"
        Me.picMisc.Size = New System.Drawing.Size(59, 40)
        Me.picMisc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picMisc.TabIndex = 87
        Me.picMisc.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(82, 3)
        Me.Label20.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(161, 25)
        Me.Label20.TabIndex = 86
        Me.Label20.Tag = " "
        Me.Label20.Text = "Misc Properties"
        '
        'tabPgHs4
        '
        Me.tabPgHs4.Controls.Add(Me.dgvMiscHs4)
        Me.tabPgHs4.Location = New System.Drawing.Point(4, 33)
        Me.tabPgHs4.Name = "tabPgHs4"
        Me.tabPgHs4.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPgHs4.Size = New System.Drawing.Size(572, 544)
        Me.tabPgHs4.TabIndex = 1
        Me.tabPgHs4.Text = "hs4 (IHsController)"
        Me.tabPgHs4.UseVisualStyleBackColor = True
        '
        'dgvMiscHs4
        '
        Me.dgvMiscHs4.AllowUserToAddRows = False
        Me.dgvMiscHs4.AllowUserToDeleteRows = False
        Me.dgvMiscHs4.AllowUserToResizeColumns = False
        Me.dgvMiscHs4.AllowUserToResizeRows = False
        Me.dgvMiscHs4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMiscHs4.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMiscHs4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvMiscHs4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMiscHs4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn4, Me.colMiscHs4Value, Me.colMiscHs4Name})
        Me.dgvMiscHs4.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvMiscHs4.Location = New System.Drawing.Point(10, 5)
        Me.dgvMiscHs4.MultiSelect = False
        Me.dgvMiscHs4.Name = "dgvMiscHs4"
        Me.dgvMiscHs4.ReadOnly = True
        Me.dgvMiscHs4.RowHeadersVisible = False
        Me.dgvMiscHs4.RowHeadersWidth = 82
        Me.dgvMiscHs4.RowTemplate.Height = 33
        Me.dgvMiscHs4.Size = New System.Drawing.Size(552, 537)
        Me.dgvMiscHs4.TabIndex = 3
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewImageColumn4.HeaderText = ""
        Me.DataGridViewImageColumn4.Image = My.Resources.Resources.copy14
        Me.DataGridViewImageColumn4.MinimumWidth = 20
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.ReadOnly = True
        Me.DataGridViewImageColumn4.Width = 20
        '
        'colMiscHs4Value
        '
        Me.colMiscHs4Value.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colMiscHs4Value.HeaderText = "Value"
        Me.colMiscHs4Value.MinimumWidth = 10
        Me.colMiscHs4Value.Name = "colMiscHs4Value"
        Me.colMiscHs4Value.ReadOnly = True
        Me.colMiscHs4Value.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colMiscHs4Value.Width = 105
        '
        'colMiscHs4Name
        '
        Me.colMiscHs4Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colMiscHs4Name.HeaderText = "Name"
        Me.colMiscHs4Name.MinimumWidth = 10
        Me.colMiscHs4Name.Name = "colMiscHs4Name"
        Me.colMiscHs4Name.ReadOnly = True
        Me.colMiscHs4Name.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colMiscHs4Name.Width = 106
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(620, 287)
        Me.Label41.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(391, 25)
        Me.Label41.TabIndex = 87
        Me.Label41.Tag = " "
        Me.Label41.Text = "Duplicate Device/Feature Names [Refs]"
        '
        'lstDuplicateNames
        '
        Me.lstDuplicateNames.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDuplicateNames.FormattingEnabled = True
        Me.lstDuplicateNames.HorizontalScrollbar = True
        Me.lstDuplicateNames.ItemHeight = 24
        Me.lstDuplicateNames.Location = New System.Drawing.Point(618, 317)
        Me.lstDuplicateNames.Name = "lstDuplicateNames"
        Me.lstDuplicateNames.ScrollAlwaysVisible = True
        Me.lstDuplicateNames.Size = New System.Drawing.Size(801, 148)
        Me.lstDuplicateNames.TabIndex = 86
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(623, 199)
        Me.Label24.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(117, 25)
        Me.Label24.TabIndex = 78
        Me.Label24.Tag = " "
        Me.Label24.Text = "Entry Point"
        '
        'txtScriptEntryPoint
        '
        Me.txtScriptEntryPoint.Location = New System.Drawing.Point(622, 227)
        Me.txtScriptEntryPoint.Margin = New System.Windows.Forms.Padding(6)
        Me.txtScriptEntryPoint.Name = "txtScriptEntryPoint"
        Me.txtScriptEntryPoint.Size = New System.Drawing.Size(168, 29)
        Me.txtScriptEntryPoint.TabIndex = 77
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(831, 199)
        Me.Label23.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(147, 25)
        Me.Label23.TabIndex = 76
        Me.Label23.Tag = " "
        Me.Label23.Text = "Script Params"
        '
        'tabctrlDeviceInfo
        '
        Me.tabctrlDeviceInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabctrlDeviceInfo.Controls.Add(Me.tabSummary)
        Me.tabctrlDeviceInfo.Controls.Add(Me.tabDeviceFields)
        Me.tabctrlDeviceInfo.Controls.Add(Me.tabDeviceControl)
        Me.tabctrlDeviceInfo.Controls.Add(Me.tabStatusGraphics)
        Me.tabctrlDeviceInfo.Controls.Add(Me.TabString)
        Me.tabctrlDeviceInfo.Controls.Add(Me.TabRelationships)
        Me.tabctrlDeviceInfo.Controls.Add(Me.TabMisc)
        Me.tabctrlDeviceInfo.Controls.Add(Me.tabExtraData)
        Me.tabctrlDeviceInfo.Controls.Add(Me.tabCategories)
        Me.tabctrlDeviceInfo.Controls.Add(Me.tabEvents)
        Me.tabctrlDeviceInfo.Controls.Add(Me.TabConnect)
        Me.tabctrlDeviceInfo.Controls.Add(Me.tabLog)
        Me.tabctrlDeviceInfo.Controls.Add(Me.tabDeviceChanges)
        Me.tabctrlDeviceInfo.Controls.Add(Me.tabHelp)
        Me.tabctrlDeviceInfo.Location = New System.Drawing.Point(6, 180)
        Me.tabctrlDeviceInfo.Name = "tabctrlDeviceInfo"
        Me.tabctrlDeviceInfo.SelectedIndex = 0
        Me.tabctrlDeviceInfo.Size = New System.Drawing.Size(1440, 632)
        Me.tabctrlDeviceInfo.TabIndex = 129
        '
        'tabSummary
        '
        Me.tabSummary.Controls.Add(Me.grdSummary)
        Me.tabSummary.Location = New System.Drawing.Point(4, 33)
        Me.tabSummary.Name = "tabSummary"
        Me.tabSummary.Size = New System.Drawing.Size(1432, 595)
        Me.tabSummary.TabIndex = 15
        Me.tabSummary.Text = "Summary"
        Me.tabSummary.UseVisualStyleBackColor = True
        '
        'grdSummary
        '
        Me.grdSummary.AllowUserToAddRows = False
        Me.grdSummary.AllowUserToDeleteRows = False
        Me.grdSummary.AllowUserToResizeRows = False
        Me.grdSummary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSummary.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSummary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSummaryCopy, Me.colSummaryCode, Me.colSummaryValue, Me.colSummaryClipname})
        Me.grdSummary.ContextMenuStrip = Me.cmsDeviceChanges
        Me.grdSummary.Location = New System.Drawing.Point(0, 0)
        Me.grdSummary.MultiSelect = False
        Me.grdSummary.Name = "grdSummary"
        Me.grdSummary.RowHeadersVisible = False
        Me.grdSummary.RowHeadersWidth = 82
        Me.grdSummary.RowTemplate.Height = 33
        Me.grdSummary.Size = New System.Drawing.Size(1411, 581)
        Me.grdSummary.TabIndex = 1
        '
        'colSummaryCopy
        '
        Me.colSummaryCopy.HeaderText = ""
        Me.colSummaryCopy.Image = My.Resources.Resources.copy14
        Me.colSummaryCopy.MinimumWidth = 20
        Me.colSummaryCopy.Name = "colSummaryCopy"
        Me.colSummaryCopy.Width = 20
        '
        'colSummaryCode
        '
        Me.colSummaryCode.HeaderText = "Code"
        Me.colSummaryCode.MinimumWidth = 10
        Me.colSummaryCode.Name = "colSummaryCode"
        Me.colSummaryCode.Width = 112
        '
        'colSummaryValue
        '
        Me.colSummaryValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colSummaryValue.HeaderText = "Result"
        Me.colSummaryValue.MinimumWidth = 10
        Me.colSummaryValue.Name = "colSummaryValue"
        Me.colSummaryValue.Width = 124
        '
        'colSummaryClipname
        '
        Me.colSummaryClipname.HeaderText = "ClipName"
        Me.colSummaryClipname.MinimumWidth = 10
        Me.colSummaryClipname.Name = "colSummaryClipname"
        Me.colSummaryClipname.Visible = False
        Me.colSummaryClipname.Width = 158
        '
        'cmsDeviceChanges
        '
        Me.cmsDeviceChanges.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsDeviceChanges.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmBlockThisDevice, Me.tsmClearGrid})
        Me.cmsDeviceChanges.Name = "cmsDeviceChanges"
        Me.cmsDeviceChanges.Size = New System.Drawing.Size(332, 76)
        '
        'tsmBlockThisDevice
        '
        Me.tsmBlockThisDevice.Name = "tsmBlockThisDevice"
        Me.tsmBlockThisDevice.Size = New System.Drawing.Size(331, 36)
        Me.tsmBlockThisDevice.Text = "Block selected DevRefs"
        '
        'tsmClearGrid
        '
        Me.tsmClearGrid.Name = "tsmClearGrid"
        Me.tsmClearGrid.Size = New System.Drawing.Size(331, 36)
        Me.tsmClearGrid.Text = "Clear Device Changes Grid"
        '
        'tabDeviceFields
        '
        Me.tabDeviceFields.Controls.Add(Me.tabctlDeviceFields)
        Me.tabDeviceFields.Location = New System.Drawing.Point(4, 33)
        Me.tabDeviceFields.Name = "tabDeviceFields"
        Me.tabDeviceFields.Size = New System.Drawing.Size(1432, 595)
        Me.tabDeviceFields.TabIndex = 12
        Me.tabDeviceFields.Text = "Device Fields"
        Me.tabDeviceFields.UseVisualStyleBackColor = True
        '
        'tabctlDeviceFields
        '
        Me.tabctlDeviceFields.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabctlDeviceFields.Controls.Add(Me.tabDeviceFieldsHs)
        Me.tabctlDeviceFields.Controls.Add(Me.tabDeviceFieldsHs4)
        Me.tabctlDeviceFields.Location = New System.Drawing.Point(6, 3)
        Me.tabctlDeviceFields.Name = "tabctlDeviceFields"
        Me.tabctlDeviceFields.SelectedIndex = 0
        Me.tabctlDeviceFields.Size = New System.Drawing.Size(1415, 578)
        Me.tabctlDeviceFields.TabIndex = 0
        '
        'tabDeviceFieldsHs
        '
        Me.tabDeviceFieldsHs.Controls.Add(Me.grdDeviceFieldsHs)
        Me.tabDeviceFieldsHs.Location = New System.Drawing.Point(4, 33)
        Me.tabDeviceFieldsHs.Name = "tabDeviceFieldsHs"
        Me.tabDeviceFieldsHs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDeviceFieldsHs.Size = New System.Drawing.Size(1407, 541)
        Me.tabDeviceFieldsHs.TabIndex = 0
        Me.tabDeviceFieldsHs.Text = "hs (IHSApplication)"
        Me.tabDeviceFieldsHs.UseVisualStyleBackColor = True
        '
        'grdDeviceFieldsHs
        '
        Me.grdDeviceFieldsHs.AllowUserToAddRows = False
        Me.grdDeviceFieldsHs.AllowUserToDeleteRows = False
        Me.grdDeviceFieldsHs.AllowUserToResizeRows = False
        Me.grdDeviceFieldsHs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDeviceFieldsHs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdDeviceFieldsHs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDeviceFieldsHs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDeviceFieldsHsIcons, Me.colDeviceFieldsHsField, Me.colDeviceFieldsHsValue})
        Me.grdDeviceFieldsHs.Location = New System.Drawing.Point(10, 3)
        Me.grdDeviceFieldsHs.MultiSelect = False
        Me.grdDeviceFieldsHs.Name = "grdDeviceFieldsHs"
        Me.grdDeviceFieldsHs.RowHeadersVisible = False
        Me.grdDeviceFieldsHs.RowHeadersWidth = 82
        Me.grdDeviceFieldsHs.RowTemplate.Height = 33
        Me.grdDeviceFieldsHs.Size = New System.Drawing.Size(1395, 534)
        Me.grdDeviceFieldsHs.TabIndex = 0
        '
        'colDeviceFieldsHsIcons
        '
        Me.colDeviceFieldsHsIcons.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDeviceFieldsHsIcons.HeaderText = ""
        Me.colDeviceFieldsHsIcons.Image = My.Resources.Resources.copy14
        Me.colDeviceFieldsHsIcons.MinimumWidth = 10
        Me.colDeviceFieldsHsIcons.Name = "colDeviceFieldsHsIcons"
        Me.colDeviceFieldsHsIcons.Width = 10
        '
        'colDeviceFieldsHsField
        '
        Me.colDeviceFieldsHsField.HeaderText = "Device Field"
        Me.colDeviceFieldsHsField.MinimumWidth = 10
        Me.colDeviceFieldsHsField.Name = "colDeviceFieldsHsField"
        Me.colDeviceFieldsHsField.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDeviceFieldsHsField.Width = 188
        '
        'colDeviceFieldsHsValue
        '
        Me.colDeviceFieldsHsValue.HeaderText = "Value"
        Me.colDeviceFieldsHsValue.MinimumWidth = 10
        Me.colDeviceFieldsHsValue.Name = "colDeviceFieldsHsValue"
        Me.colDeviceFieldsHsValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDeviceFieldsHsValue.Width = 117
        '
        'tabDeviceFieldsHs4
        '
        Me.tabDeviceFieldsHs4.Controls.Add(Me.grdDeviceFieldsHs4)
        Me.tabDeviceFieldsHs4.Location = New System.Drawing.Point(4, 33)
        Me.tabDeviceFieldsHs4.Name = "tabDeviceFieldsHs4"
        Me.tabDeviceFieldsHs4.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDeviceFieldsHs4.Size = New System.Drawing.Size(1407, 541)
        Me.tabDeviceFieldsHs4.TabIndex = 1
        Me.tabDeviceFieldsHs4.Text = "hs4 (IHsController)"
        Me.tabDeviceFieldsHs4.UseVisualStyleBackColor = True
        '
        'grdDeviceFieldsHs4
        '
        Me.grdDeviceFieldsHs4.AllowUserToAddRows = False
        Me.grdDeviceFieldsHs4.AllowUserToDeleteRows = False
        Me.grdDeviceFieldsHs4.AllowUserToResizeRows = False
        Me.grdDeviceFieldsHs4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDeviceFieldsHs4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdDeviceFieldsHs4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDeviceFieldsHs4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDeviceFieldsHs4Icons, Me.colDeviceFieldsHs4Field, Me.colDeviceFieldsHs4Value})
        Me.grdDeviceFieldsHs4.Location = New System.Drawing.Point(3, 3)
        Me.grdDeviceFieldsHs4.MultiSelect = False
        Me.grdDeviceFieldsHs4.Name = "grdDeviceFieldsHs4"
        Me.grdDeviceFieldsHs4.RowHeadersVisible = False
        Me.grdDeviceFieldsHs4.RowHeadersWidth = 82
        Me.grdDeviceFieldsHs4.RowTemplate.Height = 33
        Me.grdDeviceFieldsHs4.Size = New System.Drawing.Size(1395, 537)
        Me.grdDeviceFieldsHs4.TabIndex = 1
        '
        'colDeviceFieldsHs4Icons
        '
        Me.colDeviceFieldsHs4Icons.HeaderText = ""
        Me.colDeviceFieldsHs4Icons.Image = My.Resources.Resources.copy14
        Me.colDeviceFieldsHs4Icons.MinimumWidth = 20
        Me.colDeviceFieldsHs4Icons.Name = "colDeviceFieldsHs4Icons"
        Me.colDeviceFieldsHs4Icons.Width = 20
        '
        'colDeviceFieldsHs4Field
        '
        Me.colDeviceFieldsHs4Field.HeaderText = "Device Field"
        Me.colDeviceFieldsHs4Field.MinimumWidth = 25
        Me.colDeviceFieldsHs4Field.Name = "colDeviceFieldsHs4Field"
        Me.colDeviceFieldsHs4Field.Width = 188
        '
        'colDeviceFieldsHs4Value
        '
        Me.colDeviceFieldsHs4Value.HeaderText = "Value"
        Me.colDeviceFieldsHs4Value.MinimumWidth = 10
        Me.colDeviceFieldsHs4Value.Name = "colDeviceFieldsHs4Value"
        Me.colDeviceFieldsHs4Value.Width = 117
        '
        'tabDeviceControl
        '
        Me.tabDeviceControl.Controls.Add(Me.tabctrlDeviceControl)
        Me.tabDeviceControl.Location = New System.Drawing.Point(4, 33)
        Me.tabDeviceControl.Name = "tabDeviceControl"
        Me.tabDeviceControl.Size = New System.Drawing.Size(1432, 595)
        Me.tabDeviceControl.TabIndex = 13
        Me.tabDeviceControl.Text = "Status/Controls"
        Me.tabDeviceControl.UseVisualStyleBackColor = True
        '
        'tabctrlDeviceControl
        '
        Me.tabctrlDeviceControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabctrlDeviceControl.Controls.Add(Me.tabCapiControls)
        Me.tabctrlDeviceControl.Controls.Add(Me.tabHs4Controls)
        Me.tabctrlDeviceControl.Location = New System.Drawing.Point(3, 1)
        Me.tabctrlDeviceControl.Name = "tabctrlDeviceControl"
        Me.tabctrlDeviceControl.SelectedIndex = 0
        Me.tabctrlDeviceControl.Size = New System.Drawing.Size(1423, 577)
        Me.tabctrlDeviceControl.TabIndex = 1
        '
        'tabCapiControls
        '
        Me.tabCapiControls.Controls.Add(Me.txtCAPIValue)
        Me.tabCapiControls.Controls.Add(Me.Label14)
        Me.tabCapiControls.Controls.Add(Me.txtCAPIStatus)
        Me.tabCapiControls.Controls.Add(Me.Label12)
        Me.tabCapiControls.Controls.Add(Me.grdCapi)
        Me.tabCapiControls.Controls.Add(Me.Label26)
        Me.tabCapiControls.Controls.Add(Me.picCAPIValue)
        Me.tabCapiControls.Controls.Add(Me.picControlUse)
        Me.tabCapiControls.Controls.Add(Me.lstControlUse)
        Me.tabCapiControls.Controls.Add(Me.Label13)
        Me.tabCapiControls.Controls.Add(Me.picCAPIStatus)
        Me.tabCapiControls.Location = New System.Drawing.Point(4, 33)
        Me.tabCapiControls.Name = "tabCapiControls"
        Me.tabCapiControls.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCapiControls.Size = New System.Drawing.Size(1415, 540)
        Me.tabCapiControls.TabIndex = 0
        Me.tabCapiControls.Text = "hs CAPI Controls (IHSApplication)"
        Me.tabCapiControls.UseVisualStyleBackColor = True
        '
        'txtCAPIValue
        '
        Me.txtCAPIValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCAPIValue.Location = New System.Drawing.Point(859, 192)
        Me.txtCAPIValue.Multiline = True
        Me.txtCAPIValue.Name = "txtCAPIValue"
        Me.txtCAPIValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCAPIValue.Size = New System.Drawing.Size(318, 110)
        Me.txtCAPIValue.TabIndex = 128
        Me.txtCAPIValue.Text = "Status"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(856, 164)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(126, 25)
        Me.Label14.TabIndex = 126
        Me.Label14.Tag = "           "
        Me.Label14.Text = "CAPIValue:"
        '
        'txtCAPIStatus
        '
        Me.txtCAPIStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCAPIStatus.Location = New System.Drawing.Point(859, 42)
        Me.txtCAPIStatus.Multiline = True
        Me.txtCAPIStatus.Name = "txtCAPIStatus"
        Me.txtCAPIStatus.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCAPIStatus.Size = New System.Drawing.Size(318, 110)
        Me.txtCAPIStatus.TabIndex = 125
        Me.txtCAPIStatus.Text = "Status"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 8)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(157, 25)
        Me.Label12.TabIndex = 122
        Me.Label12.Tag = " "
        Me.Label12.Text = "CAPI Controls:"
        '
        'grdCapi
        '
        Me.grdCapi.AllowUserToAddRows = False
        Me.grdCapi.AllowUserToDeleteRows = False
        Me.grdCapi.AllowUserToResizeColumns = False
        Me.grdCapi.AllowUserToResizeRows = False
        Me.grdCapi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdCapi.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCapi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdCapi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCapi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCopy, Me.colExecute, Me.colValue, Me.colLabel, Me.colControlType})
        Me.grdCapi.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdCapi.Location = New System.Drawing.Point(6, 38)
        Me.grdCapi.Margin = New System.Windows.Forms.Padding(6)
        Me.grdCapi.Name = "grdCapi"
        Me.grdCapi.RowHeadersVisible = False
        Me.grdCapi.RowHeadersWidth = 82
        Me.grdCapi.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdCapi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCapi.Size = New System.Drawing.Size(741, 503)
        Me.grdCapi.TabIndex = 121
        '
        'colCopy
        '
        Me.colCopy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colCopy.HeaderText = "Copy"
        Me.colCopy.Image = CType(resources.GetObject("colCopy.Image"), System.Drawing.Image)
        Me.colCopy.MinimumWidth = 10
        Me.colCopy.Name = "colCopy"
        Me.colCopy.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colCopy.Width = 37
        '
        'colExecute
        '
        Me.colExecute.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colExecute.HeaderText = "Execute"
        Me.colExecute.MinimumWidth = 10
        Me.colExecute.Name = "colExecute"
        Me.colExecute.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colExecute.Width = 60
        '
        'colValue
        '
        Me.colValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colValue.HeaderText = "Value"
        Me.colValue.MinimumWidth = 10
        Me.colValue.Name = "colValue"
        Me.colValue.Width = 109
        '
        'colLabel
        '
        Me.colLabel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLabel.HeaderText = "Label"
        Me.colLabel.MinimumWidth = 10
        Me.colLabel.Name = "colLabel"
        Me.colLabel.Width = 106
        '
        'colControlType
        '
        Me.colControlType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colControlType.HeaderText = "Control Type"
        Me.colControlType.MinimumWidth = 10
        Me.colControlType.Name = "colControlType"
        Me.colControlType.Width = 178
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(858, 307)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(171, 24)
        Me.Label26.TabIndex = 120
        Me.Label26.Text = "CAPI ControlUse:"
        '
        'picCAPIValue
        '
        Me.picCAPIValue.Image = CType(resources.GetObject("picCAPIValue.Image"), System.Drawing.Image)
        Me.picCAPIValue.Location = New System.Drawing.Point(792, 166)
        Me.picCAPIValue.Margin = New System.Windows.Forms.Padding(6)
        Me.picCAPIValue.Name = "picCAPIValue"
        Me.picCAPIValue.Size = New System.Drawing.Size(59, 40)
        Me.picCAPIValue.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picCAPIValue.TabIndex = 127
        Me.picCAPIValue.TabStop = False
        Me.picCAPIValue.Tag = " "
        '
        'picControlUse
        '
        Me.picControlUse.Image = CType(resources.GetObject("picControlUse.Image"), System.Drawing.Image)
        Me.picControlUse.Location = New System.Drawing.Point(797, 305)
        Me.picControlUse.Margin = New System.Windows.Forms.Padding(6)
        Me.picControlUse.Name = "picControlUse"
        Me.picControlUse.Size = New System.Drawing.Size(56, 37)
        Me.picControlUse.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picControlUse.TabIndex = 124
        Me.picControlUse.TabStop = False
        '
        'lstControlUse
        '
        Me.lstControlUse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstControlUse.FormattingEnabled = True
        Me.lstControlUse.ItemHeight = 24
        Me.lstControlUse.Location = New System.Drawing.Point(861, 334)
        Me.lstControlUse.Name = "lstControlUse"
        Me.lstControlUse.Size = New System.Drawing.Size(318, 170)
        Me.lstControlUse.TabIndex = 123
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(852, 14)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(132, 25)
        Me.Label13.TabIndex = 118
        Me.Label13.Tag = "           "
        Me.Label13.Text = "CAPIStatus:"
        '
        'picCAPIStatus
        '
        Me.picCAPIStatus.Image = CType(resources.GetObject("picCAPIStatus.Image"), System.Drawing.Image)
        Me.picCAPIStatus.Location = New System.Drawing.Point(792, 16)
        Me.picCAPIStatus.Margin = New System.Windows.Forms.Padding(6)
        Me.picCAPIStatus.Name = "picCAPIStatus"
        Me.picCAPIStatus.Size = New System.Drawing.Size(59, 40)
        Me.picCAPIStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picCAPIStatus.TabIndex = 119
        Me.picCAPIStatus.TabStop = False
        Me.picCAPIStatus.Tag = " "
        '
        'tabHs4Controls
        '
        Me.tabHs4Controls.Controls.Add(Me.lblStatusControlDisplayedString)
        Me.tabHs4Controls.Controls.Add(Me.Label1)
        Me.tabHs4Controls.Controls.Add(Me.grdStatusControls)
        Me.tabHs4Controls.Location = New System.Drawing.Point(4, 33)
        Me.tabHs4Controls.Name = "tabHs4Controls"
        Me.tabHs4Controls.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHs4Controls.Size = New System.Drawing.Size(1415, 540)
        Me.tabHs4Controls.TabIndex = 1
        Me.tabHs4Controls.Text = "hs4 Status Controls (IHsController)"
        Me.tabHs4Controls.UseVisualStyleBackColor = True
        '
        'lblStatusControlDisplayedString
        '
        Me.lblStatusControlDisplayedString.AutoSize = True
        Me.lblStatusControlDisplayedString.Location = New System.Drawing.Point(255, 8)
        Me.lblStatusControlDisplayedString.MinimumSize = New System.Drawing.Size(23, 24)
        Me.lblStatusControlDisplayedString.Name = "lblStatusControlDisplayedString"
        Me.lblStatusControlDisplayedString.Size = New System.Drawing.Size(68, 25)
        Me.lblStatusControlDisplayedString.TabIndex = 125
        Me.lblStatusControlDisplayedString.Text = "Status"
        Me.lblStatusControlDisplayedString.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 25)
        Me.Label1.TabIndex = 124
        Me.Label1.Tag = " "
        Me.Label1.Text = "Status Controls:"
        '
        'grdStatusControls
        '
        Me.grdStatusControls.AllowUserToAddRows = False
        Me.grdStatusControls.AllowUserToDeleteRows = False
        Me.grdStatusControls.AllowUserToResizeColumns = False
        Me.grdStatusControls.AllowUserToResizeRows = False
        Me.grdStatusControls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdStatusControls.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdStatusControls.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdStatusControls.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdStatusControls.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdStatusControls.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn2, Me.DataGridViewButtonColumn1, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.colDivider, Me.colControlUse, Me.colControlUseCopy, Me.colControlUseExecute})
        Me.grdStatusControls.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdStatusControls.Location = New System.Drawing.Point(17, 38)
        Me.grdStatusControls.Margin = New System.Windows.Forms.Padding(6)
        Me.grdStatusControls.Name = "grdStatusControls"
        Me.grdStatusControls.RowHeadersVisible = False
        Me.grdStatusControls.RowHeadersWidth = 82
        Me.grdStatusControls.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdStatusControls.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdStatusControls.Size = New System.Drawing.Size(1402, 503)
        Me.grdStatusControls.TabIndex = 123
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn2.HeaderText = "Copy"
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.MinimumWidth = 37
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn2.Width = 37
        '
        'DataGridViewButtonColumn1
        '
        Me.DataGridViewButtonColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewButtonColumn1.HeaderText = "Execute"
        Me.DataGridViewButtonColumn1.MinimumWidth = 10
        Me.DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        Me.DataGridViewButtonColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewButtonColumn1.Width = 60
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 109
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Label"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 106
        '
        'colDivider
        '
        Me.colDivider.HeaderText = ""
        Me.colDivider.MinimumWidth = 10
        Me.colDivider.Name = "colDivider"
        Me.colDivider.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDivider.Width = 33
        '
        'colControlUse
        '
        Me.colControlUse.HeaderText = "ControlUse"
        Me.colControlUse.MinimumWidth = 10
        Me.colControlUse.Name = "colControlUse"
        Me.colControlUse.Width = 161
        '
        'colControlUseCopy
        '
        Me.colControlUseCopy.HeaderText = "Copy"
        Me.colControlUseCopy.Image = My.Resources.Resources.copy14
        Me.colControlUseCopy.MinimumWidth = 10
        Me.colControlUseCopy.Name = "colControlUseCopy"
        Me.colControlUseCopy.Width = 69
        '
        'colControlUseExecute
        '
        Me.colControlUseExecute.HeaderText = "Execute"
        Me.colControlUseExecute.MinimumWidth = 10
        Me.colControlUseExecute.Name = "colControlUseExecute"
        Me.colControlUseExecute.Width = 96
        '
        'tabStatusGraphics
        '
        Me.tabStatusGraphics.Controls.Add(Me.tabctrlStatusGraphics)
        Me.tabStatusGraphics.Location = New System.Drawing.Point(4, 33)
        Me.tabStatusGraphics.Name = "tabStatusGraphics"
        Me.tabStatusGraphics.Size = New System.Drawing.Size(1432, 595)
        Me.tabStatusGraphics.TabIndex = 14
        Me.tabStatusGraphics.Text = "Status/Graphics"
        Me.tabStatusGraphics.UseVisualStyleBackColor = True
        '
        'tabctrlStatusGraphics
        '
        Me.tabctrlStatusGraphics.Controls.Add(Me.tabHsPairs)
        Me.tabctrlStatusGraphics.Controls.Add(Me.tabHs4StatusGraphics)
        Me.tabctrlStatusGraphics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabctrlStatusGraphics.Location = New System.Drawing.Point(0, 0)
        Me.tabctrlStatusGraphics.Name = "tabctrlStatusGraphics"
        Me.tabctrlStatusGraphics.SelectedIndex = 0
        Me.tabctrlStatusGraphics.Size = New System.Drawing.Size(1432, 595)
        Me.tabctrlStatusGraphics.TabIndex = 0
        '
        'tabHsPairs
        '
        Me.tabHsPairs.Controls.Add(Me.lblGraphicText)
        Me.tabHsPairs.Controls.Add(Me.lblNoGraphic)
        Me.tabHsPairs.Controls.Add(Me.Label40)
        Me.tabHsPairs.Controls.Add(Me.lblStatus)
        Me.tabHsPairs.Controls.Add(Me.lblValue)
        Me.tabHsPairs.Controls.Add(Me.Label2)
        Me.tabHsPairs.Controls.Add(Me.Label4)
        Me.tabHsPairs.Controls.Add(Me.Label8)
        Me.tabHsPairs.Controls.Add(Me.picValueGraphic)
        Me.tabHsPairs.Controls.Add(Me.picStatusImage)
        Me.tabHsPairs.Controls.Add(Me.picValue)
        Me.tabHsPairs.Controls.Add(Me.picStatus)
        Me.tabHsPairs.Controls.Add(Me.lstVsPairs)
        Me.tabHsPairs.Location = New System.Drawing.Point(4, 33)
        Me.tabHsPairs.Name = "tabHsPairs"
        Me.tabHsPairs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHsPairs.Size = New System.Drawing.Size(1424, 558)
        Me.tabHsPairs.TabIndex = 0
        Me.tabHsPairs.Text = "hs Value Pairs (IHSApplication)"
        Me.tabHsPairs.UseVisualStyleBackColor = True
        '
        'lblGraphicText
        '
        Me.lblGraphicText.AutoSize = True
        Me.lblGraphicText.Location = New System.Drawing.Point(936, 36)
        Me.lblGraphicText.Name = "lblGraphicText"
        Me.lblGraphicText.Size = New System.Drawing.Size(0, 25)
        Me.lblGraphicText.TabIndex = 57
        '
        'lblNoGraphic
        '
        Me.lblNoGraphic.AutoSize = True
        Me.lblNoGraphic.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoGraphic.ForeColor = System.Drawing.Color.Red
        Me.lblNoGraphic.Location = New System.Drawing.Point(926, 9)
        Me.lblNoGraphic.Name = "lblNoGraphic"
        Me.lblNoGraphic.Size = New System.Drawing.Size(194, 24)
        Me.lblNoGraphic.TabIndex = 56
        Me.lblNoGraphic.Text = "No Grpahic Defined"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(779, 36)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(142, 25)
        Me.Label40.TabIndex = 54
        Me.Label40.Text = "Value Graphic:"
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblStatus.Location = New System.Drawing.Point(166, 141)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(746, 84)
        Me.lblStatus.TabIndex = 50
        Me.lblStatus.Text = "status"
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblValue.Location = New System.Drawing.Point(146, 36)
        Me.lblValue.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(59, 25)
        Me.lblValue.TabIndex = 45
        Me.lblValue.Tag = "                "
        Me.lblValue.Text = "value"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(82, 36)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 25)
        Me.Label2.TabIndex = 46
        Me.Label2.Tag = "           "
        Me.Label2.Text = "Value:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(93, 141)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 25)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Status:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(29, 235)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 25)
        Me.Label8.TabIndex = 51
        Me.Label8.Tag = " "
        Me.Label8.Text = "VsPairs"
        '
        'picValueGraphic
        '
        Me.picValueGraphic.Image = CType(resources.GetObject("picValueGraphic.Image"), System.Drawing.Image)
        Me.picValueGraphic.Location = New System.Drawing.Point(727, 29)
        Me.picValueGraphic.Margin = New System.Windows.Forms.Padding(6)
        Me.picValueGraphic.Name = "picValueGraphic"
        Me.picValueGraphic.Size = New System.Drawing.Size(59, 40)
        Me.picValueGraphic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picValueGraphic.TabIndex = 55
        Me.picValueGraphic.TabStop = False
        Me.picValueGraphic.Tag = " "
        '
        'picStatusImage
        '
        Me.picStatusImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picStatusImage.Location = New System.Drawing.Point(926, 59)
        Me.picStatusImage.Name = "picStatusImage"
        Me.picStatusImage.Size = New System.Drawing.Size(193, 202)
        Me.picStatusImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picStatusImage.TabIndex = 53
        Me.picStatusImage.TabStop = False
        '
        'picValue
        '
        Me.picValue.Image = CType(resources.GetObject("picValue.Image"), System.Drawing.Image)
        Me.picValue.Location = New System.Drawing.Point(20, 29)
        Me.picValue.Margin = New System.Windows.Forms.Padding(6)
        Me.picValue.Name = "picValue"
        Me.picValue.Size = New System.Drawing.Size(59, 40)
        Me.picValue.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picValue.TabIndex = 47
        Me.picValue.TabStop = False
        Me.picValue.Tag = " "
        '
        'picStatus
        '
        Me.picStatus.Image = CType(resources.GetObject("picStatus.Image"), System.Drawing.Image)
        Me.picStatus.Location = New System.Drawing.Point(34, 133)
        Me.picStatus.Margin = New System.Windows.Forms.Padding(6)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.Size = New System.Drawing.Size(59, 40)
        Me.picStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picStatus.TabIndex = 48
        Me.picStatus.TabStop = False
        '
        'lstVsPairs
        '
        Me.lstVsPairs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVsPairs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstVsPairs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstVsPairs.FormattingEnabled = True
        Me.lstVsPairs.HorizontalScrollbar = True
        Me.lstVsPairs.ItemHeight = 24
        Me.lstVsPairs.Location = New System.Drawing.Point(8, 264)
        Me.lstVsPairs.Margin = New System.Windows.Forms.Padding(6)
        Me.lstVsPairs.Name = "lstVsPairs"
        Me.lstVsPairs.ScrollAlwaysVisible = True
        Me.lstVsPairs.Size = New System.Drawing.Size(887, 218)
        Me.lstVsPairs.TabIndex = 52
        '
        'tabHs4StatusGraphics
        '
        Me.tabHs4StatusGraphics.Controls.Add(Me.Label6)
        Me.tabHs4StatusGraphics.Controls.Add(Me.picGraphic)
        Me.tabHs4StatusGraphics.Controls.Add(Me.lblLabel)
        Me.tabHs4StatusGraphics.Controls.Add(Me.Label5)
        Me.tabHs4StatusGraphics.Controls.Add(Me.lblHs4Value)
        Me.tabHs4StatusGraphics.Controls.Add(Me.Label3)
        Me.tabHs4StatusGraphics.Controls.Add(Me.PictureBox1)
        Me.tabHs4StatusGraphics.Controls.Add(Me.grdStatusGraphics)
        Me.tabHs4StatusGraphics.Location = New System.Drawing.Point(4, 33)
        Me.tabHs4StatusGraphics.Name = "tabHs4StatusGraphics"
        Me.tabHs4StatusGraphics.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHs4StatusGraphics.Size = New System.Drawing.Size(1424, 558)
        Me.tabHs4StatusGraphics.TabIndex = 1
        Me.tabHs4StatusGraphics.Text = "hs4 Status/Graphics (IHsController)"
        Me.tabHs4StatusGraphics.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(284, 26)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 25)
        Me.Label6.TabIndex = 131
        Me.Label6.Text = "Graphic:"
        '
        'picGraphic
        '
        Me.picGraphic.Location = New System.Drawing.Point(379, 12)
        Me.picGraphic.Name = "picGraphic"
        Me.picGraphic.Size = New System.Drawing.Size(46, 48)
        Me.picGraphic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picGraphic.TabIndex = 130
        Me.picGraphic.TabStop = False
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblLabel.Location = New System.Drawing.Point(667, 27)
        Me.lblLabel.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(53, 25)
        Me.lblLabel.TabIndex = 129
        Me.lblLabel.Tag = "                "
        Me.lblLabel.Text = "label"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(504, 26)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(159, 25)
        Me.Label5.TabIndex = 128
        Me.Label5.Text = "Formatted Label:"
        '
        'lblHs4Value
        '
        Me.lblHs4Value.AutoSize = True
        Me.lblHs4Value.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblHs4Value.Location = New System.Drawing.Point(161, 27)
        Me.lblHs4Value.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblHs4Value.Name = "lblHs4Value"
        Me.lblHs4Value.Size = New System.Drawing.Size(59, 25)
        Me.lblHs4Value.TabIndex = 127
        Me.lblHs4Value.Tag = "                "
        Me.lblHs4Value.Text = "value"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(91, 26)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 25)
        Me.Label3.TabIndex = 126
        Me.Label3.Text = "Value:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 19)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 125
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Tag = " "
        '
        'grdStatusGraphics
        '
        Me.grdStatusGraphics.AllowUserToAddRows = False
        Me.grdStatusGraphics.AllowUserToDeleteRows = False
        Me.grdStatusGraphics.AllowUserToResizeColumns = False
        Me.grdStatusGraphics.AllowUserToResizeRows = False
        Me.grdStatusGraphics.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdStatusGraphics.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdStatusGraphics.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdStatusGraphics.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdStatusGraphics.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdStatusGraphics.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn3, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.colGraphic, Me.colImage})
        Me.grdStatusGraphics.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdStatusGraphics.Location = New System.Drawing.Point(8, 71)
        Me.grdStatusGraphics.Margin = New System.Windows.Forms.Padding(6)
        Me.grdStatusGraphics.MultiSelect = False
        Me.grdStatusGraphics.Name = "grdStatusGraphics"
        Me.grdStatusGraphics.RowHeadersVisible = False
        Me.grdStatusGraphics.RowHeadersWidth = 82
        Me.grdStatusGraphics.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdStatusGraphics.Size = New System.Drawing.Size(1407, 461)
        Me.grdStatusGraphics.TabIndex = 124
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn3.HeaderText = "Copy"
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.MinimumWidth = 10
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn3.Visible = False
        Me.DataGridViewImageColumn3.Width = 37
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 109
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Label"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 106
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "ControlUse"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 161
        '
        'colGraphic
        '
        Me.colGraphic.HeaderText = "Graphic"
        Me.colGraphic.MinimumWidth = 10
        Me.colGraphic.Name = "colGraphic"
        Me.colGraphic.Width = 128
        '
        'colImage
        '
        Me.colImage.HeaderText = "Image"
        Me.colImage.MinimumWidth = 10
        Me.colImage.Name = "colImage"
        Me.colImage.Width = 77
        '
        'tabCategories
        '
        Me.tabCategories.Controls.Add(Me.TextBox1)
        Me.tabCategories.Controls.Add(Me.btnCatRemoveDeviceFromCategory)
        Me.tabCategories.Controls.Add(Me.txtCatCategoryToAdd)
        Me.tabCategories.Controls.Add(Me.btnCatAddCategory)
        Me.tabCategories.Controls.Add(Me.btnCatDeleteCategory)
        Me.tabCategories.Controls.Add(Me.btnCatAddDeviceToCategory)
        Me.tabCategories.Controls.Add(Me.lblCatSelectedCat)
        Me.tabCategories.Controls.Add(Me.Label47)
        Me.tabCategories.Controls.Add(Me.lstCatDevicesInCategory)
        Me.tabCategories.Controls.Add(Me.btnCatRemoveCategory)
        Me.tabCategories.Controls.Add(Me.lstCatAllCats)
        Me.tabCategories.Controls.Add(Me.Label46)
        Me.tabCategories.Controls.Add(Me.PictureBox2)
        Me.tabCategories.Controls.Add(Me.lstCatDevCats)
        Me.tabCategories.Controls.Add(Me.Label44)
        Me.tabCategories.Controls.Add(Me.lblCatCurrentDevice)
        Me.tabCategories.Controls.Add(Me.Label43)
        Me.tabCategories.Location = New System.Drawing.Point(4, 33)
        Me.tabCategories.Name = "tabCategories"
        Me.tabCategories.Size = New System.Drawing.Size(1432, 595)
        Me.tabCategories.TabIndex = 10
        Me.tabCategories.Text = "Categories"
        Me.tabCategories.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.ForeColor = System.Drawing.Color.Red
        Me.TextBox1.Location = New System.Drawing.Point(1008, 32)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(368, 54)
        Me.TextBox1.TabIndex = 144
        Me.TextBox1.Text = "Click to Select Device" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Double-Click to Change Current Device"
        '
        'btnCatRemoveDeviceFromCategory
        '
        Me.btnCatRemoveDeviceFromCategory.Location = New System.Drawing.Point(820, 531)
        Me.btnCatRemoveDeviceFromCategory.Name = "btnCatRemoveDeviceFromCategory"
        Me.btnCatRemoveDeviceFromCategory.Size = New System.Drawing.Size(599, 48)
        Me.btnCatRemoveDeviceFromCategory.TabIndex = 143
        Me.btnCatRemoveDeviceFromCategory.Text = "Remove Device From Category"
        Me.btnCatRemoveDeviceFromCategory.UseVisualStyleBackColor = True
        '
        'txtCatCategoryToAdd
        '
        Me.txtCatCategoryToAdd.Location = New System.Drawing.Point(512, 545)
        Me.txtCatCategoryToAdd.Name = "txtCatCategoryToAdd"
        Me.txtCatCategoryToAdd.Size = New System.Drawing.Size(239, 29)
        Me.txtCatCategoryToAdd.TabIndex = 142
        Me.txtCatCategoryToAdd.Text = "       "
        '
        'btnCatAddCategory
        '
        Me.btnCatAddCategory.Location = New System.Drawing.Point(325, 543)
        Me.btnCatAddCategory.Name = "btnCatAddCategory"
        Me.btnCatAddCategory.Size = New System.Drawing.Size(182, 38)
        Me.btnCatAddCategory.TabIndex = 141
        Me.btnCatAddCategory.Text = "    Add Category:"
        Me.btnCatAddCategory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCatAddCategory.UseVisualStyleBackColor = True
        '
        'btnCatDeleteCategory
        '
        Me.btnCatDeleteCategory.Location = New System.Drawing.Point(468, 482)
        Me.btnCatDeleteCategory.Name = "btnCatDeleteCategory"
        Me.btnCatDeleteCategory.Size = New System.Drawing.Size(323, 48)
        Me.btnCatDeleteCategory.TabIndex = 140
        Me.btnCatDeleteCategory.Text = "Delete Selected Category"
        Me.btnCatDeleteCategory.UseVisualStyleBackColor = True
        '
        'btnCatAddDeviceToCategory
        '
        Me.btnCatAddDeviceToCategory.Location = New System.Drawing.Point(314, 156)
        Me.btnCatAddDeviceToCategory.Name = "btnCatAddDeviceToCategory"
        Me.btnCatAddDeviceToCategory.Size = New System.Drawing.Size(130, 272)
        Me.btnCatAddDeviceToCategory.TabIndex = 139
        Me.btnCatAddDeviceToCategory.Text = "<<<======" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Add" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Category" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Device" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<<<======"
        Me.btnCatAddDeviceToCategory.UseVisualStyleBackColor = True
        '
        'lblCatSelectedCat
        '
        Me.lblCatSelectedCat.AutoSize = True
        Me.lblCatSelectedCat.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblCatSelectedCat.Location = New System.Drawing.Point(1047, 90)
        Me.lblCatSelectedCat.Name = "lblCatSelectedCat"
        Me.lblCatSelectedCat.Size = New System.Drawing.Size(52, 25)
        Me.lblCatSelectedCat.TabIndex = 138
        Me.lblCatSelectedCat.Text = "xxxx"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(830, 89)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(202, 24)
        Me.Label47.TabIndex = 137
        Me.Label47.Text = "Devices in Category:"
        '
        'lstCatDevicesInCategory
        '
        Me.lstCatDevicesInCategory.FormattingEnabled = True
        Me.lstCatDevicesInCategory.HorizontalScrollbar = True
        Me.lstCatDevicesInCategory.ItemHeight = 24
        Me.lstCatDevicesInCategory.Location = New System.Drawing.Point(820, 116)
        Me.lstCatDevicesInCategory.Name = "lstCatDevicesInCategory"
        Me.lstCatDevicesInCategory.Size = New System.Drawing.Size(599, 412)
        Me.lstCatDevicesInCategory.TabIndex = 136
        '
        'btnCatRemoveCategory
        '
        Me.btnCatRemoveCategory.Location = New System.Drawing.Point(14, 531)
        Me.btnCatRemoveCategory.Name = "btnCatRemoveCategory"
        Me.btnCatRemoveCategory.Size = New System.Drawing.Size(279, 48)
        Me.btnCatRemoveCategory.TabIndex = 135
        Me.btnCatRemoveCategory.Text = "Remove Selected Category"
        Me.btnCatRemoveCategory.UseVisualStyleBackColor = True
        '
        'lstCatAllCats
        '
        Me.lstCatAllCats.FormattingEnabled = True
        Me.lstCatAllCats.HorizontalScrollbar = True
        Me.lstCatAllCats.ItemHeight = 24
        Me.lstCatAllCats.Location = New System.Drawing.Point(468, 88)
        Me.lstCatAllCats.Name = "lstCatAllCats"
        Me.lstCatAllCats.Size = New System.Drawing.Size(323, 388)
        Me.lstCatAllCats.Sorted = True
        Me.lstCatAllCats.TabIndex = 134
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(463, 61)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(140, 24)
        Me.Label46.TabIndex = 133
        Me.Label46.Text = "All Categories"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(409, 88)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(59, 40)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 132
        Me.PictureBox2.TabStop = False
        '
        'lstCatDevCats
        '
        Me.lstCatDevCats.FormattingEnabled = True
        Me.lstCatDevCats.HorizontalScrollbar = True
        Me.lstCatDevCats.ItemHeight = 24
        Me.lstCatDevCats.Location = New System.Drawing.Point(14, 88)
        Me.lstCatDevCats.Name = "lstCatDevCats"
        Me.lstCatDevCats.Size = New System.Drawing.Size(279, 436)
        Me.lstCatDevCats.TabIndex = 131
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(9, 61)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(255, 24)
        Me.Label44.TabIndex = 130
        Me.Label44.Text = "Current Device Categories"
        '
        'lblCatCurrentDevice
        '
        Me.lblCatCurrentDevice.AutoSize = True
        Me.lblCatCurrentDevice.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblCatCurrentDevice.Location = New System.Drawing.Point(162, 20)
        Me.lblCatCurrentDevice.Name = "lblCatCurrentDevice"
        Me.lblCatCurrentDevice.Size = New System.Drawing.Size(0, 25)
        Me.lblCatCurrentDevice.TabIndex = 128
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(9, 20)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(148, 25)
        Me.Label43.TabIndex = 127
        Me.Label43.Text = "Current Device:"
        '
        'tabEvents
        '
        Me.tabEvents.Controls.Add(Me.grdEvents)
        Me.tabEvents.Location = New System.Drawing.Point(4, 33)
        Me.tabEvents.Name = "tabEvents"
        Me.tabEvents.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEvents.Size = New System.Drawing.Size(1432, 595)
        Me.tabEvents.TabIndex = 16
        Me.tabEvents.Text = "Events"
        Me.tabEvents.UseVisualStyleBackColor = True
        '
        'grdEvents
        '
        Me.grdEvents.AllowUserToAddRows = False
        Me.grdEvents.AllowUserToDeleteRows = False
        Me.grdEvents.AllowUserToResizeColumns = False
        Me.grdEvents.AllowUserToResizeRows = False
        Me.grdEvents.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdEvents.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdEvents.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdEvents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdEvents.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.colEventRef, Me.colGroupId, Me.colEnabled, Me.colTriggerEvent, Me.colEventsEdit})
        Me.grdEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEvents.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdEvents.Location = New System.Drawing.Point(3, 3)
        Me.grdEvents.MultiSelect = False
        Me.grdEvents.Name = "grdEvents"
        Me.grdEvents.ReadOnly = True
        Me.grdEvents.RowHeadersVisible = False
        Me.grdEvents.RowHeadersWidth = 82
        Me.grdEvents.RowTemplate.Height = 33
        Me.grdEvents.Size = New System.Drawing.Size(1426, 589)
        Me.grdEvents.TabIndex = 1
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Group Name"
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 170
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Event Name"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 165
        '
        'colEventRef
        '
        Me.colEventRef.HeaderText = "Event Ref"
        Me.colEventRef.MinimumWidth = 10
        Me.colEventRef.Name = "colEventRef"
        Me.colEventRef.ReadOnly = True
        Me.colEventRef.Width = 141
        '
        'colGroupId
        '
        Me.colGroupId.HeaderText = "Group ID"
        Me.colGroupId.MinimumWidth = 10
        Me.colGroupId.Name = "colGroupId"
        Me.colGroupId.ReadOnly = True
        Me.colGroupId.Width = 134
        '
        'colEnabled
        '
        Me.colEnabled.HeaderText = "Enabled"
        Me.colEnabled.MinimumWidth = 10
        Me.colEnabled.Name = "colEnabled"
        Me.colEnabled.ReadOnly = True
        Me.colEnabled.Width = 94
        '
        'colTriggerEvent
        '
        Me.colTriggerEvent.HeaderText = "Trigger"
        Me.colTriggerEvent.MinimumWidth = 10
        Me.colTriggerEvent.Name = "colTriggerEvent"
        Me.colTriggerEvent.ReadOnly = True
        Me.colTriggerEvent.Width = 84
        '
        'colEventsEdit
        '
        Me.colEventsEdit.HeaderText = "Edit"
        Me.colEventsEdit.MinimumWidth = 10
        Me.colEventsEdit.Name = "colEventsEdit"
        Me.colEventsEdit.ReadOnly = True
        Me.colEventsEdit.Text = "Edit"
        Me.colEventsEdit.Width = 52
        '
        'tabLog
        '
        Me.tabLog.Controls.Add(Me.lstLog)
        Me.tabLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabLog.Location = New System.Drawing.Point(4, 33)
        Me.tabLog.Name = "tabLog"
        Me.tabLog.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLog.Size = New System.Drawing.Size(1432, 595)
        Me.tabLog.TabIndex = 11
        Me.tabLog.Text = "Log"
        Me.tabLog.UseVisualStyleBackColor = True
        '
        'lstLog
        '
        Me.lstLog.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLog.FormattingEnabled = True
        Me.lstLog.ItemHeight = 24
        Me.lstLog.Location = New System.Drawing.Point(3, 3)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(1426, 589)
        Me.lstLog.TabIndex = 0
        '
        'tabDeviceChanges
        '
        Me.tabDeviceChanges.Controls.Add(Me.btnClearDevChangesGrid)
        Me.tabDeviceChanges.Controls.Add(Me.txtQueueLength)
        Me.tabDeviceChanges.Controls.Add(Me.Label11)
        Me.tabDeviceChanges.Controls.Add(Me.lblNumberOfBlockedRefs)
        Me.tabDeviceChanges.Controls.Add(Me.btnBlockedRefs)
        Me.tabDeviceChanges.Controls.Add(Me.lblJsonDisabled)
        Me.tabDeviceChanges.Controls.Add(Me.txtPerSec)
        Me.tabDeviceChanges.Controls.Add(Me.Label16)
        Me.tabDeviceChanges.Controls.Add(Me.txtTotal)
        Me.tabDeviceChanges.Controls.Add(Me.Label15)
        Me.tabDeviceChanges.Controls.Add(Me.btnFreezeLog)
        Me.tabDeviceChanges.Controls.Add(Me.chkValueChangesOnly)
        Me.tabDeviceChanges.Controls.Add(Me.lblTypeOfChanges)
        Me.tabDeviceChanges.Controls.Add(Me.grdDeviceChanges)
        Me.tabDeviceChanges.Controls.Add(Me.Label10)
        Me.tabDeviceChanges.Controls.Add(Me.cboChangesToDetect)
        Me.tabDeviceChanges.Location = New System.Drawing.Point(4, 33)
        Me.tabDeviceChanges.Name = "tabDeviceChanges"
        Me.tabDeviceChanges.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDeviceChanges.Size = New System.Drawing.Size(1432, 595)
        Me.tabDeviceChanges.TabIndex = 17
        Me.tabDeviceChanges.Text = "Dev Changes"
        Me.tabDeviceChanges.UseVisualStyleBackColor = True
        '
        'btnClearDevChangesGrid
        '
        Me.btnClearDevChangesGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearDevChangesGrid.ForeColor = System.Drawing.Color.Black
        Me.btnClearDevChangesGrid.Location = New System.Drawing.Point(1104, 37)
        Me.btnClearDevChangesGrid.Name = "btnClearDevChangesGrid"
        Me.btnClearDevChangesGrid.Size = New System.Drawing.Size(147, 41)
        Me.btnClearDevChangesGrid.TabIndex = 108
        Me.btnClearDevChangesGrid.Text = "Clear Display"
        Me.btnClearDevChangesGrid.UseVisualStyleBackColor = True
        '
        'txtQueueLength
        '
        Me.txtQueueLength.Location = New System.Drawing.Point(962, 41)
        Me.txtQueueLength.Name = "txtQueueLength"
        Me.txtQueueLength.Size = New System.Drawing.Size(58, 29)
        Me.txtQueueLength.TabIndex = 107
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(886, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 25)
        Me.Label11.TabIndex = 106
        Me.Label11.Text = "Queue"
        '
        'lblNumberOfBlockedRefs
        '
        Me.lblNumberOfBlockedRefs.AutoSize = True
        Me.lblNumberOfBlockedRefs.ForeColor = System.Drawing.Color.Red
        Me.lblNumberOfBlockedRefs.Location = New System.Drawing.Point(516, 48)
        Me.lblNumberOfBlockedRefs.Name = "lblNumberOfBlockedRefs"
        Me.lblNumberOfBlockedRefs.Size = New System.Drawing.Size(195, 25)
        Me.lblNumberOfBlockedRefs.TabIndex = 105
        Me.lblNumberOfBlockedRefs.Text = "nnn Blocked Devices"
        Me.lblNumberOfBlockedRefs.UseMnemonic = False
        '
        'btnBlockedRefs
        '
        Me.btnBlockedRefs.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBlockedRefs.ForeColor = System.Drawing.Color.Black
        Me.btnBlockedRefs.Location = New System.Drawing.Point(203, 36)
        Me.btnBlockedRefs.Name = "btnBlockedRefs"
        Me.btnBlockedRefs.Size = New System.Drawing.Size(288, 41)
        Me.btnBlockedRefs.TabIndex = 104
        Me.btnBlockedRefs.Text = "Show Selected/Blocked Devices"
        Me.btnBlockedRefs.UseVisualStyleBackColor = True
        '
        'lblJsonDisabled
        '
        Me.lblJsonDisabled.AutoSize = True
        Me.lblJsonDisabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJsonDisabled.ForeColor = System.Drawing.Color.Red
        Me.lblJsonDisabled.Location = New System.Drawing.Point(13, 12)
        Me.lblJsonDisabled.Name = "lblJsonDisabled"
        Me.lblJsonDisabled.Size = New System.Drawing.Size(151, 24)
        Me.lblJsonDisabled.TabIndex = 103
        Me.lblJsonDisabled.Text = "JSON Disabled"
        '
        'txtPerSec
        '
        Me.txtPerSec.Location = New System.Drawing.Point(1181, 2)
        Me.txtPerSec.Name = "txtPerSec"
        Me.txtPerSec.Size = New System.Drawing.Size(63, 29)
        Me.txtPerSec.TabIndex = 102
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(1095, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 25)
        Me.Label16.TabIndex = 101
        Me.Label16.Text = "Per Sec"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(959, 2)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(116, 29)
        Me.txtTotal.TabIndex = 100
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(898, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 25)
        Me.Label15.TabIndex = 99
        Me.Label15.Text = "Total"
        '
        'btnFreezeLog
        '
        Me.btnFreezeLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFreezeLog.Location = New System.Drawing.Point(1266, 37)
        Me.btnFreezeLog.Margin = New System.Windows.Forms.Padding(6)
        Me.btnFreezeLog.Name = "btnFreezeLog"
        Me.btnFreezeLog.Size = New System.Drawing.Size(138, 38)
        Me.btnFreezeLog.TabIndex = 97
        Me.btnFreezeLog.Text = "Freeze"
        Me.btnFreezeLog.UseVisualStyleBackColor = True
        '
        'chkValueChangesOnly
        '
        Me.chkValueChangesOnly.AutoSize = True
        Me.chkValueChangesOnly.Location = New System.Drawing.Point(655, 9)
        Me.chkValueChangesOnly.Name = "chkValueChangesOnly"
        Me.chkValueChangesOnly.Size = New System.Drawing.Size(220, 29)
        Me.chkValueChangesOnly.TabIndex = 68
        Me.chkValueChangesOnly.Text = "Value Changes Only"
        Me.chkValueChangesOnly.UseVisualStyleBackColor = True
        '
        'lblTypeOfChanges
        '
        Me.lblTypeOfChanges.AutoSize = True
        Me.lblTypeOfChanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeOfChanges.Location = New System.Drawing.Point(6, 48)
        Me.lblTypeOfChanges.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblTypeOfChanges.Name = "lblTypeOfChanges"
        Me.lblTypeOfChanges.Size = New System.Drawing.Size(130, 25)
        Me.lblTypeOfChanges.TabIndex = 67
        Me.lblTypeOfChanges.Tag = " "
        Me.lblTypeOfChanges.Text = "All Changes"
        '
        'grdDeviceChanges
        '
        Me.grdDeviceChanges.AllowUserToAddRows = False
        Me.grdDeviceChanges.AllowUserToDeleteRows = False
        Me.grdDeviceChanges.AllowUserToResizeRows = False
        Me.grdDeviceChanges.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDeviceChanges.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdDeviceChanges.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdDeviceChanges.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDeviceChanges.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.grdDeviceChanges.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDeviceChanges.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTimeChanged, Me.colDeviceRef, Me.colDeviceName, Me.colDeviceValueOld, Me.colDeviceValueNew, Me.colDeviceStatus, Me.colDeviceString})
        Me.grdDeviceChanges.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdDeviceChanges.Location = New System.Drawing.Point(6, 78)
        Me.grdDeviceChanges.Margin = New System.Windows.Forms.Padding(6)
        Me.grdDeviceChanges.Name = "grdDeviceChanges"
        Me.grdDeviceChanges.ReadOnly = True
        Me.grdDeviceChanges.RowHeadersVisible = False
        Me.grdDeviceChanges.RowHeadersWidth = 82
        Me.grdDeviceChanges.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDeviceChanges.Size = New System.Drawing.Size(1398, 482)
        Me.grdDeviceChanges.TabIndex = 66
        '
        'colTimeChanged
        '
        Me.colTimeChanged.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTimeChanged.HeaderText = "Time"
        Me.colTimeChanged.MinimumWidth = 10
        Me.colTimeChanged.Name = "colTimeChanged"
        Me.colTimeChanged.ReadOnly = True
        Me.colTimeChanged.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colTimeChanged.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colTimeChanged.Width = 66
        '
        'colDeviceRef
        '
        Me.colDeviceRef.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDeviceRef.HeaderText = "Ref"
        Me.colDeviceRef.MinimumWidth = 10
        Me.colDeviceRef.Name = "colDeviceRef"
        Me.colDeviceRef.ReadOnly = True
        Me.colDeviceRef.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDeviceRef.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDeviceRef.Width = 50
        '
        'colDeviceName
        '
        Me.colDeviceName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDeviceName.HeaderText = "Name"
        Me.colDeviceName.MinimumWidth = 10
        Me.colDeviceName.Name = "colDeviceName"
        Me.colDeviceName.ReadOnly = True
        Me.colDeviceName.Width = 109
        '
        'colDeviceValueOld
        '
        Me.colDeviceValueOld.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDeviceValueOld.HeaderText = "Old"
        Me.colDeviceValueOld.MinimumWidth = 10
        Me.colDeviceValueOld.Name = "colDeviceValueOld"
        Me.colDeviceValueOld.ReadOnly = True
        Me.colDeviceValueOld.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colDeviceValueOld.Width = 87
        '
        'colDeviceValueNew
        '
        Me.colDeviceValueNew.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDeviceValueNew.HeaderText = "New"
        Me.colDeviceValueNew.MinimumWidth = 10
        Me.colDeviceValueNew.Name = "colDeviceValueNew"
        Me.colDeviceValueNew.ReadOnly = True
        Me.colDeviceValueNew.Width = 95
        '
        'colDeviceStatus
        '
        Me.colDeviceStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDeviceStatus.HeaderText = "DisplayedStatus"
        Me.colDeviceStatus.MinimumWidth = 10
        Me.colDeviceStatus.Name = "colDeviceStatus"
        Me.colDeviceStatus.ReadOnly = True
        Me.colDeviceStatus.Width = 210
        '
        'colDeviceString
        '
        Me.colDeviceString.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colDeviceString.DefaultCellStyle = DataGridViewCellStyle12
        Me.colDeviceString.HeaderText = "StatusString"
        Me.colDeviceString.MinimumWidth = 10
        Me.colDeviceString.Name = "colDeviceString"
        Me.colDeviceString.ReadOnly = True
        Me.colDeviceString.Width = 172
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(243, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(239, 25)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Device Changes to Show:"
        '
        'cboChangesToDetect
        '
        Me.cboChangesToDetect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChangesToDetect.FormattingEnabled = True
        Me.cboChangesToDetect.Items.AddRange(New Object() {"None", "All", "Filtered", "Selected"})
        Me.cboChangesToDetect.Location = New System.Drawing.Point(493, 4)
        Me.cboChangesToDetect.Name = "cboChangesToDetect"
        Me.cboChangesToDetect.Size = New System.Drawing.Size(130, 32)
        Me.cboChangesToDetect.TabIndex = 0
        '
        'tabHelp
        '
        Me.tabHelp.Controls.Add(Me.btnHS3Help)
        Me.tabHelp.Controls.Add(Me.btnHelpHS4API)
        Me.tabHelp.Controls.Add(Me.btnHelpGalterel)
        Me.tabHelp.Location = New System.Drawing.Point(4, 33)
        Me.tabHelp.Name = "tabHelp"
        Me.tabHelp.Size = New System.Drawing.Size(1432, 595)
        Me.tabHelp.TabIndex = 9
        Me.tabHelp.Text = "Help"
        Me.tabHelp.UseVisualStyleBackColor = True
        '
        'btnHS3Help
        '
        Me.btnHS3Help.Location = New System.Drawing.Point(41, 132)
        Me.btnHS3Help.Name = "btnHS3Help"
        Me.btnHS3Help.Size = New System.Drawing.Size(316, 43)
        Me.btnHS3Help.TabIndex = 2
        Me.btnHS3Help.Text = "HS3 Scripting API"
        Me.btnHS3Help.UseVisualStyleBackColor = True
        '
        'btnHelpHS4API
        '
        Me.btnHelpHS4API.Location = New System.Drawing.Point(41, 201)
        Me.btnHelpHS4API.Name = "btnHelpHS4API"
        Me.btnHelpHS4API.Size = New System.Drawing.Size(316, 43)
        Me.btnHelpHS4API.TabIndex = 1
        Me.btnHelpHS4API.Text = "HS4 Scripting Additions"
        Me.btnHelpHS4API.UseVisualStyleBackColor = True
        '
        'btnHelpGalterel
        '
        Me.btnHelpGalterel.Location = New System.Drawing.Point(41, 67)
        Me.btnHelpGalterel.Name = "btnHelpGalterel"
        Me.btnHelpGalterel.Size = New System.Drawing.Size(316, 43)
        Me.btnHelpGalterel.TabIndex = 0
        Me.btnHelpGalterel.Text = "briroRo Web Page"
        Me.btnHelpGalterel.UseVisualStyleBackColor = True
        '
        'dlgCsvFolder
        '
        Me.dlgCsvFolder.Description = "Enter Folder to Save CSV File "
        Me.dlgCsvFolder.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'tmrChangeDevice
        '
        '
        'lblClipLabel
        '
        Me.lblClipLabel.AutoSize = True
        Me.lblClipLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClipLabel.Location = New System.Drawing.Point(125, 5)
        Me.lblClipLabel.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblClipLabel.Name = "lblClipLabel"
        Me.lblClipLabel.Size = New System.Drawing.Size(102, 25)
        Me.lblClipLabel.TabIndex = 106
        Me.lblClipLabel.Text = "Clipboard:"
        Me.lblClipLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMessages
        '
        Me.lblMessages.AutoSize = True
        Me.lblMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessages.Location = New System.Drawing.Point(654, 0)
        Me.lblMessages.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblMessages.Name = "lblMessages"
        Me.lblMessages.Size = New System.Drawing.Size(132, 29)
        Me.lblMessages.TabIndex = 103
        Me.lblMessages.Text = "Messages"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn1.HeaderText = "Copy"
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn1.MinimumWidth = 10
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.Width = 37
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(1344, 139)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(6)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(95, 36)
        Me.btnRefresh.TabIndex = 110
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'lblIpAddress
        '
        Me.lblIpAddress.AutoSize = True
        Me.lblIpAddress.Location = New System.Drawing.Point(350, 6)
        Me.lblIpAddress.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblIpAddress.Name = "lblIpAddress"
        Me.lblIpAddress.Size = New System.Drawing.Size(77, 25)
        Me.lblIpAddress.TabIndex = 102
        Me.lblIpAddress.Text = "IP Addr"
        '
        'btnNewVersion
        '
        Me.btnNewVersion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNewVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewVersion.ForeColor = System.Drawing.Color.Red
        Me.btnNewVersion.Location = New System.Drawing.Point(1017, 135)
        Me.btnNewVersion.Name = "btnNewVersion"
        Me.btnNewVersion.Size = New System.Drawing.Size(319, 44)
        Me.btnNewVersion.TabIndex = 111
        Me.btnNewVersion.Text = "Version 10.99 Available"
        Me.btnNewVersion.UseVisualStyleBackColor = True
        '
        'lblDevReference
        '
        Me.lblDevReference.AutoSize = True
        Me.lblDevReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDevReference.Location = New System.Drawing.Point(70, 104)
        Me.lblDevReference.Name = "lblDevReference"
        Me.lblDevReference.Size = New System.Drawing.Size(83, 24)
        Me.lblDevReference.TabIndex = 113
        Me.lblDevReference.Text = "DevRef:"
        '
        'lblFullName
        '
        Me.lblFullName.AutoSize = True
        Me.lblFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFullName.Location = New System.Drawing.Point(94, 139)
        Me.lblFullName.Name = "lblFullName"
        Me.lblFullName.Size = New System.Drawing.Size(122, 24)
        Me.lblFullName.TabIndex = 112
        Me.lblFullName.Text = "lblFullName"
        '
        'lblClipboard
        '
        Me.lblClipboard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClipboard.Location = New System.Drawing.Point(224, 2)
        Me.lblClipboard.Multiline = True
        Me.lblClipboard.Name = "lblClipboard"
        Me.lblClipboard.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lblClipboard.Size = New System.Drawing.Size(1208, 127)
        Me.lblClipboard.TabIndex = 131
        '
        'cboCode
        '
        Me.cboCode.FormattingEnabled = True
        Me.cboCode.Items.AddRange(New Object() {"VB", "C#"})
        Me.cboCode.Location = New System.Drawing.Point(6, 3)
        Me.cboCode.Name = "cboCode"
        Me.cboCode.Size = New System.Drawing.Size(73, 32)
        Me.cboCode.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboCode)
        Me.Panel1.Location = New System.Drawing.Point(12, 2)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(95, 44)
        Me.Panel1.TabIndex = 107
        '
        'lblWarning
        '
        Me.lblWarning.AutoSize = True
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(149, 50)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(47, 38)
        Me.lblWarning.TabIndex = 132
        Me.lblWarning.Text = "!!!"
        '
        'tmrBlinkLog
        '
        Me.tmrBlinkLog.Interval = 500
        '
        'btnWindows
        '
        Me.btnWindows.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWindows.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWindows.ForeColor = System.Drawing.Color.Blue
        Me.btnWindows.Location = New System.Drawing.Point(860, 135)
        Me.btnWindows.Name = "btnWindows"
        Me.btnWindows.Size = New System.Drawing.Size(151, 44)
        Me.btnWindows.TabIndex = 133
        Me.btnWindows.Text = "Windows"
        Me.btnWindows.UseVisualStyleBackColor = True
        Me.btnWindows.Visible = False
        '
        'tmrJson
        '
        Me.tmrJson.Interval = 1000
        '
        'picSelectionWindow
        '
        Me.picSelectionWindow.Image = CType(resources.GetObject("picSelectionWindow.Image"), System.Drawing.Image)
        Me.picSelectionWindow.Location = New System.Drawing.Point(-5, 45)
        Me.picSelectionWindow.Margin = New System.Windows.Forms.Padding(6)
        Me.picSelectionWindow.Name = "picSelectionWindow"
        Me.picSelectionWindow.Size = New System.Drawing.Size(69, 53)
        Me.picSelectionWindow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSelectionWindow.TabIndex = 134
        Me.picSelectionWindow.TabStop = False
        Me.tipForControls.SetToolTip(Me.picSelectionWindow, "Click to show the Selection Window")
        '
        'lblMoveTabsLeft
        '
        Me.lblMoveTabsLeft.AutoSize = True
        Me.lblMoveTabsLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMoveTabsLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoveTabsLeft.Location = New System.Drawing.Point(10, 150)
        Me.lblMoveTabsLeft.Name = "lblMoveTabsLeft"
        Me.lblMoveTabsLeft.Size = New System.Drawing.Size(36, 26)
        Me.lblMoveTabsLeft.TabIndex = 135
        Me.lblMoveTabsLeft.Text = "<<"
        Me.tipForControls.SetToolTip(Me.lblMoveTabsLeft, "Click to move current Tab to the left")
        '
        'lblMoveTabRight
        '
        Me.lblMoveTabRight.AutoSize = True
        Me.lblMoveTabRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMoveTabRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoveTabRight.Location = New System.Drawing.Point(50, 150)
        Me.lblMoveTabRight.Name = "lblMoveTabRight"
        Me.lblMoveTabRight.Size = New System.Drawing.Size(36, 26)
        Me.lblMoveTabRight.TabIndex = 136
        Me.lblMoveTabRight.Text = ">>"
        Me.tipForControls.SetToolTip(Me.lblMoveTabRight, "Click to move the current Tab to the right")
        '
        'tipForControls
        '
        Me.tipForControls.IsBalloon = True
        Me.tipForControls.ShowAlways = True
        '
        'picLockWindows
        '
        Me.picLockWindows.Image = CType(resources.GetObject("picLockWindows.Image"), System.Drawing.Image)
        Me.picLockWindows.Location = New System.Drawing.Point(67, 50)
        Me.picLockWindows.Margin = New System.Windows.Forms.Padding(6)
        Me.picLockWindows.Name = "picLockWindows"
        Me.picLockWindows.Size = New System.Drawing.Size(46, 48)
        Me.picLockWindows.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLockWindows.TabIndex = 137
        Me.picLockWindows.TabStop = False
        Me.tipForControls.SetToolTip(Me.picLockWindows, "Lock/Unlock Selection/Information windows together")
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1457, 823)
        Me.Controls.Add(Me.picLockWindows)
        Me.Controls.Add(Me.lblMoveTabRight)
        Me.Controls.Add(Me.lblMoveTabsLeft)
        Me.Controls.Add(Me.picSelectionWindow)
        Me.Controls.Add(Me.btnWindows)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.lblClipboard)
        Me.Controls.Add(Me.picCopy)
        Me.Controls.Add(Me.tabctrlDeviceInfo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblClipLabel)
        Me.Controls.Add(Me.lblMessages)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblIpAddress)
        Me.Controls.Add(Me.btnNewVersion)
        Me.Controls.Add(Me.lblDevReference)
        Me.Controls.Add(Me.lblFullName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "briroRo"
        Me.Panel2.ResumeLayout(False)
        CType(Me.picString, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabString.ResumeLayout(False)
        Me.TabString.PerformLayout()
        CType(Me.grdRelationships, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabRelationships.ResumeLayout(False)
        Me.tabCtrlRelationships.ResumeLayout(False)
        Me.tabPageHsRelationships.ResumeLayout(False)
        Me.tabPageHsRelationships.PerformLayout()
        Me.tabPageHs4Relationships.ResumeLayout(False)
        Me.tabPageHs4Relationships.PerformLayout()
        CType(Me.grdRelationshipsHs4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabExtraData.ResumeLayout(False)
        Me.tabExtraData.PerformLayout()
        CType(Me.picCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabConnect.ResumeLayout(False)
        Me.TabConnect.PerformLayout()
        Me.TabMisc.ResumeLayout(False)
        Me.TabMisc.PerformLayout()
        Me.tabMiscProperties.ResumeLayout(False)
        Me.tabPgHs.ResumeLayout(False)
        Me.tabPgHs.PerformLayout()
        CType(Me.picMisc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPgHs4.ResumeLayout(False)
        CType(Me.dgvMiscHs4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabctrlDeviceInfo.ResumeLayout(False)
        Me.tabSummary.ResumeLayout(False)
        CType(Me.grdSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDeviceChanges.ResumeLayout(False)
        Me.tabDeviceFields.ResumeLayout(False)
        Me.tabctlDeviceFields.ResumeLayout(False)
        Me.tabDeviceFieldsHs.ResumeLayout(False)
        CType(Me.grdDeviceFieldsHs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDeviceFieldsHs4.ResumeLayout(False)
        CType(Me.grdDeviceFieldsHs4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDeviceControl.ResumeLayout(False)
        Me.tabctrlDeviceControl.ResumeLayout(False)
        Me.tabCapiControls.ResumeLayout(False)
        Me.tabCapiControls.PerformLayout()
        CType(Me.grdCapi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCAPIValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picControlUse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCAPIStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHs4Controls.ResumeLayout(False)
        Me.tabHs4Controls.PerformLayout()
        CType(Me.grdStatusControls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabStatusGraphics.ResumeLayout(False)
        Me.tabctrlStatusGraphics.ResumeLayout(False)
        Me.tabHsPairs.ResumeLayout(False)
        Me.tabHsPairs.PerformLayout()
        CType(Me.picValueGraphic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStatusImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHs4StatusGraphics.ResumeLayout(False)
        Me.tabHs4StatusGraphics.PerformLayout()
        CType(Me.picGraphic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdStatusGraphics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCategories.ResumeLayout(False)
        Me.tabCategories.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEvents.ResumeLayout(False)
        CType(Me.grdEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLog.ResumeLayout(False)
        Me.tabDeviceChanges.ResumeLayout(False)
        Me.tabDeviceChanges.PerformLayout()
        CType(Me.grdDeviceChanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHelp.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.picSelectionWindow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLockWindows, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
