' Lets the user set how the program reaches its database: application code, platform (SQL Server
' or Oracle), DSN, database or schema, machine, user, password, and log and web folders.
' frmEditConfiguration_Initalize fills the combos and labels, then loads saved values into both
' the controls and the shared PC structure. Those values come from the configuration file or, when
' sCurrentApplnConf is set, from that INI section. Pressing OK validates the entries, pushes them
' into global variables, opens an ODBC connection and switches it to the chosen database or
' schema. Only after every check passes does it save the parameters and the configuration file and
' hand over to frmConsole. Pressing Cancel, or closing this form before the console has loaded,
' ends the whole program.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports brineTro.modCommon
Friend Class frmEditConfiguration
	Inherits System.Windows.Forms.Form

    Private Const Button_Gap As Short = 700
    Private bInsideResize As Boolean

    ''' <summary>
    ''' Localized message texts filled by frmEditConfiguration_Initalize and shown by cmdOK_Click,
    ''' so Initalize has to run before OK can be pressed.
    ''' </summary>
    Private IncorrectConnectionDetails As String
    Private IncorrectDatabaseName As String
    Private ConnectionFailed As String

    Private intFillflg As Short
    ''' <summary>
    ''' Opens the folder picker at the current log path, or at a Log folder appended to the
    ''' executable path when the box is empty. It then writes back the selected path; on Cancel the
    ''' starting path is written back.
    ''' </summary>
    Private Sub cmdBrowse1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse1.Click

        oBrowseFolder.Description = "Select Log Directory" & vbCrLf & "specifies the path where the application log files are created"
        If txtLog.Text.Length > 0 Then
            oBrowseFolder.SelectedPath = txtLog.Text
        Else
            oBrowseFolder.SelectedPath = (Application.ExecutablePath & "\Log")
        End If
        oBrowseFolder.ShowDialog(Me)
        txtLog.Text = oBrowseFolder.SelectedPath

    End Sub
    ''' <summary>
    ''' Same picker pattern for the web directory, starting in the program's startup folder when the
    ''' box is empty.
    ''' </summary>
    Private Sub cmdBrowse2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse2.Click
        oBrowseFolder.Description = ("Mobile Service Masterdata Folder" & vbCrLf & "Change data XML are generated as a result of change data sync. select the location of mobile service masterdata directory")
        If txtwebdirectory.Text.Length > 0 Then
            oBrowseFolder.SelectedPath = txtwebdirectory.Text
        Else
            oBrowseFolder.SelectedPath = (Application.StartupPath)
        End If
        ' On Cancel, the path set above is written back, which is the program's folder when the box
        ' was empty.
        oBrowseFolder.ShowDialog(Me)
        txtwebdirectory.Text = oBrowseFolder.SelectedPath
    End Sub

    ''' <summary>
    ''' End terminates the process immediately, so nothing entered on the form is saved.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' User pressed Cancel button
		End
	End Sub

    ''' <summary>
    ''' Validates and applies the settings. Each failure path shows a message or returns and jumps
    ''' to CleanExit, which closes the connection and re-enables the form so the user can correct
    ''' the entries and try again. Success ends with frmConsole shown and this form closed. Errors
    ''' are handled with On Error Resume Next, so failures surface only where Err.Number is tested,
    ''' and Err is not cleared between those tests.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim cn As New OdbcConnection
        Dim intRecordCnt As Short
        Dim iDatabasePlatform As Integer
        Dim rds As OdbcCommand
        Dim szNewDatabase As String
        Dim szTmp As String
        Dim szAlterString As String
        Dim szApplication As String

        On Error Resume Next
        ' The form is disabled while the connection is tried, so a second click cannot start
        ' another attempt; CleanExit re-enables it.
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False
        ' Maps the combo index to the application code later stored as satelliteappln;
        ' LoadConfigurationInForm maps the same three codes back to indexes 0 to 2. With no
        ' selection the code passed to LogonsettingsOK is Nothing.
        If Me.ComboApplication.SelectedIndex = 0 Then
            szApplication = "1028"
        ElseIf Me.ComboApplication.SelectedIndex = 1 Then
            szApplication = "4010"
        ElseIf Me.ComboApplication.SelectedIndex = 2 Then
            szApplication = "4009"
        Else
            szApplication = Nothing
        End If

        ' The platform is recognized by comparing the combo text with the same localized strings
        ' that InitializeComboBoxControls added, so those item texts and these keys must stay in
        ' step. Any other text stops here with a message.
        If Trim(ComboPlatform.Text) = GetI18NString("SLBL0464") Then
            iDatabasePlatform = DATABASE_PLATFORM.MICROSOFT_SQL_SERVER
        ElseIf Trim(ComboPlatform.Text) = GetI18NString("SLBL0259") Then
            iDatabasePlatform = DATABASE_PLATFORM.ORACLE
        Else
            MsgBox(GetI18NString("SLBL0264"), MsgBoxStyle.Information)
            GoTo CleanExit
        End If

        Dim iSavePasswordFlagToBeSaved As String
        'CheckState controls the Checkbox and Determine Whether to put a flag to remember encrypt this Password
        If ChkSavePass.CheckState = System.Windows.Forms.CheckState.Checked Then
            iSavePasswordFlagToBeSaved = "1"
        Else
            iSavePasswordFlagToBeSaved = "0"
        End If

        Dim iAutoLoginToBeSaved As String
        If ChkAutoLogin.CheckState = System.Windows.Forms.CheckState.Checked Then
            iAutoLoginToBeSaved = "1"
        Else
            iAutoLoginToBeSaved = "0"
        End If
        ' Check the Validity of the Fields Entered by the User

        If LogonsettingsOK(szApplication, iDatabasePlatform, Me.txtdsn.Text, Me.txtusername.Text, txtpassword.Text, txtmachine.Text, iSavePasswordFlagToBeSaved, iAutoLoginToBeSaved, Me.txtdatabase.Text, Me.txtconnection.Text, Me.txtLog.Text, Me.txtwebdirectory.Text) = False Then
            GoTo CleanExit
        End If

        ' Update the global variables based on what the user entered in the form.
        SetGlobalVars(iDatabasePlatform, Me.txtdsn.Text, Me.txtusername.Text, Me.txtpassword.Text, Me.txtdatabase.Text, Me.txtmachine.Text, Me.txtconnection.Text, Me.cmbImplimentationType.SelectedIndex, _
                     Me.txtLog.Text)

        ' The connection string is read only after SetGlobalVars has run with the form's values.
        cn.ConnectionString = BSS_ConnectString
        cn.Open()

        ' Any error raised since the method started leads here, not only a failed Open, because
        ' Err is not reset between the checks.
        If Err.Number Then
            MsgBox(IncorrectConnectionDetails, MsgBoxStyle.Information)

            GoTo CleanExit
        End If


        szTmp = Trim(Me.txtdatabase.Text)

        szNewDatabase = Trim(Me.txtdatabase.Text)
        ' A blank database box is allowed. On SQL Server the database the DSN connection opened in
        ' (cn.Database) is used; on Oracle the schema defaults to the user name, so user APPUSER
        ' gives schema APPUSER. The branch tests the global LocalDatabasePlatform, not the local
        ' iDatabasePlatform.
        If Len(szNewDatabase) = 0 Then
            If LocalDatabasePlatform = DATABASE_PLATFORM.MICROSOFT_SQL_SERVER Then
                szNewDatabase = cn.Database
            Else
                ' Oracle: Database and UserName are same.
                szNewDatabase = Me.txtusername.Text
            End If
        End If
        ' check passed
        ' we allow blank database connections.
        ' In this case we determine the database from the connection

        ' reload global variables
        SetGlobalVars(iDatabasePlatform, Me.txtdsn.Text, Me.txtusername.Text, Me.txtpassword.Text, szNewDatabase, Me.txtmachine.Text, Me.txtconnection.Text, Me.cmbImplimentationType.SelectedIndex, _
                     Me.txtLog.Text)

        ' The globals were reloaded just above with the resolved name, so later steps see the
        ' derived database rather than the blank box. On SQL Server, ChangeDatabase switches the
        ' open connection; a failure is reported with the localized label in place of %1 and the
        ' name in place of %2.
        If LocalDatabasePlatform = DATABASE_PLATFORM.MICROSOFT_SQL_SERVER Then
            cn.ChangeDatabase(szNewDatabase)

            If Err.Number Then
                szTmp = Replace(GetI18NString("SLBL0013"), "%1", IncorrectDatabaseName, 1, -1, CompareMethod.Text)
                szTmp = Replace(szTmp, "%2", szNewDatabase, 1, -1, CompareMethod.Text)
                MsgBox(szTmp, MsgBoxStyle.OkOnly)
                GoTo CleanExit
            End If
        Else
            ' the schema name is placed in the statement, so it must be a plain identifier
            If Not System.Text.RegularExpressions.Regex.IsMatch(szNewDatabase, "^[A-Za-z0-9_$#]+$") Then
                szTmp = Replace(GetI18NString("SLBL0016"), "%1", IncorrectDatabaseName, 1, -1, CompareMethod.Text)
                szTmp = Replace(szTmp, "%2", szNewDatabase, 1, -1, CompareMethod.Text)
                MsgBox(szTmp, MsgBoxStyle.OkOnly)
                GoTo CleanExit
            End If
            ' Example: schema APP_01 passes the pattern above and gives ALTER SESSION SET
            ' CURRENT_SCHEMA= APP_01. A name like app.main fails the pattern because of the dot
            ' and never reaches the database.
            szAlterString = "ALTER SESSION SET CURRENT_SCHEMA= " & szNewDatabase
            rds = New OdbcCommand(szAlterString, cn)
            intRecordCnt = rds.ExecuteNonQuery()
            ' A returned count of 0 is treated the same as a rejected schema name and reported
            ' with the same message.
            If intRecordCnt = 0 Then
                szTmp = Replace(GetI18NString("SLBL0016"), "%1", IncorrectDatabaseName, 1, -1, CompareMethod.Text)
                szTmp = Replace(szTmp, "%2", szNewDatabase, 1, -1, CompareMethod.Text)
                MsgBox(szTmp, MsgBoxStyle.OkOnly)
                GoTo CleanExit
            End If
        End If

        ' IsProperBowLink receives the connection already pointed at the chosen database or
        ' schema, so this call must stay after the switch above; a False result returns to the
        ' editable form.
        If IsProperBowLink(cn) = False Then
            GoTo CleanExit
        End If
        ' Now everything seems to be ok
        ' so enable bssref.exe to connect to the database


        UpdatePC(LOGON_SETTINGS)


        ' Settings are saved only after all connection checks have passed. SaveParameters runs
        ' while cn is still open, before the Close below.
        SaveParameters(cn)


        ' A failure in UpdatePC or SaveParameters stops here and leaves the form enabled for
        ' another try.
        If Err.Number Then GoTo CleanExit

        cn.Close()
        Me.Cursor = Cursors.Default

        'Save The Configuration File
        If SaveConfiguration(LoginFileName) = False Then
            ' When there is no configuration file name, a failed save is silent; only a named file
            ' gets the message.
            If Len(LoginFileName) Then
                MsgBox(GetI18NString("SLBL0249"))
            End If

        End If

        ' From here the console takes over. An error while it initializes is fatal and ends the
        ' program instead of returning to this form.
        frmConsole.frmConsole_Initalize()

        If Err.Number Then
            MsgBox(GetI18NString("SLBL0279"), MsgBoxStyle.Critical)
            Me.Close()
            bExitProgram = True
            End
        End If

        ' Close is reached only when the console reports itself loaded, which is also what keeps
        ' FormClosing below from ending the program.
        If frmConsole.frmConsoleLoaded = True Then
            'Case 6 is denoting Web functionality
            If g_Backend = BACKEND_LN And Len(sCurrentApplnConf) = 0 Then
                ' The Java server is started only for the LN backend, and only when settings came
                ' from the configuration file rather than an INI section.
                ExecuteJavaServer()
            End If

            frmConsole.Show()
            Me.Close()
            Me.Dispose()
        Else
            ' Under On Error Resume Next this Err.Raise does not leave the method; it only sets
            ' Err, and End then terminates the program.
            Err.Raise(100, "frmeditconfiguration", GetI18NString("SLBL0279"))
            bExitProgram = True
            End
        End If
        Exit Sub
' Shared exit for every failure. Any error from closing a connection that never opened is ignored
' under Resume Next.
CleanExit:
        cn.Close()
        Me.Cursor = Cursors.Default
		' allow the user to change the settings even after a connection failure
		Me.Enabled = True
	End Sub
	''' <summary>
	''' Auto-login depends on a saved password: unchecking Save Password also unchecks and disables
	''' Auto Login, and checking it only makes Auto Login available again.
	''' </summary>
	Private Sub ChkSavePass_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkSavePass.CheckStateChanged
		If ChkSavePass.CheckState = System.Windows.Forms.CheckState.Checked Then ''checked
			ChkAutoLogin.Enabled = True
		Else
			ChkAutoLogin.CheckState = System.Windows.Forms.CheckState.Unchecked
			ChkAutoLogin.Enabled = False
		End If
	End Sub
	    ''' <summary>
	    ''' Index 1 is the only application that allows a platform choice; it forces the third
	    ''' implementation type and locks the LN settings frame. Other applications force the first
	    ''' platform, the entry cmdOK_Click maps to SQL Server, and restore the implementation type
	    ''' saved in PC. The web directory frame is usable only for index 2.
	    ''' </summary>
	    Private Sub ComboApplication_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboApplication.SelectedIndexChanged
        Dim bWebApp As Boolean
        If Me.ComboApplication.SelectedIndex = 1 Then
            Me.ComboPlatform.Enabled = True
        Else
            Me.ComboPlatform.SelectedIndex = 0
            Me.ComboPlatform.Enabled = False
        End If

        If Me.ComboApplication.SelectedIndex = 2 Then
            bWebApp = True
        Else
            bWebApp = False
        End If


        If Me.ComboApplication.SelectedIndex = 1 Then
            Me.cmbImplimentationType.SelectedIndex = 2
            fraLNSettings.Enabled = False
        Else
            Me.cmbImplimentationType.SelectedIndex = PC.ImplimentationType
            fraLNSettings.Enabled = True
        End If

        Me.frawebDir.Enabled = bWebApp

        AdjustPlatform()

	End Sub


	Private Sub frmEditConfiguration_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

	End Sub
    ''' <summary>
    ''' Must run before the form is used. It fills the message texts cmdOK_Click shows and the combo
    ''' items that LoadConfigurationInForm selects by index and by text. The log path starts at
    ''' strDefaultLogPath and is overwritten by any logdirectory value in the configuration; the box
    ''' is read-only and its browse button disabled, so this form cannot change it. Setting labels
    ''' from their tags after loading puts the tag text back on lblDatabase, so AdjustPlatform runs
    ''' last to restore the platform wording.
    ''' </summary>
    Public Sub frmEditConfiguration_Initalize()

        IncorrectConnectionDetails = (GetI18NString("SLBL0267"))
        IncorrectDatabaseName = (GetI18NString("SLBL0266"))
        ConnectionFailed = (GetI18NString("SLBL0118"))

        SetToolTipTexts()
        InitializeComboBoxControls()

        Me.fraDBDetails.Visible = True

        ' initialize default log area to application folder
        Me.txtLog.Text = strDefaultLogPath
        Me.txtLog.ReadOnly = True
        Me.cmdBrowse1.Enabled = False
        ' Update configuration - Read from configuration file into form
        Me.LoadConfigurationInForm(LoginFileName)

        SetI18NLabel_frmEditConf()

        AdjustPlatform()

    End Sub

	Private Sub TSConfig_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)


	End Sub


    Private Sub ComboPlatform_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        AdjustPlatform()
    End Sub
	''' <summary>
	''' Selects the text after the three-character prefix up to the first comma; for CN=abc,OU=x
	''' this selects abc.
	''' </summary>
	Private Sub txtconnection_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		txtconnection.SelectionStart = 3 ' SKIP CN=
		txtconnection.SelectionLength = determineComponentLength(txtconnection.Text)
	End Sub
	''' <summary>
	''' Counts characters from the fourth, one-based, up to the first comma. For CN=abc,OU=x
	''' positions 4 to 6 are counted and the comma at 7 ends the loop, giving 3. With no comma, or
	''' text shorter than four characters, no result is assigned and 0 is returned, so nothing gets
	''' selected.
	''' </summary>
	Private Function determineComponentLength(ByVal i_buscomp As String) As Integer
        Dim iStart As Integer
        Dim i As Integer
        Dim iTextLen As Integer
        Dim iCount As Integer

        iStart = 4
        iTextLen = Len(i_buscomp)

        For i = iStart To iTextLen
            If Mid(i_buscomp, i, 1) = "," Then
                determineComponentLength = iCount
                Exit For
            End If
            iCount = iCount + 1
        Next
    End Function

	Private Sub txtdatabase_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		txtdatabase.SelectionStart = 0
		txtdatabase.SelectionLength = Len(txtdatabase.Text)
	End Sub
	
	Private Sub txtdsn_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		txtdsn.SelectionStart = 0
		txtdsn.SelectionLength = Len(txtdsn.Text)
	End Sub

	Private Sub txtlog_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		txtLog.SelectionStart = 0
		txtLog.SelectionLength = Len(txtLog.Text)
	End Sub

	Private Sub txtPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		txtpassword.SelectionStart = 0
		txtpassword.SelectionLength = Len(txtpassword.Text)
	End Sub

	Private Sub txtUserName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		txtusername.SelectionLength = Len(txtusername.Text)
	End Sub

    ''' <summary>
    ''' Each caption comes from the localized string keyed by the control's Tag, so the Tags hold
    ''' lookup keys rather than display text.
    ''' </summary>
    Private Sub SetI18NLabel_frmEditConf()
        Me.Text = GetI18NString(Me.Tag)
        lblAppln.Text = GetI18NString(lblAppln.Tag)
        lblPlatform.Text = GetI18NString(lblPlatform.Tag)
        lblDSN.Text = GetI18NString(lblDSN.Tag)
        lblDatabase.Text = GetI18NString(lblDatabase.Tag)
        lblUsername.Text = GetI18NString(lblUsername.Tag)
        lblPassword.Text = GetI18NString(lblPassword.Tag)
        ChkSavePass.Text = GetI18NString(ChkSavePass.Tag)
        ChkAutoLogin.Text = GetI18NString(ChkAutoLogin.Tag)
        lblwebdirectory.Text = GetI18NString(lblwebdirectory.Tag)
        lblLog.Text = GetI18NString(lblLog.Tag)
        lblAppSetting.Text = GetI18NString(lblAppSetting.Tag)
        lblOWSettings.Text = GetI18NString(lblOWSettings.Tag)
        Label1.Text = GetI18NString(Label1.Tag)
        cmdOK.Text = GetI18NString(cmdOK.Tag)
        cmdCancel.Text = GetI18NString(cmdCancel.Tag)
    End Sub

    Private Sub SetToolTipTexts()
        ToolTip1.SetToolTip(txtdsn, GetI18NString("SLBL0305"))
        ToolTip1.SetToolTip(ComboPlatform, GetI18NString("SLBL0306"))
        ToolTip1.SetToolTip(txtdatabase, GetI18NString("SLBL0313"))
        ToolTip1.SetToolTip(txtusername, GetI18NString("SLBL0314"))
        ToolTip1.SetToolTip(txtpassword, GetI18NString("SLBL0260"))
        ToolTip1.SetToolTip(ChkSavePass, GetI18NString("SLBL0040"))
        ToolTip1.SetToolTip(ChkAutoLogin, GetI18NString("SLBL0038"))
        ToolTip1.SetToolTip(txtconnection, GetI18NString("SLBL0309"))
        ToolTip1.SetToolTip(txtLog, GetI18NString("SLBL0307"))

        ToolTip1.SetToolTip(cmdOK, GetI18NString("SLBL0268"))
        ToolTip1.SetToolTip(cmdCancel, GetI18NString("SLBL0269"))


    End Sub

    ''' <summary>
    ''' The item order here is what the index-based code elsewhere relies on. Platform items 0 and 1
    ''' are the SQL Server and Oracle entries matched in cmdOK_Click. Application items 0 to 2 pair
    ''' with codes 1028, 4010 and 4009. Implementation type items 0 to 2 pair with
    ''' implementationtype values 0, 1 and any other number.
    ''' </summary>
    Private Sub InitializeComboBoxControls()
        Me.ComboPlatform.Items.Clear()
        Me.ComboPlatform.Items.Add(GetI18NString("SLBL0464"))
        Me.ComboPlatform.Items.Add(GetI18NString("SLBL0259"))
        Me.ComboApplication.Items.Clear()

        ' Application Combo
        Me.ComboApplication.Items.Add(ProductName_BSS)
        Me.ComboApplication.Items.Add(ProductName_EService)
        Me.ComboApplication.Items.Add(ProductName_EServiceRemote)

        Me.cmbImplimentationType.Items.Clear()
        Me.cmbImplimentationType.Items.Add(GetI18NString("SLBL0528"))
        Me.cmbImplimentationType.Items.Add(GetI18NString("SLBL0529"))
        Me.cmbImplimentationType.Items.Add(GetI18NString("SLBL0535"))

    End Sub
    ''' <summary>
    ''' Any text other than the Oracle entry, including an empty combo, gets the default captions.
    ''' </summary>
    Private Sub AdjustPlatform()
        If ComboPlatform.Text = GetI18NString("SLBL0259") Then
            'change the Database to UserName and Machine to Service for Oracle
            lblDatabase.Text = GetI18NString("SLBL0285")
            lblmachine.Text = GetI18NString("SLBL0509")
        Else
            lblDatabase.Text = GetI18NString("SLBL0135")
            lblmachine.Text = GetI18NString("SLBL0508")
        End If
    End Sub

    Private Sub txtwebdirectory_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        txtwebdirectory.SelectionStart = 0
        txtwebdirectory.SelectionLength = Len(txtwebdirectory.Text)
    End Sub

    ''' <summary>
    ''' Returns True only when every line was read. An empty path resets PC through InitializePC and
    ''' returns False without this method setting any control. A set sCurrentApplnConf hands the
    ''' whole load to the INI reader. Otherwise each non-blank line is split at its first equals
    ''' sign into a lowercased keyword and a trimmed value, which is shown in the controls and
    ''' copied into PC. Unknown keywords are ignored, and a repeated keyword overwrites the earlier
    ''' value.
    ''' </summary>
    Public Function LoadConfigurationInForm(ByRef ConfigFilePath As String) As Boolean

        ' created: 14 Nov 01

        ' read general file from configuration file

        On Error GoTo LoadConfigErrOccurred

        Dim iInputFileNbr As Short
        Dim i As Integer
        Dim iPos As Integer
        Dim szBuff As String
        Dim sCurrConfLine As String
        Dim szTmp As String
        Dim szKeyword As String
        Dim iVal As Integer

        Dim szValue As String
        Dim sArrofLines() As String


        LoadConfigurationInForm = False

        If Len(ConfigFilePath) = 0 Then
            InitializePC()
            Exit Function
        End If

        If Len(sCurrentApplnConf) Then
            ' everything is read from the ini file
            If LoadConfigurationInFormfromINI() = True Then
                LoadConfigurationInForm = True
            Else
                LoadConfigurationInForm = False
            End If
            Exit Function
        End If

        ' ReadAllLines throws when the file is missing or unreadable, and the error trap turns
        ' that into False plus a message.
        sArrofLines = System.IO.File.ReadAllLines(ConfigFilePath)

        For i = 0 To sArrofLines.Length - 1
            sCurrConfLine = sArrofLines(i)
            If Len(Trim(sCurrConfLine)) Then ' ensure that it's not a blank
                ' The keyword is not trimmed: dsn=X matches, but dsn = X yields the keyword "dsn "
                ' and is skipped. A non-blank line with no equals sign gives iPos 0, so Left gets
                ' length -1 and throws. That ends the load through the error trap, with the lines
                ' before it already applied.
                iPos = InStr(1, sCurrConfLine, "=")
                szKeyword = LCase(Microsoft.VisualBasic.Left(sCurrConfLine, iPos - 1))
                szTmp = Microsoft.VisualBasic.Right(sCurrConfLine, Len(sCurrConfLine) - iPos)
                szValue = Trim(szTmp)
                Select Case szKeyword
                    Case "satelliteappln"
                        ' An unknown application code selects the first application, but PC keeps
                        ' the raw value.
                        If Trim(szValue) = "1028" Then
                            Me.ComboApplication.SelectedIndex = 0
                        ElseIf Trim(szValue) = "4010" Then
                            Me.ComboApplication.SelectedIndex = 1
                        ElseIf Trim(szValue) = "4009" Then
                            Me.ComboApplication.SelectedIndex = 2
						Else
							Me.ComboApplication.SelectedIndex = 0
                        End If
                        ' Update the value to the  datastructure
                        PC.SatelliteAppln = Trim(szValue)
                    Case "ldbp"
                        iVal = Val(szValue)
                        ' Only 1 selects the first platform; any other value, including text that
                        ' Val reads as 0, selects the second.
                        If iVal = 1 Then
                            Me.ComboPlatform.SelectedIndex = 0
                        Else
                            Me.ComboPlatform.SelectedIndex = 1
                        End If
                        ' Update the value to the  datastructure
                        PC.ldbp = szValue
                    Case "dsn"

                        Me.txtdsn.Text = szValue
                        ' Update the value to the  datastructure
                        PC.dsn = szValue
                    Case "database"

                        Me.txtdatabase.Text = szValue
                        ' Update the value to the  datastructure
                        PC.database = szValue
                    Case "dbmachinename"
                        Me.txtmachine.Text = szValue
                        ' Update the value to the  datastructure
                        PC.DBMachineName = szValue
                    Case "user"
                        Me.txtusername.Text = szValue
                        ' Update the value to the  datastructure
                        PC.user = szValue
                    Case "password"

                        ' The password is decoded from szTmp, the untrimmed text after the equals
                        ' sign, so spaces around it reach DecodePWD. PC receives the decoded text.
                        Me.txtpassword.Text = DecodePWD(szTmp)
                        ' Update the value to the  datastructure
                        PC.password = Me.txtpassword.Text
                    Case "savepass"
                        ' When this changes the checkbox state, ChkSavePass_CheckStateChanged runs
                        ' and, on uncheck, clears and disables auto-login, which can undo an
                        ' autologin line read earlier.
                        If Val(szValue) = 1 Then
                            ' CheckState controls whether the password Checkbox is enable or not
                            Me.ChkSavePass.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            Me.ChkSavePass.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        ' Update the value to the  datastructure
                        PC.savepass = szValue
                    Case "autologin"
                        iVal = Val(szValue)
                        If iVal = 1 Then
                            Me.ChkAutoLogin.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            Me.ChkAutoLogin.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        ' Enabling follows the Save Password box as it stands at this point. If
                        ' savepass comes later in the file, Auto Login can be left checked while
                        ' disabled.
                        If Me.ChkSavePass.Checked = True Then
                            Me.ChkAutoLogin.Enabled = True
                        Else
                            Me.ChkAutoLogin.Enabled = False
                        End If
                        ' Update the value to the  datastructure
                        PC.autologin = szValue
                    Case "owbuscomponent"
                        Me.txtconnection.Text = szValue
                        ' Update the value to the  datastructure
                        PC.owbuscomponent = szValue
                    Case "implementationtype"
                        ' LN 6.1 Reference Implementation 0, Bench iScript 1 or Web/BES
                        If Trim(szValue) = 0 Then
                            Me.cmbImplimentationType.SelectedItem = GetI18NString("SLBL0528")
                            iImplementationType = IMPLEMENTATION_TYPE.BOLBOR
                        ElseIf Trim(szValue) = 1 Then
                            Me.cmbImplimentationType.SelectedItem = GetI18NString("SLBL0529")
                            iImplementationType = IMPLEMENTATION_TYPE.BSTUDIO
                        Else
                            Me.cmbImplimentationType.SelectedItem = GetI18NString("SLBL0535")
                            iImplementationType = IMPLEMENTATION_TYPE.BOI
                        End If

                        ' Update the value to the  datastructure
                        PC.ImplimentationType = szValue

                    Case "logdirectory"
                        Me.txtLog.Text = szValue
                        ' Update the value to the  datastructure
                        PC.logdirectory = szValue
                    Case "webdirectory"
                        Me.txtwebdirectory.Text = szValue
                        ' Update the value to the  datastructure
                        PC.webdirectory = szValue
                    ' These values only go into PC; no control on this form shows them.
                    Case "currenttable"
                        PC.currenttable = szValue
                    Case "gridcols"
                        PC.gridcols = szValue
                    Case "paneratio"
                        PC.paneratio = szValue
                    Case "screen"
                        PC.screen = szValue
                    Case "tablequeuetimer"
                        PC.tablequeuetimer = szValue
                    Case "timer"
                        PC.timer_Renamed = szValue
                End Select
            End If
        Next

        LoadConfigurationInForm = True
        Exit Function

        ' error trap
