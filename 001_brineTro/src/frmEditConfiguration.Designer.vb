<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditConfiguration
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public CommonDialog1Font As System.Windows.Forms.FontDialog
    Public CommonDialog1Color As System.Windows.Forms.ColorDialog
    Public CommonDialog1Print As System.Windows.Forms.PrintDialog
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditConfiguration))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me.CommonDialog1Font = New System.Windows.Forms.FontDialog
        Me.CommonDialog1Color = New System.Windows.Forms.ColorDialog
        Me.CommonDialog1Print = New System.Windows.Forms.PrintDialog
        Me.TSConfig = New System.Windows.Forms.TabControl
        Me.tabConfig = New System.Windows.Forms.TabPage
        Me.fraDBDetails = New System.Windows.Forms.GroupBox
        Me.txtmachine = New System.Windows.Forms.TextBox
        Me.lblmachine = New System.Windows.Forms.Label
        Me.lblAppln = New System.Windows.Forms.Label
        Me.lblPlatform = New System.Windows.Forms.Label
        Me.lblDSN = New System.Windows.Forms.Label
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.lblUsername = New System.Windows.Forms.Label
        Me.lblPassword = New System.Windows.Forms.Label
        Me.ComboApplication = New System.Windows.Forms.ComboBox
        Me.ComboPlatform = New System.Windows.Forms.ComboBox
        Me.txtdsn = New System.Windows.Forms.TextBox
        Me.txtdatabase = New System.Windows.Forms.TextBox
        Me.txtusername = New System.Windows.Forms.TextBox
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.ChkSavePass = New System.Windows.Forms.CheckBox
        Me.ChkAutoLogin = New System.Windows.Forms.CheckBox
        Me.tabOWSettings = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.fraAppSetting = New System.Windows.Forms.GroupBox
        Me.frawebDir = New System.Windows.Forms.Panel
        Me.cmdBrowse2 = New System.Windows.Forms.Button
        Me.lblwebdirectory = New System.Windows.Forms.Label
        Me.txtwebdirectory = New System.Windows.Forms.TextBox
        Me.cmdBrowse1 = New System.Windows.Forms.Button
        Me.lblLog = New System.Windows.Forms.Label
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.lblAppSetting = New System.Windows.Forms.Label
        Me.fraLNSettings = New System.Windows.Forms.GroupBox
        Me.lblSec = New System.Windows.Forms.Label
        Me.txtSecs = New System.Windows.Forms.TextBox
        Me.lblTimeOut = New System.Windows.Forms.Label
        Me.picHelpImplType = New System.Windows.Forms.PictureBox
        Me.cmbImplimentationType = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbllogsettings = New System.Windows.Forms.Label
        Me.fraOWsettings = New System.Windows.Forms.GroupBox
        Me.lblOWSettings = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtconnection = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.oBrowseFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.TSConfig.SuspendLayout()
        Me.tabConfig.SuspendLayout()
        Me.fraDBDetails.SuspendLayout()
        Me.tabOWSettings.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fraAppSetting.SuspendLayout()
        Me.frawebDir.SuspendLayout()
        Me.fraLNSettings.SuspendLayout()
        CType(Me.picHelpImplType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraOWsettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        '
        'TSConfig
        '
        Me.TSConfig.Controls.Add(Me.tabConfig)
        Me.TSConfig.Controls.Add(Me.tabOWSettings)
        Me.TSConfig.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSConfig.Location = New System.Drawing.Point(6, 3)
        Me.TSConfig.Name = "TSConfig"
        Me.TSConfig.SelectedIndex = 0
        Me.TSConfig.Size = New System.Drawing.Size(387, 359)
        Me.TSConfig.TabIndex = 10
        '
        'tabConfig
        '
        Me.tabConfig.Controls.Add(Me.fraDBDetails)
        Me.tabConfig.Location = New System.Drawing.Point(4, 22)
        Me.tabConfig.Name = "tabConfig"
        Me.tabConfig.Padding = New System.Windows.Forms.Padding(3)
        Me.tabConfig.Size = New System.Drawing.Size(379, 333)
        Me.tabConfig.TabIndex = 0
        Me.tabConfig.Text = "Database"
        Me.tabConfig.UseVisualStyleBackColor = True
        '
        'fraDBDetails
        '
        Me.fraDBDetails.BackColor = System.Drawing.SystemColors.Control
        Me.fraDBDetails.Controls.Add(Me.txtmachine)
        Me.fraDBDetails.Controls.Add(Me.lblmachine)
        Me.fraDBDetails.Controls.Add(Me.lblAppln)
        Me.fraDBDetails.Controls.Add(Me.lblPlatform)
        Me.fraDBDetails.Controls.Add(Me.lblDSN)
        Me.fraDBDetails.Controls.Add(Me.lblDatabase)
        Me.fraDBDetails.Controls.Add(Me.lblUsername)
        Me.fraDBDetails.Controls.Add(Me.lblPassword)
        Me.fraDBDetails.Controls.Add(Me.ComboApplication)
        Me.fraDBDetails.Controls.Add(Me.ComboPlatform)
        Me.fraDBDetails.Controls.Add(Me.txtdsn)
        Me.fraDBDetails.Controls.Add(Me.txtdatabase)
        Me.fraDBDetails.Controls.Add(Me.txtusername)
        Me.fraDBDetails.Controls.Add(Me.txtpassword)
        Me.fraDBDetails.Controls.Add(Me.ChkSavePass)
        Me.fraDBDetails.Controls.Add(Me.ChkAutoLogin)
        Me.fraDBDetails.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDBDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDBDetails.Location = New System.Drawing.Point(8, 8)
        Me.fraDBDetails.Name = "fraDBDetails"
        Me.fraDBDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDBDetails.Size = New System.Drawing.Size(361, 299)
        Me.fraDBDetails.TabIndex = 20
        Me.fraDBDetails.TabStop = False
        '
        'txtmachine
        '
        Me.txtmachine.AcceptsReturn = True
        Me.txtmachine.BackColor = System.Drawing.SystemColors.Window
        Me.txtmachine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmachine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmachine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmachine.Location = New System.Drawing.Point(136, 152)
        Me.txtmachine.MaxLength = 0
        Me.txtmachine.Name = "txtmachine"
        Me.txtmachine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmachine.Size = New System.Drawing.Size(204, 20)
        Me.txtmachine.TabIndex = 5
        '
        'lblmachine
        '
        Me.lblmachine.BackColor = System.Drawing.SystemColors.Control
        Me.lblmachine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblmachine.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmachine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblmachine.Location = New System.Drawing.Point(16, 152)
        Me.lblmachine.Name = "lblmachine"
        Me.lblmachine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblmachine.Size = New System.Drawing.Size(129, 25)
        Me.lblmachine.TabIndex = 35
        Me.lblmachine.Text = "Database Server Name"
        '
        'lblAppln
        '
        Me.lblAppln.BackColor = System.Drawing.SystemColors.Control
        Me.lblAppln.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAppln.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppln.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAppln.Location = New System.Drawing.Point(16, 24)
        Me.lblAppln.Name = "lblAppln"
        Me.lblAppln.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAppln.Size = New System.Drawing.Size(114, 22)
        Me.lblAppln.TabIndex = 25
        Me.lblAppln.Tag = "SLBL0025"
        Me.lblAppln.Text = "Application"
        '
        'lblPlatform
        '
        Me.lblPlatform.BackColor = System.Drawing.SystemColors.Control
        Me.lblPlatform.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlatform.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlatform.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlatform.Location = New System.Drawing.Point(16, 56)
        Me.lblPlatform.Name = "lblPlatform"
        Me.lblPlatform.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlatform.Size = New System.Drawing.Size(114, 22)
        Me.lblPlatform.TabIndex = 24
        Me.lblPlatform.Tag = "SLBL0424"
        Me.lblPlatform.Text = "Platform"
        '
        'lblDSN
        '
        Me.lblDSN.BackColor = System.Drawing.SystemColors.Control
        Me.lblDSN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDSN.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDSN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDSN.Location = New System.Drawing.Point(16, 88)
        Me.lblDSN.Name = "lblDSN"
        Me.lblDSN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDSN.Size = New System.Drawing.Size(114, 20)
        Me.lblDSN.TabIndex = 23
        Me.lblDSN.Tag = "SLBL0425"
        Me.lblDSN.Text = "DSN"
        '
        'lblDatabase
        '
        Me.lblDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.lblDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabase.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabase.Location = New System.Drawing.Point(16, 120)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabase.Size = New System.Drawing.Size(114, 20)
        Me.lblDatabase.TabIndex = 22
        Me.lblDatabase.Tag = "SLBL0135"
        Me.lblDatabase.Text = "Database"
        '
        'lblUsername
        '
        Me.lblUsername.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsername.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsername.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsername.Location = New System.Drawing.Point(16, 184)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsername.Size = New System.Drawing.Size(114, 20)
        Me.lblUsername.TabIndex = 21
        Me.lblUsername.Tag = "SLBL0324"
        Me.lblUsername.Text = "User Name"
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Location = New System.Drawing.Point(16, 224)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(114, 24)
        Me.lblPassword.TabIndex = 20
        Me.lblPassword.Tag = "SLBL0419"
        Me.lblPassword.Text = "Password"
        '
        'ComboApplication
        '
        Me.ComboApplication.BackColor = System.Drawing.SystemColors.Window
        Me.ComboApplication.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboApplication.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboApplication.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboApplication.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboApplication.Location = New System.Drawing.Point(136, 24)
        Me.ComboApplication.Name = "ComboApplication"
        Me.ComboApplication.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboApplication.Size = New System.Drawing.Size(201, 22)
        Me.ComboApplication.TabIndex = 1
        '
        'ComboPlatform
        '
        Me.ComboPlatform.BackColor = System.Drawing.SystemColors.Window
        Me.ComboPlatform.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboPlatform.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPlatform.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboPlatform.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboPlatform.Location = New System.Drawing.Point(136, 56)
        Me.ComboPlatform.Name = "ComboPlatform"
        Me.ComboPlatform.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboPlatform.Size = New System.Drawing.Size(201, 22)
        Me.ComboPlatform.TabIndex = 2
        '
        'txtdsn
        '
        Me.txtdsn.AcceptsReturn = True
        Me.txtdsn.BackColor = System.Drawing.SystemColors.Window
        Me.txtdsn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdsn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdsn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdsn.Location = New System.Drawing.Point(136, 88)
        Me.txtdsn.MaxLength = 0
        Me.txtdsn.Name = "txtdsn"
        Me.txtdsn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdsn.Size = New System.Drawing.Size(201, 20)
        Me.txtdsn.TabIndex = 3
        '
        'txtdatabase
        '
        Me.txtdatabase.AcceptsReturn = True
        Me.txtdatabase.BackColor = System.Drawing.SystemColors.Window
        Me.txtdatabase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdatabase.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdatabase.Location = New System.Drawing.Point(136, 120)
        Me.txtdatabase.MaxLength = 0
        Me.txtdatabase.Name = "txtdatabase"
        Me.txtdatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdatabase.Size = New System.Drawing.Size(204, 20)
        Me.txtdatabase.TabIndex = 4
        '
        'txtusername
        '
        Me.txtusername.AcceptsReturn = True
        Me.txtusername.BackColor = System.Drawing.SystemColors.Window
        Me.txtusername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtusername.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtusername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtusername.Location = New System.Drawing.Point(136, 184)
        Me.txtusername.MaxLength = 0
        Me.txtusername.Name = "txtusername"
        Me.txtusername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtusername.Size = New System.Drawing.Size(204, 20)
        Me.txtusername.TabIndex = 6
        '
        'txtpassword
        '
        Me.txtpassword.AcceptsReturn = True
        Me.txtpassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtpassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtpassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtpassword.Location = New System.Drawing.Point(136, 216)
        Me.txtpassword.MaxLength = 0
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtpassword.Size = New System.Drawing.Size(204, 20)
        Me.txtpassword.TabIndex = 7
        '
        'ChkSavePass
        '
        Me.ChkSavePass.BackColor = System.Drawing.SystemColors.Control
        Me.ChkSavePass.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkSavePass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSavePass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkSavePass.Location = New System.Drawing.Point(24, 264)
        Me.ChkSavePass.Name = "ChkSavePass"
        Me.ChkSavePass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkSavePass.Size = New System.Drawing.Size(145, 25)
        Me.ChkSavePass.TabIndex = 8
        Me.ChkSavePass.Tag = "SLBL0427"
        Me.ChkSavePass.Text = "Save Password"
        Me.ChkSavePass.UseVisualStyleBackColor = False
        '
        'ChkAutoLogin
        '
        Me.ChkAutoLogin.BackColor = System.Drawing.SystemColors.Control
        Me.ChkAutoLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkAutoLogin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAutoLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkAutoLogin.Location = New System.Drawing.Point(176, 264)
        Me.ChkAutoLogin.Name = "ChkAutoLogin"
        Me.ChkAutoLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkAutoLogin.Size = New System.Drawing.Size(145, 25)
        Me.ChkAutoLogin.TabIndex = 9
        Me.ChkAutoLogin.Tag = "SLBL0388"
        Me.ChkAutoLogin.Text = "Auto Login"
        Me.ChkAutoLogin.UseVisualStyleBackColor = False
        '
        'tabOWSettings
        '
        Me.tabOWSettings.Controls.Add(Me.GroupBox1)
        Me.tabOWSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabOWSettings.Name = "tabOWSettings"
        Me.tabOWSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOWSettings.Size = New System.Drawing.Size(379, 333)
        Me.tabOWSettings.TabIndex = 1
        Me.tabOWSettings.Text = "Open World Settings"
        Me.tabOWSettings.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.fraAppSetting)
        Me.GroupBox1.Controls.Add(Me.fraLNSettings)
        Me.GroupBox1.Controls.Add(Me.fraOWsettings)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(361, 300)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        '
        'fraAppSetting
        '
        Me.fraAppSetting.BackColor = System.Drawing.SystemColors.Control
        Me.fraAppSetting.Controls.Add(Me.frawebDir)
        Me.fraAppSetting.Controls.Add(Me.cmdBrowse1)
        Me.fraAppSetting.Controls.Add(Me.lblLog)
        Me.fraAppSetting.Controls.Add(Me.txtLog)
        Me.fraAppSetting.Controls.Add(Me.lblAppSetting)
        Me.fraAppSetting.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAppSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAppSetting.Location = New System.Drawing.Point(10, 88)
        Me.fraAppSetting.Name = "fraAppSetting"
        Me.fraAppSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAppSetting.Size = New System.Drawing.Size(340, 116)
        Me.fraAppSetting.TabIndex = 11
        Me.fraAppSetting.TabStop = False
        Me.fraAppSetting.Text = "Application Settings"
        '
        'frawebDir
        '
        Me.frawebDir.Controls.Add(Me.cmdBrowse2)
        Me.frawebDir.Controls.Add(Me.lblwebdirectory)
        Me.frawebDir.Controls.Add(Me.txtwebdirectory)
        Me.frawebDir.Location = New System.Drawing.Point(4, 16)
        Me.frawebDir.Name = "frawebDir"
        Me.frawebDir.Size = New System.Drawing.Size(332, 52)
        Me.frawebDir.TabIndex = 38
        '
        'cmdBrowse2
        '
        Me.cmdBrowse2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse2.Location = New System.Drawing.Point(300, 24)
        Me.cmdBrowse2.Name = "cmdBrowse2"
        Me.cmdBrowse2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse2.Size = New System.Drawing.Size(25, 25)
        Me.cmdBrowse2.TabIndex = 12
        Me.cmdBrowse2.Text = "..."
        Me.cmdBrowse2.UseVisualStyleBackColor = False
        '
        'lblwebdirectory
        '
        Me.lblwebdirectory.BackColor = System.Drawing.SystemColors.Control
        Me.lblwebdirectory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblwebdirectory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwebdirectory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblwebdirectory.Location = New System.Drawing.Point(12, 8)
        Me.lblwebdirectory.Name = "lblwebdirectory"
        Me.lblwebdirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblwebdirectory.Size = New System.Drawing.Size(184, 17)
        Me.lblwebdirectory.TabIndex = 36
        Me.lblwebdirectory.Tag = "SLBL0426"
        Me.lblwebdirectory.Text = "Mobile Service Masterdata folder"
        '
        'txtwebdirectory
        '
        Me.txtwebdirectory.AcceptsReturn = True
        Me.txtwebdirectory.BackColor = System.Drawing.SystemColors.Window
        Me.txtwebdirectory.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtwebdirectory.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtwebdirectory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtwebdirectory.Location = New System.Drawing.Point(12, 24)
        Me.txtwebdirectory.MaxLength = 0
        Me.txtwebdirectory.Name = "txtwebdirectory"
        Me.txtwebdirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtwebdirectory.Size = New System.Drawing.Size(281, 20)
        Me.txtwebdirectory.TabIndex = 11
        '
        'cmdBrowse1
        '
        Me.cmdBrowse1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse1.Location = New System.Drawing.Point(304, 85)
        Me.cmdBrowse1.Name = "cmdBrowse1"
        Me.cmdBrowse1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse1.Size = New System.Drawing.Size(25, 25)
        Me.cmdBrowse1.TabIndex = 16
        Me.cmdBrowse1.Text = "..."
        Me.cmdBrowse1.UseVisualStyleBackColor = False
        '
        'lblLog
        '
        Me.lblLog.BackColor = System.Drawing.SystemColors.Control
        Me.lblLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLog.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.Location = New System.Drawing.Point(16, 68)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLog.Size = New System.Drawing.Size(137, 17)
        Me.lblLog.TabIndex = 37
        Me.lblLog.Tag = "SLBL0354"
        Me.lblLog.Text = "Log Directory"
        '
        'txtLog
        '
        Me.txtLog.AcceptsReturn = True
        Me.txtLog.BackColor = System.Drawing.SystemColors.Window
        Me.txtLog.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLog.Location = New System.Drawing.Point(16, 85)
        Me.txtLog.MaxLength = 0
        Me.txtLog.Name = "txtLog"
        Me.txtLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLog.Size = New System.Drawing.Size(281, 20)
        Me.txtLog.TabIndex = 12
        '
        'lblAppSetting
        '
        Me.lblAppSetting.BackColor = System.Drawing.SystemColors.Control
        Me.lblAppSetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAppSetting.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAppSetting.Location = New System.Drawing.Point(8, 0)
        Me.lblAppSetting.Name = "lblAppSetting"
        Me.lblAppSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAppSetting.Size = New System.Drawing.Size(113, 17)
        Me.lblAppSetting.TabIndex = 34
        Me.lblAppSetting.Tag = "SLBL0027"
        Me.lblAppSetting.Text = "Application Settings"
        '
        'fraLNSettings
        '
        Me.fraLNSettings.BackColor = System.Drawing.SystemColors.Control
        Me.fraLNSettings.Controls.Add(Me.lblSec)
        Me.fraLNSettings.Controls.Add(Me.txtSecs)
        Me.fraLNSettings.Controls.Add(Me.lblTimeOut)
        Me.fraLNSettings.Controls.Add(Me.picHelpImplType)
        Me.fraLNSettings.Controls.Add(Me.cmbImplimentationType)
        Me.fraLNSettings.Controls.Add(Me.Label2)
        Me.fraLNSettings.Controls.Add(Me.lbllogsettings)
        Me.fraLNSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraLNSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLNSettings.Location = New System.Drawing.Point(11, 216)
        Me.fraLNSettings.Name = "fraLNSettings"
        Me.fraLNSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLNSettings.Size = New System.Drawing.Size(340, 72)
        Me.fraLNSettings.TabIndex = 37
        Me.fraLNSettings.TabStop = False
        Me.fraLNSettings.Text = "Log Settings"
        '
        'lblSec
        '
        Me.lblSec.AutoSize = True
        Me.lblSec.Location = New System.Drawing.Point(252, 44)
        Me.lblSec.Name = "lblSec"
        Me.lblSec.Size = New System.Drawing.Size(50, 14)
        Me.lblSec.TabIndex = 42
        Me.lblSec.Text = "Seconds"
        Me.lblSec.Visible = False
        '
        'txtSecs
        '
        Me.txtSecs.Location = New System.Drawing.Point(204, 40)
        Me.txtSecs.Name = "txtSecs"
        Me.txtSecs.Size = New System.Drawing.Size(44, 20)
        Me.txtSecs.TabIndex = 14
        Me.txtSecs.Visible = False
        '
        'lblTimeOut
        '
        Me.lblTimeOut.AutoSize = True
        Me.lblTimeOut.Location = New System.Drawing.Point(204, 24)
        Me.lblTimeOut.Name = "lblTimeOut"
        Me.lblTimeOut.Size = New System.Drawing.Size(102, 14)
        Me.lblTimeOut.TabIndex = 40
        Me.lblTimeOut.Text = "Destination TimeOut"
        Me.lblTimeOut.Visible = False
        '
        'picHelpImplType
        '
        Me.picHelpImplType.Image = CType(resources.GetObject("picHelpImplType.Image"), System.Drawing.Image)
        Me.picHelpImplType.Location = New System.Drawing.Point(162, 43)
        Me.picHelpImplType.Name = "picHelpImplType"
        Me.picHelpImplType.Size = New System.Drawing.Size(19, 17)
        Me.picHelpImplType.TabIndex = 34
        Me.picHelpImplType.TabStop = False
        '
        'cmbImplimentationType
        '
        Me.cmbImplimentationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImplimentationType.FormattingEnabled = True
        Me.cmbImplimentationType.Location = New System.Drawing.Point(16, 40)
        Me.cmbImplimentationType.Name = "cmbImplimentationType"
        Me.cmbImplimentationType.Size = New System.Drawing.Size(137, 22)
        Me.cmbImplimentationType.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 14)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Implementation Type"
        '
        'lbllogsettings
        '
        Me.lbllogsettings.AutoSize = True
        Me.lbllogsettings.BackColor = System.Drawing.SystemColors.Control
        Me.lbllogsettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbllogsettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllogsettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbllogsettings.Location = New System.Drawing.Point(8, 0)
        Me.lbllogsettings.Name = "lbllogsettings"
        Me.lbllogsettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbllogsettings.Size = New System.Drawing.Size(161, 13)
        Me.lbllogsettings.TabIndex = 31
        Me.lbllogsettings.Tag = ""
        Me.lbllogsettings.Text = "BDE Specific Settings for ERP LN"
        '
        'fraOWsettings
        '
        Me.fraOWsettings.BackColor = System.Drawing.SystemColors.Control
        Me.fraOWsettings.Controls.Add(Me.lblOWSettings)
        Me.fraOWsettings.Controls.Add(Me.Label1)
        Me.fraOWsettings.Controls.Add(Me.txtconnection)
        Me.fraOWsettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraOWsettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOWsettings.Location = New System.Drawing.Point(9, 12)
        Me.fraOWsettings.Name = "fraOWsettings"
        Me.fraOWsettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOWsettings.Size = New System.Drawing.Size(340, 68)
        Me.fraOWsettings.TabIndex = 36
        Me.fraOWsettings.TabStop = False
        Me.fraOWsettings.Text = "OpenWorld Settings"
        '
        'lblOWSettings
        '
        Me.lblOWSettings.AutoSize = True
        Me.lblOWSettings.BackColor = System.Drawing.SystemColors.Control
        Me.lblOWSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOWSettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOWSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOWSettings.Location = New System.Drawing.Point(8, 0)
        Me.lblOWSettings.Name = "lblOWSettings"
        Me.lblOWSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOWSettings.Size = New System.Drawing.Size(103, 13)
        Me.lblOWSettings.TabIndex = 28
        Me.lblOWSettings.Tag = "SLBL0258"
        Me.lblOWSettings.Text = "OpenWorld Settings"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 17)
        Me.Label1.TabIndex = 27
        Me.Label1.Tag = "SLBL0042"
        Me.Label1.Text = "Component String:"
        '
        'txtconnection
        '
        Me.txtconnection.AcceptsReturn = True
        Me.txtconnection.BackColor = System.Drawing.SystemColors.Window
        Me.txtconnection.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtconnection.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtconnection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtconnection.Location = New System.Drawing.Point(16, 37)
        Me.txtconnection.MaxLength = 0
        Me.txtconnection.Name = "txtconnection"
        Me.txtconnection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtconnection.Size = New System.Drawing.Size(313, 20)
        Me.txtconnection.TabIndex = 10
        Me.txtconnection.Text = "cn=<mycomponent>, o=<myroot>"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(183, 372)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(100, 27)
        Me.cmdOK.TabIndex = 17
        Me.cmdOK.Tag = "SLBL0506"
        Me.cmdOK.Text = "Run"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(289, 372)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(100, 27)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Tag = "SLBL0428"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frmEditConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(401, 407)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.TSConfig)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(67, 122)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditConfiguration"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "SLBL0417"
        Me.Text = "Login - iGaldera Service Synchronizer"
        Me.TSConfig.ResumeLayout(False)
        Me.tabConfig.ResumeLayout(False)
        Me.fraDBDetails.ResumeLayout(False)
        Me.fraDBDetails.PerformLayout()
        Me.tabOWSettings.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.fraAppSetting.ResumeLayout(False)
        Me.fraAppSetting.PerformLayout()
        Me.frawebDir.ResumeLayout(False)
        Me.frawebDir.PerformLayout()
        Me.fraLNSettings.ResumeLayout(False)
        Me.fraLNSettings.PerformLayout()
        CType(Me.picHelpImplType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraOWsettings.ResumeLayout(False)
        Me.fraOWsettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TSConfig As System.Windows.Forms.TabControl
    Friend WithEvents tabConfig As System.Windows.Forms.TabPage
    Public WithEvents fraDBDetails As System.Windows.Forms.GroupBox
    Public WithEvents txtmachine As System.Windows.Forms.TextBox
    Public WithEvents lblmachine As System.Windows.Forms.Label
    Public WithEvents lblAppln As System.Windows.Forms.Label
    Public WithEvents lblPlatform As System.Windows.Forms.Label
    Public WithEvents lblDSN As System.Windows.Forms.Label
    Public WithEvents lblDatabase As System.Windows.Forms.Label
    Public WithEvents lblUsername As System.Windows.Forms.Label
    Public WithEvents lblPassword As System.Windows.Forms.Label
    Public WithEvents ComboApplication As System.Windows.Forms.ComboBox
    Public WithEvents ComboPlatform As System.Windows.Forms.ComboBox
    Public WithEvents txtdsn As System.Windows.Forms.TextBox
    Public WithEvents txtdatabase As System.Windows.Forms.TextBox
    Public WithEvents txtusername As System.Windows.Forms.TextBox
    Public WithEvents txtpassword As System.Windows.Forms.TextBox
    Public WithEvents ChkSavePass As System.Windows.Forms.CheckBox
    Public WithEvents ChkAutoLogin As System.Windows.Forms.CheckBox
    Friend WithEvents tabOWSettings As System.Windows.Forms.TabPage
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents oBrowseFolder As System.Windows.Forms.FolderBrowserDialog
  Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Public WithEvents fraAppSetting As System.Windows.Forms.GroupBox
    Friend WithEvents frawebDir As System.Windows.Forms.Panel
    Public WithEvents cmdBrowse2 As System.Windows.Forms.Button
    Public WithEvents lblwebdirectory As System.Windows.Forms.Label
    Public WithEvents txtwebdirectory As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowse1 As System.Windows.Forms.Button
    Public WithEvents lblLog As System.Windows.Forms.Label
    Public WithEvents txtLog As System.Windows.Forms.TextBox
    Public WithEvents lblAppSetting As System.Windows.Forms.Label
  Public WithEvents fraLNSettings As System.Windows.Forms.GroupBox
    Friend WithEvents picHelpImplType As System.Windows.Forms.PictureBox
    Friend WithEvents cmbImplimentationType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lbllogsettings As System.Windows.Forms.Label
  Public WithEvents fraOWsettings As System.Windows.Forms.GroupBox
    Public WithEvents lblOWSettings As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtconnection As System.Windows.Forms.TextBox
  Friend WithEvents lblSec As System.Windows.Forms.Label
  Public WithEvents txtSecs As System.Windows.Forms.TextBox
  Friend WithEvents lblTimeOut As System.Windows.Forms.Label
#End Region
End Class
