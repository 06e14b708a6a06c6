Partial Class frmConsole
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsole))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.tmrSerialSyncMonitor = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSyncScheduleMonitor = New System.Windows.Forms.Timer(Me.components)
        Me.StatusBarBss = New System.Windows.Forms.StatusStrip()
        Me._StatusBarBss_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBarBss_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBarBss_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBarBss_Panel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBarBss_Panel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBarBss_Panel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBarBss_Panel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSchedules = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.mRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAlerts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSync = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mLogin = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuDataXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRetainDataXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuClearDataXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRetainDataSQL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearDataSQL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAudit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSynchronize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mFulldata = New System.Windows.Forms.ToolStripMenuItem()
        Me.mChangeData = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuJavaServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuStartJavaServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuStopJavaServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuRestartJavaServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLogs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuApplicationLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRequestLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDatabaseLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.JavaServerLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mBaaNSS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.TreeTables = New System.Windows.Forms.TreeView()
        Me.SplitContainerDetails = New System.Windows.Forms.SplitContainer()
        Me.FrameDetails = New System.Windows.Forms.Panel()
        Me.chkSyncFlag = New System.Windows.Forms.CheckBox()
        Me.TSConfig = New System.Windows.Forms.TabControl()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.FrameSettings = New System.Windows.Forms.GroupBox()
        Me.ComboSchedule = New System.Windows.Forms.ComboBox()
        Me.lblSchedule = New System.Windows.Forms.Label()
        Me.lblAutoSync = New System.Windows.Forms.Label()
        Me.CheckAutoSync = New System.Windows.Forms.CheckBox()
        Me.lblInfo4 = New System.Windows.Forms.Label()
        Me.lblSchedDesc = New System.Windows.Forms.Label()
        Me.lblInfo31 = New System.Windows.Forms.Label()
        Me.lblInfo32 = New System.Windows.Forms.Label()
        Me.lblInfo33 = New System.Windows.Forms.Label()
        Me.lblInfo22 = New System.Windows.Forms.Label()
        Me.lblInfo23 = New System.Windows.Forms.Label()
        Me.lblInfo21 = New System.Windows.Forms.Label()
        Me.lblInfo12 = New System.Windows.Forms.Label()
        Me.lblInfo11 = New System.Windows.Forms.Label()
        Me.lblInfo13 = New System.Windows.Forms.Label()
        Me.tabSOFilter = New System.Windows.Forms.TabPage()
        Me.optionCompletedOrders = New System.Windows.Forms.RadioButton()
        Me.optionClosedOrders = New System.Windows.Forms.RadioButton()
        Me.optionCostedOrders = New System.Windows.Forms.RadioButton()
        Me.optionAllOrders = New System.Windows.Forms.RadioButton()
        Me.tabObjectsFilter = New System.Windows.Forms.TabPage()
        Me.optionOnlyTopobjects = New System.Windows.Forms.RadioButton()
        Me.optionAllobjects = New System.Windows.Forms.RadioButton()
        Me.cmbObjectType = New System.Windows.Forms.ComboBox()
        Me.lblObjectType = New System.Windows.Forms.Label()
        Me.tabCalendar = New System.Windows.Forms.TabPage()
        Me.txtBsscal = New System.Windows.Forms.TextBox()
        Me.lblBssCal = New System.Windows.Forms.Label()
        Me.tabPriceBooks = New System.Windows.Forms.TabPage()
        Me.cmbFilterESRPriceBook = New System.Windows.Forms.ComboBox()
        Me.tabLNGeneral = New System.Windows.Forms.TabPage()
        Me.txtSyncTimeout = New System.Windows.Forms.TextBox()
        Me.lblSyncTimeout = New System.Windows.Forms.Label()
        Me.txtDestinationTimeout = New System.Windows.Forms.TextBox()
        Me.lblTimeout = New System.Windows.Forms.Label()
        Me.txtBatchSize = New System.Windows.Forms.TextBox()
        Me.lblBatch = New System.Windows.Forms.Label()
        Me.txt_pubBC = New System.Windows.Forms.ComboBox()
        Me.txt_ClientBC = New System.Windows.Forms.ComboBox()
        Me.lblSyncObj = New System.Windows.Forms.Label()
        Me.lblSyncObjStatus = New System.Windows.Forms.Label()
        Me.lblLastPL = New System.Windows.Forms.Label()
        Me.lbl_LastPL = New System.Windows.Forms.Label()
        Me.lbl_pubBC = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_bid = New System.Windows.Forms.Label()
        Me.lbl_BidName = New System.Windows.Forms.Label()
        Me.tabMultyApplyClientBC = New System.Windows.Forms.TabPage()
        Me.lblClientBCMessage = New System.Windows.Forms.Label()
        Me.ComboBCApplyToAll = New System.Windows.Forms.ComboBox()
        Me.lblClientBCAll = New System.Windows.Forms.Label()
        Me.tabCalendarforLN = New System.Windows.Forms.TabPage()
        Me.DatePickerTo = New System.Windows.Forms.NumericUpDown()
        Me.DatePickerFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.pnlTableName = New System.Windows.Forms.Panel()
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.lblTDesc = New System.Windows.Forms.Label()
        Me.lblSeprator = New System.Windows.Forms.Label()
        Me.lblTCode = New System.Windows.Forms.Label()
        Me.FrameLine = New System.Windows.Forms.GroupBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblLUTM = New System.Windows.Forms.Label()
        Me.lblTable = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdOnlyChanged = New System.Windows.Forms.Button()
        Me.cmdFullTable = New System.Windows.Forms.Button()
        Me.GridInfo = New System.Windows.Forms.DataGridView()
        Me.FrameMess = New System.Windows.Forms.Panel()
        Me.txtMessageBoxRTF = New System.Windows.Forms.RichTextBox()
        Me.txtMessageBox = New System.Windows.Forms.TextBox()
        Me.lblMessages = New System.Windows.Forms.Label()
        Me.NotifyAlert = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuNotifyPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowAlertsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrFullSyncTimeout = New System.Windows.Forms.Timer(Me.components)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.StatusBarBss.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.SplitContainerDetails.Panel1.SuspendLayout()
        Me.SplitContainerDetails.Panel2.SuspendLayout()
        Me.SplitContainerDetails.SuspendLayout()
        Me.FrameDetails.SuspendLayout()
        Me.TSConfig.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.FrameSettings.SuspendLayout()
        Me.tabSOFilter.SuspendLayout()
        Me.tabObjectsFilter.SuspendLayout()
        Me.tabCalendar.SuspendLayout()
        Me.tabPriceBooks.SuspendLayout()
        Me.tabLNGeneral.SuspendLayout()
        Me.tabMultyApplyClientBC.SuspendLayout()
        Me.tabCalendarforLN.SuspendLayout()
        CType(Me.DatePickerTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatePickerFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTableName.SuspendLayout()
        CType(Me.GridInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrameMess.SuspendLayout()
        Me.mnuNotifyPopup.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrSerialSyncMonitor
        '
        Me.tmrSerialSyncMonitor.Interval = 3000
        '
        'tmrSyncScheduleMonitor
        '
        Me.tmrSyncScheduleMonitor.Interval = 60000
        '
        'StatusBarBss
        '
        Me.StatusBarBss.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBarBss.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBarBss_Panel1, Me._StatusBarBss_Panel2, Me._StatusBarBss_Panel3, Me._StatusBarBss_Panel4, Me._StatusBarBss_Panel5, Me._StatusBarBss_Panel6, Me._StatusBarBss_Panel7})
        Me.StatusBarBss.Location = New System.Drawing.Point(0, 538)
        Me.StatusBarBss.Name = "StatusBarBss"
        Me.StatusBarBss.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusBarBss.Size = New System.Drawing.Size(833, 22)
        Me.StatusBarBss.TabIndex = 2
        '
        '_StatusBarBss_Panel1
        '
        Me._StatusBarBss_Panel1.AutoSize = False
        Me._StatusBarBss_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StatusBarBss_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBarBss_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBarBss_Panel1.Name = "_StatusBarBss_Panel1"
        Me._StatusBarBss_Panel1.Size = New System.Drawing.Size(96, 22)
        Me._StatusBarBss_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_StatusBarBss_Panel2
        '
        Me._StatusBarBss_Panel2.AutoSize = False
        Me._StatusBarBss_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StatusBarBss_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBarBss_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBarBss_Panel2.Name = "_StatusBarBss_Panel2"
        Me._StatusBarBss_Panel2.Size = New System.Drawing.Size(96, 22)
        Me._StatusBarBss_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_StatusBarBss_Panel3
        '
        Me._StatusBarBss_Panel3.AutoSize = False
        Me._StatusBarBss_Panel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StatusBarBss_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBarBss_Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBarBss_Panel3.Name = "_StatusBarBss_Panel3"
        Me._StatusBarBss_Panel3.Size = New System.Drawing.Size(96, 22)
        Me._StatusBarBss_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_StatusBarBss_Panel4
        '
        Me._StatusBarBss_Panel4.AutoSize = False
        Me._StatusBarBss_Panel4.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StatusBarBss_Panel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBarBss_Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBarBss_Panel4.Name = "_StatusBarBss_Panel4"
        Me._StatusBarBss_Panel4.Size = New System.Drawing.Size(96, 22)
        Me._StatusBarBss_Panel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_StatusBarBss_Panel5
        '
        Me._StatusBarBss_Panel5.AutoSize = False
        Me._StatusBarBss_Panel5.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StatusBarBss_Panel5.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBarBss_Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBarBss_Panel5.Name = "_StatusBarBss_Panel5"
        Me._StatusBarBss_Panel5.Size = New System.Drawing.Size(96, 22)
        Me._StatusBarBss_Panel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_StatusBarBss_Panel6
        '
        Me._StatusBarBss_Panel6.AutoSize = False
        Me._StatusBarBss_Panel6.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StatusBarBss_Panel6.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBarBss_Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBarBss_Panel6.Name = "_StatusBarBss_Panel6"
        Me._StatusBarBss_Panel6.Size = New System.Drawing.Size(96, 22)
        Me._StatusBarBss_Panel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_StatusBarBss_Panel7
        '
        Me._StatusBarBss_Panel7.AutoSize = False
        Me._StatusBarBss_Panel7.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StatusBarBss_Panel7.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBarBss_Panel7.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBarBss_Panel7.Name = "_StatusBarBss_Panel7"
        Me._StatusBarBss_Panel7.Size = New System.Drawing.Size(96, 22)
        Me._StatusBarBss_Panel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainMenu1
        '
        Me.MainMenu1.Dock = System.Windows.Forms.DockStyle.None
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mApplication, Me.mView, Me.mSettings, Me.mTools, Me.mHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(833, 24)
        Me.MainMenu1.TabIndex = 3
        '
        'mApplication
        '
        Me.mApplication.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mExit})
        Me.mApplication.Name = "mApplication"
        Me.mApplication.Size = New System.Drawing.Size(71, 20)
        Me.mApplication.Text = "&Application"
        '
        'mExit
        '
        Me.mExit.Name = "mExit"
        Me.mExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mExit.Size = New System.Drawing.Size(141, 22)
        Me.mExit.Text = "&Exit"
        '
        'mView
        '
        Me.mView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSchedules, Me.mSeparator, Me.mRefresh, Me.mAlerts})
        Me.mView.Name = "mView"
        Me.mView.Size = New System.Drawing.Size(41, 20)
        Me.mView.Text = "&View"
        '
        'mSchedules
        '
        Me.mSchedules.Name = "mSchedules"
        Me.mSchedules.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mSchedules.Size = New System.Drawing.Size(197, 22)
        Me.mSchedules.Text = "&Sync Schedules"
        '
        'mSeparator
        '
        Me.mSeparator.Name = "mSeparator"
        Me.mSeparator.Size = New System.Drawing.Size(194, 6)
        '
        'mRefresh
        '
        Me.mRefresh.Name = "mRefresh"
        Me.mRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mRefresh.Size = New System.Drawing.Size(197, 22)
        Me.mRefresh.Text = "&Refresh"
        '
        'mAlerts
        '
        Me.mAlerts.Name = "mAlerts"
        Me.mAlerts.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mAlerts.Size = New System.Drawing.Size(197, 22)
        Me.mAlerts.Text = "&Alerts"
        '
        'mSettings
        '
        Me.mSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSync, Me.mSerial, Me.mLogin, Me.ToolStripMenuItem1, Me.MnuDataXML})
        Me.mSettings.Name = "mSettings"
        Me.mSettings.Size = New System.Drawing.Size(58, 20)
        Me.mSettings.Text = "&Settings"
        '
        'mSync
        '
        Me.mSync.Checked = True
        Me.mSync.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mSync.Name = "mSync"
        Me.mSync.Size = New System.Drawing.Size(137, 22)
        Me.mSync.Text = "Auto &Sync"
        '
        'mSerial
        '
        Me.mSerial.Checked = True
        Me.mSerial.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mSerial.Name = "mSerial"
        Me.mSerial.Size = New System.Drawing.Size(137, 22)
        Me.mSerial.Text = "Serial &Sync"
        '
        'mLogin
        '
        Me.mLogin.Checked = True
        Me.mLogin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mLogin.Name = "mLogin"
        Me.mLogin.Size = New System.Drawing.Size(137, 22)
        Me.mLogin.Text = "Auto &Login"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(134, 6)
        '
        'MnuDataXML
        '
        Me.MnuDataXML.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuRetainDataXML, Me.MnuClearDataXML, Me.ToolStripMenuItem3, Me.mnuRetainDataSQL, Me.mnuClearDataSQL})
        Me.MnuDataXML.Name = "MnuDataXML"
        Me.MnuDataXML.Size = New System.Drawing.Size(137, 22)
        Me.MnuDataXML.Text = "Debug"
        Me.MnuDataXML.Visible = False
        '
        'MnuRetainDataXML
        '
        Me.MnuRetainDataXML.Name = "MnuRetainDataXML"
        Me.MnuRetainDataXML.Size = New System.Drawing.Size(164, 22)
        Me.MnuRetainDataXML.Text = "Retain Data XML"
        '
        'MnuClearDataXML
        '
        Me.MnuClearDataXML.Name = "MnuClearDataXML"
        Me.MnuClearDataXML.Size = New System.Drawing.Size(164, 22)
        Me.MnuClearDataXML.Text = "Clear Data XML"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(161, 6)
        '
        'mnuRetainDataSQL
        '
        Me.mnuRetainDataSQL.Name = "mnuRetainDataSQL"
        Me.mnuRetainDataSQL.Size = New System.Drawing.Size(164, 22)
        Me.mnuRetainDataSQL.Text = "Retain Data SQL"
        '
        'mnuClearDataSQL
        '
        Me.mnuClearDataSQL.Name = "mnuClearDataSQL"
        Me.mnuClearDataSQL.Size = New System.Drawing.Size(164, 22)
        Me.mnuClearDataSQL.Text = "Clear Data SQL"
        '
        'mTools
        '
        Me.mTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mReset, Me.mAudit, Me.mSynchronize, Me.MnuJavaServer, Me.ToolStripMenuItem4, Me.mnuLogs})
        Me.mTools.Name = "mTools"
        Me.mTools.Size = New System.Drawing.Size(44, 20)
        Me.mTools.Text = "&Tools"
        '
        'mReset
        '
        Me.mReset.Name = "mReset"
        Me.mReset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mReset.Size = New System.Drawing.Size(209, 22)
        Me.mReset.Text = "&Reset Tables"
        '
        'mAudit
        '
        Me.mAudit.Name = "mAudit"
        Me.mAudit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mAudit.Size = New System.Drawing.Size(209, 22)
        Me.mAudit.Text = "Clear Audit Tables"
        '
        'mSynchronize
        '
        Me.mSynchronize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mFulldata, Me.mChangeData})
        Me.mSynchronize.Name = "mSynchronize"
        Me.mSynchronize.Size = New System.Drawing.Size(209, 22)
        Me.mSynchronize.Text = "Synchronize All"
        '
        'mFulldata
        '
        Me.mFulldata.Name = "mFulldata"
        Me.mFulldata.Size = New System.Drawing.Size(148, 22)
        Me.mFulldata.Text = "Full Data"
        '
        'mChangeData
        '
        Me.mChangeData.Name = "mChangeData"
        Me.mChangeData.Size = New System.Drawing.Size(148, 22)
        Me.mChangeData.Text = "Change Data"
        '
        'MnuJavaServer
        '
        Me.MnuJavaServer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuStartJavaServer, Me.MnuStopJavaServer, Me.ToolStripMenuItem2, Me.MnuRestartJavaServer})
        Me.MnuJavaServer.Name = "MnuJavaServer"
        Me.MnuJavaServer.Size = New System.Drawing.Size(209, 22)
        Me.MnuJavaServer.Text = "&Java Server"
        '
        'MnuStartJavaServer
        '
        Me.MnuStartJavaServer.Name = "MnuStartJavaServer"
        Me.MnuStartJavaServer.Size = New System.Drawing.Size(182, 22)
        Me.MnuStartJavaServer.Text = "Start Java Server"
        '
        'MnuStopJavaServer
        '
        Me.MnuStopJavaServer.Name = "MnuStopJavaServer"
        Me.MnuStopJavaServer.Size = New System.Drawing.Size(182, 22)
        Me.MnuStopJavaServer.Text = "Stop Java Server"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(179, 6)
        '
        'MnuRestartJavaServer
        '
        Me.MnuRestartJavaServer.Name = "MnuRestartJavaServer"
        Me.MnuRestartJavaServer.Size = New System.Drawing.Size(182, 22)
        Me.MnuRestartJavaServer.Text = "Restart Java Server"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(206, 6)
        '
        'mnuLogs
        '
        Me.mnuLogs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuApplicationLog, Me.mnuRequestLog, Me.mnuDatabaseLog, Me.JavaServerLogToolStripMenuItem})
        Me.mnuLogs.Name = "mnuLogs"
        Me.mnuLogs.Size = New System.Drawing.Size(209, 22)
        Me.mnuLogs.Text = "Logs"
        '
        'mnuApplicationLog
        '
        Me.mnuApplicationLog.Name = "mnuApplicationLog"
        Me.mnuApplicationLog.Size = New System.Drawing.Size(163, 22)
        Me.mnuApplicationLog.Tag = "S3AppLog"
        Me.mnuApplicationLog.Text = "Application Log"
        '
        'mnuRequestLog
        '
        Me.mnuRequestLog.Name = "mnuRequestLog"
        Me.mnuRequestLog.Size = New System.Drawing.Size(163, 22)
        Me.mnuRequestLog.Tag = "BDERequestLog"
        Me.mnuRequestLog.Text = "Request Log"
        '
        'mnuDatabaseLog
        '
        Me.mnuDatabaseLog.Name = "mnuDatabaseLog"
        Me.mnuDatabaseLog.Size = New System.Drawing.Size(163, 22)
        Me.mnuDatabaseLog.Tag = "DBLog"
        Me.mnuDatabaseLog.Text = "Database Log"
        '
        'JavaServerLogToolStripMenuItem
        '
        Me.JavaServerLogToolStripMenuItem.Name = "JavaServerLogToolStripMenuItem"
        Me.JavaServerLogToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.JavaServerLogToolStripMenuItem.Tag = "JavaServerLog"
        Me.JavaServerLogToolStripMenuItem.Text = "Java Server Log"
        '
        'mHelp
        '
        Me.mHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mBaaNSS})
        Me.mHelp.Name = "mHelp"
        Me.mHelp.Size = New System.Drawing.Size(40, 20)
        Me.mHelp.Text = "&Help"
        '
        'mBaaNSS
        '
        Me.mBaaNSS.Name = "mBaaNSS"
        Me.mBaaNSS.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mBaaNSS.Size = New System.Drawing.Size(148, 22)
        Me.mBaaNSS.Text = "About ..."
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(833, 0)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(833, 24)
        Me.ToolStripContainer1.TabIndex = 4
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MainMenu1)
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.TreeTables)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.SplitContainerDetails)
        Me.SplitContainerMain.Size = New System.Drawing.Size(833, 514)
        Me.SplitContainerMain.SplitterDistance = 188
        Me.SplitContainerMain.SplitterWidth = 5
        Me.SplitContainerMain.TabIndex = 5
        '
        'TreeTables
        '
        Me.TreeTables.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.TreeTables.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TreeTables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeTables.Font = My.MySettings.Default.TreeFont
        Me.TreeTables.FullRowSelect = True
        Me.TreeTables.HideSelection = False
        Me.TreeTables.Location = New System.Drawing.Point(0, 0)
        Me.TreeTables.Name = "TreeTables"
        Me.TreeTables.Size = New System.Drawing.Size(188, 514)
        Me.TreeTables.TabIndex = 1
        '
        'SplitContainerDetails
        '
        Me.SplitContainerDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainerDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerDetails.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerDetails.Name = "SplitContainerDetails"
        Me.SplitContainerDetails.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerDetails.Panel1
        '
        Me.SplitContainerDetails.Panel1.Controls.Add(Me.FrameDetails)
        Me.SplitContainerDetails.Panel1.Controls.Add(Me.GridInfo)
        '
        'SplitContainerDetails.Panel2
        '
        Me.SplitContainerDetails.Panel2.Controls.Add(Me.FrameMess)
        Me.SplitContainerDetails.Size = New System.Drawing.Size(640, 514)
        Me.SplitContainerDetails.SplitterDistance = 340
        Me.SplitContainerDetails.SplitterWidth = 3
        Me.SplitContainerDetails.TabIndex = 0
        '
        'FrameDetails
        '
        Me.FrameDetails.BackColor = System.Drawing.SystemColors.Control
        Me.FrameDetails.Controls.Add(Me.chkSyncFlag)
        Me.FrameDetails.Controls.Add(Me.TSConfig)
        Me.FrameDetails.Controls.Add(Me.pnlTableName)
        Me.FrameDetails.Controls.Add(Me.FrameLine)
        Me.FrameDetails.Controls.Add(Me.lblDate)
        Me.FrameDetails.Controls.Add(Me.lblLUTM)
        Me.FrameDetails.Controls.Add(Me.lblTable)
        Me.FrameDetails.Controls.Add(Me.cmdSave)
        Me.FrameDetails.Controls.Add(Me.cmdOnlyChanged)
        Me.FrameDetails.Controls.Add(Me.cmdFullTable)
        Me.FrameDetails.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrameDetails.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameDetails.Location = New System.Drawing.Point(0, 0)
        Me.FrameDetails.Name = "FrameDetails"
        Me.FrameDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameDetails.Size = New System.Drawing.Size(639, 345)
        Me.FrameDetails.TabIndex = 9
        '
        'chkSyncFlag
        '
        Me.chkSyncFlag.AutoSize = True
        Me.chkSyncFlag.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkSyncFlag.Location = New System.Drawing.Point(364, 268)
        Me.chkSyncFlag.Name = "chkSyncFlag"
        Me.chkSyncFlag.Size = New System.Drawing.Size(167, 17)
        Me.chkSyncFlag.TabIndex = 43
        Me.chkSyncFlag.Text = "Exclude from Synchronization"
        Me.chkSyncFlag.UseVisualStyleBackColor = True
        '
        'TSConfig
        '
        Me.TSConfig.Controls.Add(Me.tabSettings)
        Me.TSConfig.Controls.Add(Me.tabSOFilter)
        Me.TSConfig.Controls.Add(Me.tabObjectsFilter)
        Me.TSConfig.Controls.Add(Me.tabCalendar)
        Me.TSConfig.Controls.Add(Me.tabPriceBooks)
        Me.TSConfig.Controls.Add(Me.tabLNGeneral)
        Me.TSConfig.Controls.Add(Me.tabMultyApplyClientBC)
        Me.TSConfig.Controls.Add(Me.tabCalendarforLN)
        Me.TSConfig.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSConfig.Location = New System.Drawing.Point(12, 53)
        Me.TSConfig.Name = "TSConfig"
        Me.TSConfig.SelectedIndex = 0
        Me.TSConfig.Size = New System.Drawing.Size(521, 207)
        Me.TSConfig.TabIndex = 42
        Me.TSConfig.Tag = ""
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.FrameSettings)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(513, 181)
        Me.tabSettings.TabIndex = 0
        Me.tabSettings.Text = "Schedule"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'FrameSettings
        '
        Me.FrameSettings.BackColor = System.Drawing.SystemColors.Control
        Me.FrameSettings.Controls.Add(Me.ComboSchedule)
        Me.FrameSettings.Controls.Add(Me.lblSchedule)
        Me.FrameSettings.Controls.Add(Me.lblAutoSync)
        Me.FrameSettings.Controls.Add(Me.CheckAutoSync)
        Me.FrameSettings.Controls.Add(Me.lblInfo4)
        Me.FrameSettings.Controls.Add(Me.lblSchedDesc)
        Me.FrameSettings.Controls.Add(Me.lblInfo31)
        Me.FrameSettings.Controls.Add(Me.lblInfo32)
        Me.FrameSettings.Controls.Add(Me.lblInfo33)
        Me.FrameSettings.Controls.Add(Me.lblInfo22)
        Me.FrameSettings.Controls.Add(Me.lblInfo23)
        Me.FrameSettings.Controls.Add(Me.lblInfo21)
        Me.FrameSettings.Controls.Add(Me.lblInfo12)
        Me.FrameSettings.Controls.Add(Me.lblInfo11)
        Me.FrameSettings.Controls.Add(Me.lblInfo13)
        Me.FrameSettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameSettings.Location = New System.Drawing.Point(0, 0)
        Me.FrameSettings.Name = "FrameSettings"
        Me.FrameSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameSettings.Size = New System.Drawing.Size(505, 168)
        Me.FrameSettings.TabIndex = 9
        Me.FrameSettings.TabStop = False
        '
        'ComboSchedule
        '
        Me.ComboSchedule.BackColor = System.Drawing.SystemColors.Window
        Me.ComboSchedule.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboSchedule.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboSchedule.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboSchedule.Location = New System.Drawing.Point(149, 32)
        Me.ComboSchedule.Name = "ComboSchedule"
        Me.ComboSchedule.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboSchedule.Size = New System.Drawing.Size(112, 22)
        Me.ComboSchedule.TabIndex = 40
        '
        'lblSchedule
        '
        Me.lblSchedule.BackColor = System.Drawing.SystemColors.Control
        Me.lblSchedule.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSchedule.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchedule.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSchedule.Location = New System.Drawing.Point(19, 40)
        Me.lblSchedule.Name = "lblSchedule"
        Me.lblSchedule.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSchedule.Size = New System.Drawing.Size(113, 17)
        Me.lblSchedule.TabIndex = 33
        Me.lblSchedule.Tag = "SLBL0422"
        Me.lblSchedule.Text = "Use Schedule"
        '
        'lblAutoSync
        '
        Me.lblAutoSync.BackColor = System.Drawing.SystemColors.Control
        Me.lblAutoSync.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAutoSync.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoSync.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAutoSync.Location = New System.Drawing.Point(19, 16)
        Me.lblAutoSync.Name = "lblAutoSync"
        Me.lblAutoSync.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAutoSync.Size = New System.Drawing.Size(122, 17)
        Me.lblAutoSync.TabIndex = 32
        Me.lblAutoSync.Tag = "SLBL0421"
        Me.lblAutoSync.Text = "Auto Synchronize"
        '
        'CheckAutoSync
        '
        Me.CheckAutoSync.BackColor = System.Drawing.SystemColors.Control
        Me.CheckAutoSync.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckAutoSync.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckAutoSync.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckAutoSync.Location = New System.Drawing.Point(149, 8)
        Me.CheckAutoSync.Name = "CheckAutoSync"
        Me.CheckAutoSync.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckAutoSync.Size = New System.Drawing.Size(29, 25)
        Me.CheckAutoSync.TabIndex = 31
        Me.CheckAutoSync.UseVisualStyleBackColor = False
        '
        'lblInfo4
        '
        Me.lblInfo4.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo4.Location = New System.Drawing.Point(28, 144)
        Me.lblInfo4.Name = "lblInfo4"
        Me.lblInfo4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo4.Size = New System.Drawing.Size(421, 17)
        Me.lblInfo4.TabIndex = 27
        Me.lblInfo4.Text = "<Info 4>"
        '
        'lblSchedDesc
        '
        Me.lblSchedDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSchedDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSchedDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchedDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSchedDesc.Location = New System.Drawing.Point(271, 32)
        Me.lblSchedDesc.Name = "lblSchedDesc"
        Me.lblSchedDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSchedDesc.Size = New System.Drawing.Size(178, 33)
        Me.lblSchedDesc.TabIndex = 26
        Me.lblSchedDesc.Text = "<Schedule Description>"
        '
        'lblInfo31
        '
        Me.lblInfo31.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo31.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo31.Location = New System.Drawing.Point(28, 120)
        Me.lblInfo31.Name = "lblInfo31"
        Me.lblInfo31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo31.Size = New System.Drawing.Size(94, 17)
        Me.lblInfo31.TabIndex = 25
        Me.lblInfo31.Text = "<Info 31>"
        '
        'lblInfo32
        '
        Me.lblInfo32.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo32.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo32.Location = New System.Drawing.Point(140, 120)
        Me.lblInfo32.Name = "lblInfo32"
        Me.lblInfo32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo32.Size = New System.Drawing.Size(113, 25)
        Me.lblInfo32.TabIndex = 24
        Me.lblInfo32.Text = "<Info 32>"
        '
        'lblInfo33
        '
        Me.lblInfo33.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo33.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo33.Location = New System.Drawing.Point(261, 120)
        Me.lblInfo33.Name = "lblInfo33"
        Me.lblInfo33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo33.Size = New System.Drawing.Size(188, 25)
        Me.lblInfo33.TabIndex = 23
        Me.lblInfo33.Text = "<Info 33>"
        '
        'lblInfo22
        '
        Me.lblInfo22.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo22.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo22.Location = New System.Drawing.Point(140, 96)
        Me.lblInfo22.Name = "lblInfo22"
        Me.lblInfo22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo22.Size = New System.Drawing.Size(113, 17)
        Me.lblInfo22.TabIndex = 22
        Me.lblInfo22.Text = "<Info 22>"
        '
        'lblInfo23
        '
        Me.lblInfo23.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo23.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo23.Location = New System.Drawing.Point(261, 96)
        Me.lblInfo23.Name = "lblInfo23"
        Me.lblInfo23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo23.Size = New System.Drawing.Size(169, 17)
        Me.lblInfo23.TabIndex = 21
        Me.lblInfo23.Text = "<Info 23>"
        '
        'lblInfo21
        '
        Me.lblInfo21.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo21.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo21.Location = New System.Drawing.Point(28, 96)
        Me.lblInfo21.Name = "lblInfo21"
        Me.lblInfo21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo21.Size = New System.Drawing.Size(76, 17)
        Me.lblInfo21.TabIndex = 20
        Me.lblInfo21.Text = "<Info 21>"
        '
        'lblInfo12
        '
        Me.lblInfo12.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo12.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo12.Location = New System.Drawing.Point(140, 72)
        Me.lblInfo12.Name = "lblInfo12"
        Me.lblInfo12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo12.Size = New System.Drawing.Size(104, 17)
        Me.lblInfo12.TabIndex = 19
        Me.lblInfo12.Text = "<Info 12>"
        '
        'lblInfo11
        '
        Me.lblInfo11.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo11.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo11.Location = New System.Drawing.Point(28, 72)
        Me.lblInfo11.Name = "lblInfo11"
        Me.lblInfo11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo11.Size = New System.Drawing.Size(94, 17)
        Me.lblInfo11.TabIndex = 18
        Me.lblInfo11.Text = "<Info 11>"
        '
        'lblInfo13
        '
        Me.lblInfo13.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo13.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo13.Location = New System.Drawing.Point(261, 72)
        Me.lblInfo13.Name = "lblInfo13"
        Me.lblInfo13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo13.Size = New System.Drawing.Size(188, 17)
        Me.lblInfo13.TabIndex = 17
        Me.lblInfo13.Text = "<Info 13>"
        '
        'tabSOFilter
        '
        Me.tabSOFilter.Controls.Add(Me.optionCompletedOrders)
        Me.tabSOFilter.Controls.Add(Me.optionClosedOrders)
        Me.tabSOFilter.Controls.Add(Me.optionCostedOrders)
        Me.tabSOFilter.Controls.Add(Me.optionAllOrders)
        Me.tabSOFilter.Location = New System.Drawing.Point(4, 22)
        Me.tabSOFilter.Name = "tabSOFilter"
        Me.tabSOFilter.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSOFilter.Size = New System.Drawing.Size(513, 181)
        Me.tabSOFilter.TabIndex = 1
        Me.tabSOFilter.Tag = "SS_GN"
        Me.tabSOFilter.Text = "Service Order Filter"
        Me.tabSOFilter.UseVisualStyleBackColor = True
        '
        'optionCompletedOrders
        '
        Me.optionCompletedOrders.BackColor = System.Drawing.SystemColors.Control
        Me.optionCompletedOrders.Cursor = System.Windows.Forms.Cursors.Default
        Me.optionCompletedOrders.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optionCompletedOrders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionCompletedOrders.Location = New System.Drawing.Point(99, 88)
        Me.optionCompletedOrders.Name = "optionCompletedOrders"
        Me.optionCompletedOrders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optionCompletedOrders.Size = New System.Drawing.Size(273, 21)
        Me.optionCompletedOrders.TabIndex = 19
        Me.optionCompletedOrders.Text = "Exclude Completed, Costed and Closed Orders"
        Me.optionCompletedOrders.UseVisualStyleBackColor = False
        '
        'optionClosedOrders
        '
        Me.optionClosedOrders.BackColor = System.Drawing.SystemColors.Control
        Me.optionClosedOrders.Cursor = System.Windows.Forms.Cursors.Default
        Me.optionClosedOrders.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optionClosedOrders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionClosedOrders.Location = New System.Drawing.Point(98, 68)
        Me.optionClosedOrders.Name = "optionClosedOrders"
        Me.optionClosedOrders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optionClosedOrders.Size = New System.Drawing.Size(273, 21)
        Me.optionClosedOrders.TabIndex = 18
        Me.optionClosedOrders.Text = "Exclude Costed and Closed Orders"
        Me.optionClosedOrders.UseVisualStyleBackColor = False
        '
        'optionCostedOrders
        '
        Me.optionCostedOrders.BackColor = System.Drawing.SystemColors.Control
        Me.optionCostedOrders.Cursor = System.Windows.Forms.Cursors.Default
        Me.optionCostedOrders.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optionCostedOrders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionCostedOrders.Location = New System.Drawing.Point(98, 48)
        Me.optionCostedOrders.Name = "optionCostedOrders"
        Me.optionCostedOrders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optionCostedOrders.Size = New System.Drawing.Size(273, 21)
        Me.optionCostedOrders.TabIndex = 17
        Me.optionCostedOrders.Text = "Exclude Closed Orders"
        Me.optionCostedOrders.UseVisualStyleBackColor = False
        '
        'optionAllOrders
        '
        Me.optionAllOrders.BackColor = System.Drawing.SystemColors.Control
        Me.optionAllOrders.Checked = True
        Me.optionAllOrders.Cursor = System.Windows.Forms.Cursors.Default
        Me.optionAllOrders.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optionAllOrders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionAllOrders.Location = New System.Drawing.Point(98, 28)
        Me.optionAllOrders.Name = "optionAllOrders"
        Me.optionAllOrders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optionAllOrders.Size = New System.Drawing.Size(273, 21)
        Me.optionAllOrders.TabIndex = 16
        Me.optionAllOrders.TabStop = True
        Me.optionAllOrders.Text = "All Orders"
        Me.optionAllOrders.UseVisualStyleBackColor = False
        '
        'tabObjectsFilter
        '
        Me.tabObjectsFilter.Controls.Add(Me.optionOnlyTopobjects)
        Me.tabObjectsFilter.Controls.Add(Me.optionAllobjects)
        Me.tabObjectsFilter.Controls.Add(Me.cmbObjectType)
        Me.tabObjectsFilter.Controls.Add(Me.lblObjectType)
        Me.tabObjectsFilter.Location = New System.Drawing.Point(4, 22)
        Me.tabObjectsFilter.Name = "tabObjectsFilter"
        Me.tabObjectsFilter.Padding = New System.Windows.Forms.Padding(3)
        Me.tabObjectsFilter.Size = New System.Drawing.Size(513, 181)
        Me.tabObjectsFilter.TabIndex = 2
        Me.tabObjectsFilter.Tag = "SS_5C"
        Me.tabObjectsFilter.Text = "Objects Filter"
        Me.tabObjectsFilter.UseVisualStyleBackColor = True
        '
        'optionOnlyTopobjects
        '
        Me.optionOnlyTopobjects.BackColor = System.Drawing.SystemColors.Control
        Me.optionOnlyTopobjects.Checked = True
        Me.optionOnlyTopobjects.Cursor = System.Windows.Forms.Cursors.Default
        Me.optionOnlyTopobjects.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optionOnlyTopobjects.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionOnlyTopobjects.Location = New System.Drawing.Point(117, 72)
        Me.optionOnlyTopobjects.Name = "optionOnlyTopobjects"
        Me.optionOnlyTopobjects.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optionOnlyTopobjects.Size = New System.Drawing.Size(243, 21)
        Me.optionOnlyTopobjects.TabIndex = 49
        Me.optionOnlyTopobjects.TabStop = True
        Me.optionOnlyTopobjects.Text = "Only Top Objects"
        Me.optionOnlyTopobjects.UseVisualStyleBackColor = False
        '
        'optionAllobjects
        '
        Me.optionAllobjects.BackColor = System.Drawing.SystemColors.Control
        Me.optionAllobjects.Cursor = System.Windows.Forms.Cursors.Default
        Me.optionAllobjects.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optionAllobjects.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionAllobjects.Location = New System.Drawing.Point(117, 52)
        Me.optionAllobjects.Name = "optionAllobjects"
        Me.optionAllobjects.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optionAllobjects.Size = New System.Drawing.Size(238, 21)
        Me.optionAllobjects.TabIndex = 48
        Me.optionAllobjects.TabStop = True
        Me.optionAllobjects.Text = "All Objects"
        Me.optionAllobjects.UseVisualStyleBackColor = False
        '
        'cmbObjectType
        '
        Me.cmbObjectType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObjectType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbObjectType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObjectType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbObjectType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbObjectType.Items.AddRange(New Object() {"All", "Structure", "Product", "Component", "Consumable"})
        Me.cmbObjectType.Location = New System.Drawing.Point(112, 24)
        Me.cmbObjectType.Name = "cmbObjectType"
        Me.cmbObjectType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbObjectType.Size = New System.Drawing.Size(233, 22)
        Me.cmbObjectType.TabIndex = 46
        '
        'lblObjectType
        '
        Me.lblObjectType.BackColor = System.Drawing.Color.Transparent
        Me.lblObjectType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblObjectType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObjectType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblObjectType.Location = New System.Drawing.Point(28, 24)
        Me.lblObjectType.Name = "lblObjectType"
        Me.lblObjectType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblObjectType.Size = New System.Drawing.Size(113, 17)
        Me.lblObjectType.TabIndex = 47
        Me.lblObjectType.Text = "Object Type"
        '
        'tabCalendar
        '
        Me.tabCalendar.Controls.Add(Me.txtBsscal)
        Me.tabCalendar.Controls.Add(Me.lblBssCal)
        Me.tabCalendar.Location = New System.Drawing.Point(4, 22)
        Me.tabCalendar.Name = "tabCalendar"
        Me.tabCalendar.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCalendar.Size = New System.Drawing.Size(513, 181)
        Me.tabCalendar.TabIndex = 3
        Me.tabCalendar.Text = "Calendar Filter"
        Me.tabCalendar.UseVisualStyleBackColor = True
        '
        'txtBsscal
        '
        Me.txtBsscal.AcceptsReturn = True
        Me.txtBsscal.BackColor = System.Drawing.SystemColors.Window
        Me.txtBsscal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBsscal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBsscal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBsscal.Location = New System.Drawing.Point(243, 48)
        Me.txtBsscal.MaxLength = 0
        Me.txtBsscal.Name = "txtBsscal"
        Me.txtBsscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBsscal.Size = New System.Drawing.Size(66, 20)
        Me.txtBsscal.TabIndex = 45
        '
        'lblBssCal
        '
        Me.lblBssCal.BackColor = System.Drawing.SystemColors.Control
        Me.lblBssCal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBssCal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBssCal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBssCal.Location = New System.Drawing.Point(145, 52)
        Me.lblBssCal.Name = "lblBssCal"
        Me.lblBssCal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBssCal.Size = New System.Drawing.Size(93, 16)
        Me.lblBssCal.TabIndex = 44
        Me.lblBssCal.Text = "BSS Calendar"
        '
        'tabPriceBooks
        '
        Me.tabPriceBooks.Controls.Add(Me.cmbFilterESRPriceBook)
        Me.tabPriceBooks.Location = New System.Drawing.Point(4, 22)
        Me.tabPriceBooks.Name = "tabPriceBooks"
        Me.tabPriceBooks.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPriceBooks.Size = New System.Drawing.Size(513, 181)
        Me.tabPriceBooks.TabIndex = 4
        Me.tabPriceBooks.Text = "PriceBooks Filter"
        Me.tabPriceBooks.UseVisualStyleBackColor = True
        '
        'cmbFilterESRPriceBook
        '
        Me.cmbFilterESRPriceBook.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFilterESRPriceBook.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFilterESRPriceBook.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFilterESRPriceBook.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFilterESRPriceBook.Location = New System.Drawing.Point(103, 40)
        Me.cmbFilterESRPriceBook.Name = "cmbFilterESRPriceBook"
        Me.cmbFilterESRPriceBook.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFilterESRPriceBook.Size = New System.Drawing.Size(277, 22)
        Me.cmbFilterESRPriceBook.TabIndex = 42
        '
        'tabLNGeneral
        '
        Me.tabLNGeneral.Controls.Add(Me.txtSyncTimeout)
        Me.tabLNGeneral.Controls.Add(Me.lblSyncTimeout)
        Me.tabLNGeneral.Controls.Add(Me.txtDestinationTimeout)
        Me.tabLNGeneral.Controls.Add(Me.lblTimeout)
        Me.tabLNGeneral.Controls.Add(Me.txtBatchSize)
        Me.tabLNGeneral.Controls.Add(Me.lblBatch)
        Me.tabLNGeneral.Controls.Add(Me.txt_pubBC)
        Me.tabLNGeneral.Controls.Add(Me.txt_ClientBC)
        Me.tabLNGeneral.Controls.Add(Me.lblSyncObj)
        Me.tabLNGeneral.Controls.Add(Me.lblSyncObjStatus)
        Me.tabLNGeneral.Controls.Add(Me.lblLastPL)
        Me.tabLNGeneral.Controls.Add(Me.lbl_LastPL)
        Me.tabLNGeneral.Controls.Add(Me.lbl_pubBC)
        Me.tabLNGeneral.Controls.Add(Me.Label3)
        Me.tabLNGeneral.Controls.Add(Me.lbl_bid)
        Me.tabLNGeneral.Controls.Add(Me.lbl_BidName)
        Me.tabLNGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabLNGeneral.Name = "tabLNGeneral"
        Me.tabLNGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLNGeneral.Size = New System.Drawing.Size(513, 181)
        Me.tabLNGeneral.TabIndex = 5
        Me.tabLNGeneral.Text = "General"
        Me.tabLNGeneral.UseVisualStyleBackColor = True
        '
        'txtSyncTimeout
        '
        Me.txtSyncTimeout.Location = New System.Drawing.Point(168, 156)
        Me.txtSyncTimeout.Name = "txtSyncTimeout"
        Me.txtSyncTimeout.Size = New System.Drawing.Size(60, 21)
        Me.txtSyncTimeout.TabIndex = 71
        '
        'lblSyncTimeout
        '
        Me.lblSyncTimeout.AutoSize = True
        Me.lblSyncTimeout.Location = New System.Drawing.Point(9, 160)
        Me.lblSyncTimeout.Name = "lblSyncTimeout"
        Me.lblSyncTimeout.Size = New System.Drawing.Size(108, 13)
        Me.lblSyncTimeout.TabIndex = 72
        Me.lblSyncTimeout.Text = "Sync Timeout (Secs):"
        '
        'txtDestinationTimeout
        '
        Me.txtDestinationTimeout.Location = New System.Drawing.Point(380, 131)
        Me.txtDestinationTimeout.Name = "txtDestinationTimeout"
        Me.txtDestinationTimeout.Size = New System.Drawing.Size(52, 21)
        Me.txtDestinationTimeout.TabIndex = 70
        '
        'lblTimeout
        '
        Me.lblTimeout.AutoSize = True
        Me.lblTimeout.Location = New System.Drawing.Point(237, 135)
        Me.lblTimeout.Name = "lblTimeout"
        Me.lblTimeout.Size = New System.Drawing.Size(139, 13)
        Me.lblTimeout.TabIndex = 69
        Me.lblTimeout.Text = "Destination Timeout (Secs):"
        '
        'txtBatchSize
        '
        Me.txtBatchSize.Location = New System.Drawing.Point(168, 131)
        Me.txtBatchSize.Name = "txtBatchSize"
        Me.txtBatchSize.Size = New System.Drawing.Size(60, 21)
        Me.txtBatchSize.TabIndex = 68
        '
        'lblBatch
        '
        Me.lblBatch.AutoSize = True
        Me.lblBatch.Location = New System.Drawing.Point(9, 135)
        Me.lblBatch.Name = "lblBatch"
        Me.lblBatch.Size = New System.Drawing.Size(63, 13)
        Me.lblBatch.TabIndex = 67
        Me.lblBatch.Text = "Batch Size: "
        '
        'txt_pubBC
        '
        Me.txt_pubBC.BackColor = System.Drawing.SystemColors.Window
        Me.txt_pubBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_pubBC.Enabled = False
        Me.txt_pubBC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_pubBC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_pubBC.Location = New System.Drawing.Point(168, 105)
        Me.txt_pubBC.Name = "txt_pubBC"
        Me.txt_pubBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_pubBC.Size = New System.Drawing.Size(293, 22)
        Me.txt_pubBC.TabIndex = 58
        '
        'txt_ClientBC
        '
        Me.txt_ClientBC.BackColor = System.Drawing.SystemColors.Window
        Me.txt_ClientBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_ClientBC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ClientBC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_ClientBC.Location = New System.Drawing.Point(168, 81)
        Me.txt_ClientBC.Name = "txt_ClientBC"
        Me.txt_ClientBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_ClientBC.Size = New System.Drawing.Size(293, 22)
        Me.txt_ClientBC.TabIndex = 57
        '
        'lblSyncObj
        '
        Me.lblSyncObj.Location = New System.Drawing.Point(9, 32)
        Me.lblSyncObj.Name = "lblSyncObj"
        Me.lblSyncObj.Size = New System.Drawing.Size(135, 17)
        Me.lblSyncObj.TabIndex = 66
        Me.lblSyncObj.Text = "Sync Object Status:"
        '
        'lblSyncObjStatus
        '
        Me.lblSyncObjStatus.Location = New System.Drawing.Point(168, 31)
        Me.lblSyncObjStatus.Name = "lblSyncObjStatus"
        Me.lblSyncObjStatus.Size = New System.Drawing.Size(182, 17)
        Me.lblSyncObjStatus.TabIndex = 65
        '
        'lblLastPL
        '
        Me.lblLastPL.Location = New System.Drawing.Point(168, 51)
        Me.lblLastPL.Name = "lblLastPL"
        Me.lblLastPL.Size = New System.Drawing.Size(196, 17)
        Me.lblLastPL.TabIndex = 64
        '
        'lbl_LastPL
        '
        Me.lbl_LastPL.Location = New System.Drawing.Point(9, 51)
        Me.lbl_LastPL.Name = "lbl_LastPL"
        Me.lbl_LastPL.Size = New System.Drawing.Size(135, 17)
        Me.lbl_LastPL.TabIndex = 63
        Me.lbl_LastPL.Text = "Last Full Sync: "
        '
        'lbl_pubBC
        '
        Me.lbl_pubBC.Location = New System.Drawing.Point(9, 110)
        Me.lbl_pubBC.Name = "lbl_pubBC"
        Me.lbl_pubBC.Size = New System.Drawing.Size(150, 17)
        Me.lbl_pubBC.TabIndex = 62
        Me.lbl_pubBC.Text = "Publisher Buscomponent: "
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 17)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = "Client Buscomponent: "
        '
        'lbl_bid
        '
        Me.lbl_bid.Location = New System.Drawing.Point(9, 8)
        Me.lbl_bid.Name = "lbl_bid"
        Me.lbl_bid.Size = New System.Drawing.Size(113, 16)
        Me.lbl_bid.TabIndex = 59
        Me.lbl_bid.Text = "BID Name: "
        '
        'lbl_BidName
        '
        Me.lbl_BidName.Location = New System.Drawing.Point(168, 8)
        Me.lbl_BidName.Name = "lbl_BidName"
        Me.lbl_BidName.Size = New System.Drawing.Size(275, 16)
        Me.lbl_BidName.TabIndex = 60
        '
        'tabMultyApplyClientBC
        '
        Me.tabMultyApplyClientBC.Controls.Add(Me.lblClientBCMessage)
        Me.tabMultyApplyClientBC.Controls.Add(Me.ComboBCApplyToAll)
        Me.tabMultyApplyClientBC.Controls.Add(Me.lblClientBCAll)
        Me.tabMultyApplyClientBC.Location = New System.Drawing.Point(4, 22)
        Me.tabMultyApplyClientBC.Name = "tabMultyApplyClientBC"
        Me.tabMultyApplyClientBC.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMultyApplyClientBC.Size = New System.Drawing.Size(513, 181)
        Me.tabMultyApplyClientBC.TabIndex = 6
        Me.tabMultyApplyClientBC.Text = "Client Bus Component"
        Me.tabMultyApplyClientBC.UseVisualStyleBackColor = True
        '
        'lblClientBCMessage
        '
        Me.lblClientBCMessage.Location = New System.Drawing.Point(16, 20)
        Me.lblClientBCMessage.Name = "lblClientBCMessage"
        Me.lblClientBCMessage.Size = New System.Drawing.Size(484, 40)
        Me.lblClientBCMessage.TabIndex = 64
        Me.lblClientBCMessage.Text = "Please enter the bus component and click save to apply it to all the child nodes"
        '
        'ComboBCApplyToAll
        '
        Me.ComboBCApplyToAll.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBCApplyToAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBCApplyToAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBCApplyToAll.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBCApplyToAll.Location = New System.Drawing.Point(163, 73)
        Me.ComboBCApplyToAll.Name = "ComboBCApplyToAll"
        Me.ComboBCApplyToAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBCApplyToAll.Size = New System.Drawing.Size(293, 22)
        Me.ComboBCApplyToAll.TabIndex = 62
        '
        'lblClientBCAll
        '
        Me.lblClientBCAll.Location = New System.Drawing.Point(14, 76)
        Me.lblClientBCAll.Name = "lblClientBCAll"
        Me.lblClientBCAll.Size = New System.Drawing.Size(135, 17)
        Me.lblClientBCAll.TabIndex = 63
        Me.lblClientBCAll.Text = "Client Bus Component"
        '
        'tabCalendarforLN
        '
        Me.tabCalendarforLN.Controls.Add(Me.DatePickerTo)
        Me.tabCalendarforLN.Controls.Add(Me.DatePickerFrom)
        Me.tabCalendarforLN.Controls.Add(Me.lblDateTo)
        Me.tabCalendarforLN.Controls.Add(Me.lblDateFrom)
        Me.tabCalendarforLN.Location = New System.Drawing.Point(4, 22)
        Me.tabCalendarforLN.Name = "tabCalendarforLN"
        Me.tabCalendarforLN.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCalendarforLN.Size = New System.Drawing.Size(513, 181)
        Me.tabCalendarforLN.TabIndex = 7
        Me.tabCalendarforLN.Text = "Calendar Filter"
        Me.tabCalendarforLN.UseVisualStyleBackColor = True
        '
        'DatePickerTo
        '
        Me.DatePickerTo.Location = New System.Drawing.Point(227, 60)
        Me.DatePickerTo.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.DatePickerTo.Minimum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.DatePickerTo.Name = "DatePickerTo"
        Me.DatePickerTo.Size = New System.Drawing.Size(93, 21)
        Me.DatePickerTo.TabIndex = 3
        Me.DatePickerTo.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'DatePickerFrom
        '
        Me.DatePickerFrom.Location = New System.Drawing.Point(227, 32)
        Me.DatePickerFrom.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.DatePickerFrom.Minimum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.DatePickerFrom.Name = "DatePickerFrom"
        Me.DatePickerFrom.Size = New System.Drawing.Size(93, 21)
        Me.DatePickerFrom.TabIndex = 2
        Me.DatePickerFrom.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Location = New System.Drawing.Point(136, 64)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(65, 13)
        Me.lblDateTo.TabIndex = 1
        Me.lblDateTo.Text = "Days Ahead"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Location = New System.Drawing.Point(136, 36)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(54, 13)
        Me.lblDateFrom.TabIndex = 0
        Me.lblDateFrom.Text = "Past days"
        '
        'pnlTableName
        '
        Me.pnlTableName.Controls.Add(Me.lblRecords)
        Me.pnlTableName.Controls.Add(Me.lblTDesc)
        Me.pnlTableName.Controls.Add(Me.lblSeprator)
        Me.pnlTableName.Controls.Add(Me.lblTCode)
        Me.pnlTableName.Location = New System.Drawing.Point(48, 11)
        Me.pnlTableName.Name = "pnlTableName"
        Me.pnlTableName.Padding = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnlTableName.Size = New System.Drawing.Size(579, 18)
        Me.pnlTableName.TabIndex = 41
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = True
        Me.lblRecords.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRecords.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecords.Location = New System.Drawing.Point(195, 1)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(100, 13)
        Me.lblRecords.TabIndex = 47
        Me.lblRecords.Text = "<TotalRecords>"
        '
        'lblTDesc
        '
        Me.lblTDesc.AutoEllipsis = True
        Me.lblTDesc.AutoSize = True
        Me.lblTDesc.BackColor = System.Drawing.Color.Transparent
        Me.lblTDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTDesc.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTDesc.Location = New System.Drawing.Point(106, 1)
        Me.lblTDesc.Name = "lblTDesc"
        Me.lblTDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTDesc.Size = New System.Drawing.Size(89, 13)
        Me.lblTDesc.TabIndex = 44
        Me.lblTDesc.Text = "<Description>"
        '
        'lblSeprator
        '
        Me.lblSeprator.AutoSize = True
        Me.lblSeprator.BackColor = System.Drawing.Color.Transparent
        Me.lblSeprator.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSeprator.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSeprator.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeprator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeprator.Location = New System.Drawing.Point(88, 1)
        Me.lblSeprator.Name = "lblSeprator"
        Me.lblSeprator.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSeprator.Size = New System.Drawing.Size(18, 13)
        Me.lblSeprator.TabIndex = 43
        Me.lblSeprator.Text = " - "
        '
        'lblTCode
        '
        Me.lblTCode.AutoSize = True
        Me.lblTCode.BackColor = System.Drawing.Color.Transparent
        Me.lblTCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTCode.Location = New System.Drawing.Point(1, 1)
        Me.lblTCode.Name = "lblTCode"
        Me.lblTCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTCode.Size = New System.Drawing.Size(87, 13)
        Me.lblTCode.TabIndex = 37
        Me.lblTCode.Tag = ""
        Me.lblTCode.Text = "<Table Code>"
        '
        'FrameLine
        '
        Me.FrameLine.BackColor = System.Drawing.SystemColors.Control
        Me.FrameLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameLine.Location = New System.Drawing.Point(8, 296)
        Me.FrameLine.Name = "FrameLine"
        Me.FrameLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameLine.Size = New System.Drawing.Size(600, 5)
        Me.FrameLine.TabIndex = 9
        Me.FrameLine.TabStop = False
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(86, 31)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(51, 13)
        Me.lblDate.TabIndex = 38
        Me.lblDate.Text = "<date>"
        '
        'lblLUTM
        '
        Me.lblLUTM.BackColor = System.Drawing.SystemColors.Control
        Me.lblLUTM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLUTM.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLUTM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLUTM.Location = New System.Drawing.Point(9, 31)
        Me.lblLUTM.Name = "lblLUTM"
        Me.lblLUTM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLUTM.Size = New System.Drawing.Size(104, 17)
        Me.lblLUTM.TabIndex = 35
        Me.lblLUTM.Tag = "SLBL0242"
        Me.lblLUTM.Text = "Last sync at"
        '
        'lblTable
        '
        Me.lblTable.BackColor = System.Drawing.SystemColors.Control
        Me.lblTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTable.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTable.Location = New System.Drawing.Point(8, 12)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTable.Size = New System.Drawing.Size(94, 17)
        Me.lblTable.TabIndex = 34
        Me.lblTable.Tag = "SLBL0420"
        Me.lblTable.Text = "Table"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(11, 265)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(113, 25)
        Me.cmdSave.TabIndex = 28
        Me.cmdSave.Tag = "SLBL0423"
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdOnlyChanged
        '
        Me.cmdOnlyChanged.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOnlyChanged.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOnlyChanged.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOnlyChanged.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOnlyChanged.Location = New System.Drawing.Point(323, 306)
        Me.cmdOnlyChanged.Name = "cmdOnlyChanged"
        Me.cmdOnlyChanged.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOnlyChanged.Size = New System.Drawing.Size(206, 28)
        Me.cmdOnlyChanged.TabIndex = 30
        Me.cmdOnlyChanged.Tag = "SLBL0430"
        Me.cmdOnlyChanged.Text = "Do Changed Data Sync"
        Me.cmdOnlyChanged.UseVisualStyleBackColor = False
        '
        'cmdFullTable
        '
        Me.cmdFullTable.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFullTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFullTable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFullTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFullTable.Location = New System.Drawing.Point(48, 306)
        Me.cmdFullTable.Name = "cmdFullTable"
        Me.cmdFullTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFullTable.Size = New System.Drawing.Size(188, 28)
        Me.cmdFullTable.TabIndex = 29
        Me.cmdFullTable.Tag = "SLBL0429"
        Me.cmdFullTable.Text = "Do Full Table Sync"
        Me.cmdFullTable.UseVisualStyleBackColor = False
        '
        'GridInfo
        '
        Me.GridInfo.AllowUserToAddRows = False
        Me.GridInfo.AllowUserToDeleteRows = False
        Me.GridInfo.AllowUserToResizeRows = False
        Me.GridInfo.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedHeaders
        Me.GridInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridInfo.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.GridInfo.Location = New System.Drawing.Point(0, 0)
        Me.GridInfo.MultiSelect = False
        Me.GridInfo.Name = "GridInfo"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridInfo.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.GridInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridInfo.Size = New System.Drawing.Size(638, 338)
        Me.GridInfo.TabIndex = 8
        '
        'FrameMess
        '
        Me.FrameMess.BackColor = System.Drawing.SystemColors.Control
        Me.FrameMess.Controls.Add(Me.txtMessageBoxRTF)
        Me.FrameMess.Controls.Add(Me.txtMessageBox)
        Me.FrameMess.Controls.Add(Me.lblMessages)
        Me.FrameMess.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrameMess.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrameMess.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameMess.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameMess.Location = New System.Drawing.Point(0, 0)
        Me.FrameMess.Name = "FrameMess"
        Me.FrameMess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameMess.Size = New System.Drawing.Size(638, 169)
        Me.FrameMess.TabIndex = 9
        '
        'txtMessageBoxRTF
        '
        Me.txtMessageBoxRTF.BackColor = System.Drawing.Color.White
        Me.txtMessageBoxRTF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMessageBoxRTF.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessageBoxRTF.HideSelection = False
        Me.txtMessageBoxRTF.Location = New System.Drawing.Point(0, 48)
        Me.txtMessageBoxRTF.Name = "txtMessageBoxRTF"
        Me.txtMessageBoxRTF.ReadOnly = True
        Me.txtMessageBoxRTF.Size = New System.Drawing.Size(638, 121)
        Me.txtMessageBoxRTF.TabIndex = 46
        Me.txtMessageBoxRTF.Text = ""
        Me.txtMessageBoxRTF.WordWrap = False
        '
        'txtMessageBox
        '
        Me.txtMessageBox.AcceptsReturn = True
        Me.txtMessageBox.BackColor = System.Drawing.SystemColors.Window
        Me.txtMessageBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMessageBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMessageBox.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessageBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMessageBox.Location = New System.Drawing.Point(0, 16)
        Me.txtMessageBox.MaxLength = 0
        Me.txtMessageBox.Multiline = True
        Me.txtMessageBox.Name = "txtMessageBox"
        Me.txtMessageBox.ReadOnly = True
        Me.txtMessageBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMessageBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMessageBox.Size = New System.Drawing.Size(638, 32)
        Me.txtMessageBox.TabIndex = 45
        Me.txtMessageBox.Text = "Debug message box"
        Me.txtMessageBox.Visible = False
        Me.txtMessageBox.WordWrap = False
        '
        'lblMessages
        '
        Me.lblMessages.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMessages.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessages.Location = New System.Drawing.Point(0, 0)
        Me.lblMessages.Name = "lblMessages"
        Me.lblMessages.Size = New System.Drawing.Size(638, 16)
        Me.lblMessages.TabIndex = 0
        Me.lblMessages.Text = "Messages"
        '
        'NotifyAlert
        '
        Me.NotifyAlert.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.[Error]
        Me.NotifyAlert.ContextMenuStrip = Me.mnuNotifyPopup
        Me.NotifyAlert.Text = "Server Console"
        Me.NotifyAlert.Visible = True
        '
        'mnuNotifyPopup
        '
        Me.mnuNotifyPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowAlertsToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.mnuNotifyPopup.Name = "mnuNotifyPopup"
        Me.mnuNotifyPopup.Size = New System.Drawing.Size(143, 54)
        '
        'ShowAlertsToolStripMenuItem
        '
        Me.ShowAlertsToolStripMenuItem.Name = "ShowAlertsToolStripMenuItem"
        Me.ShowAlertsToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.ShowAlertsToolStripMenuItem.Text = "Show Alerts"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(139, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'tmrFullSyncTimeout
        '
        Me.tmrFullSyncTimeout.Enabled = True
        Me.tmrFullSyncTimeout.Interval = 1000
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(513, 174)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Schedule"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(505, 168)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox1.Location = New System.Drawing.Point(149, 32)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox1.Size = New System.Drawing.Size(112, 22)
        Me.ComboBox1.TabIndex = 40
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(19, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(113, 17)
        Me.Label1.TabIndex = 33
        Me.Label1.Tag = "SLBL0422"
        Me.Label1.Text = "Use Schedule"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(19, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(122, 17)
        Me.Label2.TabIndex = 32
        Me.Label2.Tag = "SLBL0421"
        Me.Label2.Text = "Auto Synchronize"
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox1.Location = New System.Drawing.Point(149, 8)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox1.Size = New System.Drawing.Size(29, 25)
        Me.CheckBox1.TabIndex = 31
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(28, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(421, 17)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "<Info 4>"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(271, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(178, 33)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "<Schedule Description>"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(28, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(94, 17)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "<Info 31>"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(140, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(113, 25)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "<Info 32>"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(261, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(188, 25)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "<Info 33>"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(140, 96)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(113, 17)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "<Info 22>"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(261, 96)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(169, 17)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "<Info 23>"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(28, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(76, 17)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "<Info 21>"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(140, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(104, 17)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "<Info 12>"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(28, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(94, 17)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "<Info 11>"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(261, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(188, 17)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "<Info 13>"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.RadioButton1)
        Me.TabPage2.Controls.Add(Me.RadioButton2)
        Me.TabPage2.Controls.Add(Me.RadioButton3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(513, 174)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "SS_GN"
        Me.TabPage2.Text = "Service Order"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton1.Location = New System.Drawing.Point(98, 68)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton1.Size = New System.Drawing.Size(273, 21)
        Me.RadioButton1.TabIndex = 18
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Exclude Costed and Closed Orders"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        Me.RadioButton2.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton2.Location = New System.Drawing.Point(98, 48)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton2.Size = New System.Drawing.Size(273, 21)
        Me.RadioButton2.TabIndex = 17
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Exclude Closed Orders"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'RadioButton3
        '
        Me.RadioButton3.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton3.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton3.Location = New System.Drawing.Point(98, 28)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton3.Size = New System.Drawing.Size(273, 21)
        Me.RadioButton3.TabIndex = 16
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "All Orders"
        Me.RadioButton3.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.RadioButton4)
        Me.TabPage3.Controls.Add(Me.RadioButton5)
        Me.TabPage3.Controls.Add(Me.ComboBox2)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(513, 174)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "SS_5C"
        Me.TabPage3.Text = "Objects Filter"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton4.Location = New System.Drawing.Point(117, 72)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton4.Size = New System.Drawing.Size(243, 21)
        Me.RadioButton4.TabIndex = 49
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Only Top Objects"
        Me.RadioButton4.UseVisualStyleBackColor = False
        '
        'RadioButton5
        '
        Me.RadioButton5.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton5.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton5.Location = New System.Drawing.Point(117, 52)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton5.Size = New System.Drawing.Size(238, 21)
        Me.RadioButton5.TabIndex = 48
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "All Objects"
        Me.RadioButton5.UseVisualStyleBackColor = False
        '
        'ComboBox2
        '
        Me.ComboBox2.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox2.Items.AddRange(New Object() {"All", "Structure", "Product", "Component", "Consumable"})
        Me.ComboBox2.Location = New System.Drawing.Point(112, 24)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox2.Size = New System.Drawing.Size(233, 22)
        Me.ComboBox2.TabIndex = 46
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(28, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(113, 17)
        Me.Label15.TabIndex = 47
        Me.Label15.Text = "Object Type"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TextBox1)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(513, 174)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Calendar Filter"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.Location = New System.Drawing.Point(243, 48)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(66, 20)
        Me.TextBox1.TabIndex = 45
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(145, 52)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(93, 16)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "BSS Calendar"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.ComboBox3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(513, 174)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "PriceBooks Filter"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        Me.ComboBox3.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox3.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox3.Location = New System.Drawing.Point(103, 40)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox3.Size = New System.Drawing.Size(277, 22)
        Me.ComboBox3.TabIndex = 42
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TextBox2)
        Me.TabPage6.Controls.Add(Me.Label17)
        Me.TabPage6.Controls.Add(Me.ComboBox4)
        Me.TabPage6.Controls.Add(Me.ComboBox5)
        Me.TabPage6.Controls.Add(Me.Label18)
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Controls.Add(Me.Label20)
        Me.TabPage6.Controls.Add(Me.Label21)
        Me.TabPage6.Controls.Add(Me.Label22)
        Me.TabPage6.Controls.Add(Me.Label23)
        Me.TabPage6.Controls.Add(Me.Label24)
        Me.TabPage6.Controls.Add(Me.Label25)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(513, 174)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "General"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(168, 136)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox2.TabIndex = 68
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 140)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 13)
        Me.Label17.TabIndex = 67
        Me.Label17.Text = "Batch Size: "
        '
        'ComboBox4
        '
        Me.ComboBox4.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox4.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox4.Enabled = False
        Me.ComboBox4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox4.Location = New System.Drawing.Point(168, 110)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox4.Size = New System.Drawing.Size(293, 22)
        Me.ComboBox4.TabIndex = 58
        '
        'ComboBox5
        '
        Me.ComboBox5.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox5.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox5.Location = New System.Drawing.Point(168, 86)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox5.Size = New System.Drawing.Size(293, 22)
        Me.ComboBox5.TabIndex = 57
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(9, 37)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(135, 17)
        Me.Label18.TabIndex = 66
        Me.Label18.Text = "Sync Object Status:"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(168, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(182, 17)
        Me.Label19.TabIndex = 65
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(168, 56)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(196, 17)
        Me.Label20.TabIndex = 64
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(9, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(135, 17)
        Me.Label21.TabIndex = 63
        Me.Label21.Text = "Last Full Sync: "
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(9, 115)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(150, 17)
        Me.Label22.TabIndex = 62
        Me.Label22.Text = "Publisher Buscomponent: "
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(9, 92)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(135, 17)
        Me.Label23.TabIndex = 61
        Me.Label23.Text = "Client Buscomponent: "
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(9, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(113, 16)
        Me.Label24.TabIndex = 59
        Me.Label24.Text = "BID Name: "
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(168, 8)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(275, 16)
        Me.Label25.TabIndex = 60
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.ComboBox6)
        Me.TabPage7.Controls.Add(Me.Label26)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(513, 174)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Client Bus Component"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'ComboBox6
        '
        Me.ComboBox6.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox6.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox6.Location = New System.Drawing.Point(163, 73)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox6.Size = New System.Drawing.Size(293, 22)
        Me.ComboBox6.TabIndex = 62
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(14, 76)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(135, 17)
        Me.Label26.TabIndex = 63
        Me.Label26.Text = "Client Bus Component"
        '
        'frmConsole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(833, 560)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.StatusBarBss)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(101, 77)
        Me.Name = "frmConsole"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Service Synchronizer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusBarBss.ResumeLayout(False)
        Me.StatusBarBss.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        Me.SplitContainerMain.ResumeLayout(False)
        Me.SplitContainerDetails.Panel1.ResumeLayout(False)
        Me.SplitContainerDetails.Panel2.ResumeLayout(False)
        Me.SplitContainerDetails.ResumeLayout(False)
        Me.FrameDetails.ResumeLayout(False)
        Me.FrameDetails.PerformLayout()
        Me.TSConfig.ResumeLayout(False)
        Me.tabSettings.ResumeLayout(False)
        Me.FrameSettings.ResumeLayout(False)
        Me.tabSOFilter.ResumeLayout(False)
        Me.tabObjectsFilter.ResumeLayout(False)
        Me.tabCalendar.ResumeLayout(False)
        Me.tabCalendar.PerformLayout()
        Me.tabPriceBooks.ResumeLayout(False)
        Me.tabLNGeneral.ResumeLayout(False)
        Me.tabLNGeneral.PerformLayout()
        Me.tabMultyApplyClientBC.ResumeLayout(False)
        Me.tabCalendarforLN.ResumeLayout(False)
        Me.tabCalendarforLN.PerformLayout()
        CType(Me.DatePickerTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatePickerFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTableName.ResumeLayout(False)
        Me.pnlTableName.PerformLayout()
        CType(Me.GridInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameMess.ResumeLayout(False)
        Me.FrameMess.PerformLayout()
        Me.mnuNotifyPopup.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