LoadConfigErrOccurred:

        ' Values applied before the failing line stay in the controls and in PC; only the return
        ' value and the message signal the failure.
        LoadConfigurationInForm = False
        MsgBox(GetI18NString("SLBL0167"))
        Exit Function

    End Function

    ''' <summary>
    ''' Reads the same settings key by key from the INI section named by sCurrentApplnConf, through
    ''' GetAttributeValueFromSSS. Unlike the file reader, it assigns every field from whatever the
    ''' lookup returns. It sets savepass before autologin, so enabling is settled, reads batchsize
    ''' and delay, and leaves the implementation type untouched. It has no error trap of its own.
    ''' </summary>
    Public Function LoadConfigurationInFormfromINI() As Boolean

        ' created: 14 Nov 01

        ' read general file from configuration file

        Dim iInputFileNbr As Short
        Dim i As Integer
        Dim szBuff As String
        Dim sCurrConfLine As String
        Dim szTmp As String
        Dim szKeyword As String
        Dim iVal As Integer

        Dim szValue As String


        LoadConfigurationInFormfromINI = False

        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "satelliteappln")
        If Trim(szTmp) = "1028" Then
            Me.ComboApplication.SelectedIndex = 0
        ElseIf Trim(szTmp) = "4010" Then
            Me.ComboApplication.SelectedIndex = 1
        ElseIf Trim(szTmp) = "4009" Then
            Me.ComboApplication.SelectedIndex = 2
        Else
            Me.ComboApplication.SelectedIndex = 0
        End If
        PC.SatelliteAppln = Trim(szTmp)

        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "ldbp")
        ' szValue holds the Val result as text, and comparing it with 1 converts it back, so 1
        ' selects the first platform and anything else the second.
        szValue = Val(szTmp)
        If szValue = 1 Then
            Me.ComboPlatform.SelectedIndex = 0
        Else

            Me.ComboPlatform.SelectedIndex = 1
        End If
        PC.ldbp = szTmp

        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "dsn")

        Me.txtdsn.Text = szTmp

        PC.dsn = szTmp


        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "database")

        Me.txtdatabase.Text = szTmp
        PC.database = szTmp

        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "dbmachinename")

        Me.txtmachine.Text = szTmp
        PC.DBMachineName = szTmp


        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "user")

        Me.txtusername.Text = szTmp
        PC.user = szTmp

        szTmp = EncodePWD(GetAttributeValueFromSSS(sCurrentApplnConf, "password"))

        Me.txtpassword.Text = szTmp
        PC.password = Me.txtpassword.Text

        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "savepass")
        If Val(szTmp) = 1 Then
            Me.ChkSavePass.Checked = True
        Else

            Me.ChkSavePass.Checked = False
        End If
        PC.savepass = szTmp

        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "autologin")

        szValue = Val(szTmp)
        If szValue = 1 Then
            Me.ChkAutoLogin.Checked = True
        Else

            Me.ChkAutoLogin.Checked = False
        End If


        If Me.ChkSavePass.Checked = True Then
            Me.ChkAutoLogin.Enabled = True
        Else
            Me.ChkAutoLogin.Enabled = False
        End If

        PC.autologin = szTmp
        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "owbuscomponent")
        Me.txtconnection.Text = szTmp
        PC.owbuscomponent = szTmp
        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "logdirectory")
        Me.txtLog.Text = szTmp
        PC.logdirectory = szTmp
        szTmp = GetAttributeValueFromSSS(sCurrentApplnConf, "webdirectory")
        Me.txtwebdirectory.Text = szTmp
        PC.webdirectory = szTmp
        PC.currenttable = GetAttributeValueFromSSS(sCurrentApplnConf, "currenttable")
        PC.gridcols = GetAttributeValueFromSSS(sCurrentApplnConf, "gridcols")
        PC.paneratio = GetAttributeValueFromSSS(sCurrentApplnConf, "paneratio")
        PC.screen = GetAttributeValueFromSSS(sCurrentApplnConf, "screen")
        PC.tablequeuetimer = GetAttributeValueFromSSS(sCurrentApplnConf, "tablequeuetimer")
        PC.timer_Renamed = GetAttributeValueFromSSS(sCurrentApplnConf, "timer")
        ' BatchSize and Delay need to be treated as optional parameters otherwise they will not exist in earlier
        ' ini files.
        PC.batchSize = GetAttributeValueFromSSS(sCurrentApplnConf, "batchsize")
        PC.Delay = GetAttributeValueFromSSS(sCurrentApplnConf, "delay")
        LoadConfigurationInFormfromINI = True
        Exit Function
    End Function


	
    ''' <summary>
    ''' Relabels as soon as the selection changes, including changes made in code by the loaders and
    ''' by ComboApplication_SelectedIndexChanged.
    ''' </summary>
    Private Sub ComboPlatform_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboPlatform.SelectedIndexChanged
        AdjustPlatform()
    End Sub

    ''' <summary>
    ''' Closing the form while the console is not loaded, for example with the window's close box,
    ''' ends the whole program. After a successful OK the console is loaded, so the Me.Close there
    ''' leaves the program running.
    ''' </summary>
    Private Sub frmEditConfiguration_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If frmConsole.frmConsoleLoaded = False Then
            End
        End If
    End Sub

    Private Sub picHelpImplType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHelpImplType.Click
        MsgBox(GetI18NString("SLBL0530"))
    End Sub
End Class
