Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System

Module modReadConfigFile
	''' <summary>
	''' isS3File compares exactly four trailing characters against this value.
	''' </summary>
	Public Const strConfigFileExtn As String = ".sss"
	
	Public strConfigFileParentFolder As String
	
	Public strDefaultLogPath As String
	
	Public sCurrentApplnConf As String
    ''' <summary>
    ''' This is used when the stored pane ratio is outside 5 to 95 or not numeric.
    ''' </summary>
    Private Const PANERATIO_DEFAULT As Integer = 40
    ''' <summary>
    ''' This is used for any grid column that is missing or outside 1 to 99.
    ''' </summary>
    Private Const GRIDCOL_DEFAULT As Integer = 20
    ''' <summary>
    ''' These are the two selectors UpdatePC accepts; any other value changes nothing.
    ''' </summary>
    Public Const LOGON_SETTINGS As Integer = 1
    Public Const UI_SETTINGS As Integer = 2


    ''' <summary>
    ''' The ANSI entry points are used, so characters outside the system code page are not kept.
    ''' </summary>
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer


    ''' <summary>
    ''' Every field is held as text exactly as stored, and flags use "0" and "1".
    ''' </summary>
    Public Structure S3ConfigurationSettings
        Dim SatelliteAppln As String
        Dim ldbp As String
        Dim dsn As String
        Dim database As String
        Dim DBMachineName As String
        Dim user As String
        Dim password As String
        Dim autologin As String
        Dim savepass As String
        Dim owbuscomponent As String
        Dim logdirectory As String
        Dim webdirectory As String
        Dim currenttable As String
        Dim gridcols As String
        Dim paneratio As String
        Dim screen As String
        Dim tablequeuetimer As String
        Dim timer_Renamed As String
        Dim batchSize As String
        Dim Delay As String
        Dim ImplimentationType As String

    End Structure

    ''' <summary>
    ''' This is the single shared instance that all load, save and read routines use.
    ''' </summary>
    Public PC As S3ConfigurationSettings

    ' Summary:
    '   Loads the configuration for the iBolt Satellite Server Utility into the
    '   current instance of it. If the current file name is empty then we
    '   assume that we are working on new configuration and we load a default
    '   set of configuration settings.
    ' Parameters:
    '   ConfigFilePath: File name with the full path of the configuration file.
    ' Exception Handing
    '   File Not Found Exception
    Public Function LoadConfiguration(ByRef ConfigFilePath As String) As Boolean
        On Error GoTo ErrHandler

        Dim FileLines() As String
        Dim sLine, key, value, temp As String
        Dim nPos As Integer

        LoadConfiguration = False

        ' An empty path always loads defaults, even when a section name is set.
        If Len(ConfigFilePath) = 0 Then
            Call InitializePC()
            LoadConfiguration = True
            Exit Function
        End If

        ' ==========================================================
        ' Use .NET File object to read the entire file in one itself
        ' ==========================================================
        If Len(sCurrentApplnConf) <> 0 Then
            PC.SatelliteAppln = GetAttributeValueFromSSS(sCurrentApplnConf, "satelliteappln")
            PC.ldbp = GetAttributeValueFromSSS(sCurrentApplnConf, "ldbp")
            PC.dsn = GetAttributeValueFromSSS(sCurrentApplnConf, "dsn")
            PC.database = GetAttributeValueFromSSS(sCurrentApplnConf, "database")
            PC.DBMachineName = GetAttributeValueFromSSS(sCurrentApplnConf, "dbmachinename")
            PC.user = GetAttributeValueFromSSS(sCurrentApplnConf, "user")
            PC.password = EncodePWD(GetAttributeValueFromSSS(sCurrentApplnConf, "password"))
            PC.savepass = GetAttributeValueFromSSS(sCurrentApplnConf, "savepass")
            PC.autologin = GetAttributeValueFromSSS(sCurrentApplnConf, "autologin")
            PC.owbuscomponent = GetAttributeValueFromSSS(sCurrentApplnConf, "owbuscomponent")
            PC.ImplimentationType = GetAttributeValueFromSSS(sCurrentApplnConf, "implementationtype")
            PC.logdirectory = GetAttributeValueFromSSS(sCurrentApplnConf, "logdirectory")
            PC.webdirectory = GetAttributeValueFromSSS(sCurrentApplnConf, "webdirectory")
            PC.currenttable = GetAttributeValueFromSSS(sCurrentApplnConf, "currenttable")
            PC.gridcols = GetAttributeValueFromSSS(sCurrentApplnConf, "gridcols")
            PC.paneratio = GetAttributeValueFromSSS(sCurrentApplnConf, "paneratio")
            PC.screen = GetAttributeValueFromSSS(sCurrentApplnConf, "screen")
            PC.tablequeuetimer = GetAttributeValueFromSSS(sCurrentApplnConf, "tablequeuetimer")
            PC.timer_Renamed = GetAttributeValueFromSSS(sCurrentApplnConf, "timer")
            PC.batchSize = GetAttributeValueFromSSS(sCurrentApplnConf, "batchsize")
            PC.Delay = GetAttributeValueFromSSS(sCurrentApplnConf, "delay")
            LoadConfiguration = True
        Else
            FileLines = System.IO.File.ReadAllLines(ConfigFilePath)

            For Each sLine In FileLines
                temp = sLine
                If Len(Trim(temp)) = 0 Then Continue For

                nPos = InStr(1, temp, "=")
                ' The key is everything before the first "=" and the value everything after it, so
                ' values may themselves contain "=". For example, "dsn=a=b" gives key "dsn" and
                ' value "a=b". A non-blank line without "=" raises an error, which ends the load
                ' through ErrHandler with False, keeping the keys already read.
                key = LCase(Left(temp, nPos - 1))
                value = Right(temp, Len(temp) - nPos)
                temp = Trim(value)

                ' Config file route through which we add a new property is through its GUI
                ' interface wherein the VB Form handles validation. Hence we just read
                ' property and assume that it is correct and reasonable value!

                Select Case key
                    Case "satelliteappln"
                        PC.SatelliteAppln = temp

                    Case "ldbp"
                        PC.ldbp = temp
                    Case "dsn"
                        PC.dsn = temp
                    Case "database"
                        PC.database = temp
                    Case "dbmachinename"
                        PC.DBMachineName = temp
                    Case "user"
                        PC.user = temp
                    Case "password"
                        ' The untrimmed value is decoded so that leading or trailing spaces
                        ' produced by EncodePWD are kept. Every other key uses the trimmed value.
                        PC.password = DecodePWD(value)
                    Case "savepass"
                        PC.savepass = temp
                    Case "autologin"
                        PC.autologin = temp
                    Case "owbuscomponent"
                        PC.owbuscomponent = temp
                    Case "implementationtype"
                        PC.ImplimentationType = temp
                        ' "0" maps to BOLBOR, "1" to BSTUDIO, and anything else, including an
                        ' empty value or "-1" from an unselected combo, maps to BOI.
                        ' iImplementationType is only set on this file path, not when reading the
                        ' shared section.
                        If temp = "0" Then
                            iImplementationType = IMPLEMENTATION_TYPE.BOLBOR
                        ElseIf temp = "1" Then
                            iImplementationType = IMPLEMENTATION_TYPE.BSTUDIO
                        Else
                            iImplementationType = IMPLEMENTATION_TYPE.BOI
                        End If

                    Case "logdirectory"
                        PC.logdirectory = temp
                    Case "webdirectory"
                        PC.webdirectory = temp
                    Case "currenttable"
                        PC.currenttable = temp
                    Case "gridcols"
                        PC.gridcols = temp
                    Case "paneratio"
                        PC.paneratio = temp
                    Case "screen"
                        PC.screen = temp
                    Case "tablequeuetimer"
                        PC.tablequeuetimer = temp
                    Case "timer"
                        PC.timer_Renamed = temp
                    Case "batchsize"
                        PC.batchSize = temp
                    Case "delay"
                        ' Delay is only taken once SatelliteAppln has been read, so the
                        ' satelliteappln line must come before the delay line. SaveConfiguration
                        ' writes SatelliteAppln first and Delay last. For "1028" the file value is
                        ' ignored and the registry value is used instead. For any other
                        ' application Delay is left as it was.
                        If PC.SatelliteAppln = "4009" Then
                            PC.Delay = temp
                        ElseIf PC.SatelliteAppln = "1028" Then
                            '---||CASItem
                            temp = GetValueFromRegistry("delay")
                            If Len(Trim(temp)) = 0 Then
                                InitalizeCalendarSyncInfo()
                                ' Option Strict Off turns the number 0 into the string "0".
                                PC.Delay = 0
                            Else
                                PC.Delay = temp
                            End If
                            '---|| End of CAsItem

                        End If


                End Select
            Next
            LoadConfiguration = True
        End If

        Exit Function

' Any failure, such as a missing file or a malformed line, ends here and returns False with no
' message. PC keeps whatever was assigned before the failure.
ErrHandler:
    End Function
	
	' Summary:
	'   Initializes the data structure U.PC to hold information reflecting
	'   creation of a new configuration file.
	Public Sub InitializePC()
		' SatelliteAppln, batchSize and Delay are not reset here and keep whatever PC already
		' held.
		PC.autologin = "0"
		PC.savepass = "0"
		PC.ldbp = "1"
		PC.database = Nothing
		PC.DBMachineName = Nothing
		PC.dsn = Nothing
		PC.logdirectory = Nothing
		PC.owbuscomponent = Nothing
		PC.ImplimentationType = Nothing
		PC.password = Nothing
		PC.user = Nothing
        PC.webdirectory = Nothing
		PC.currenttable = Nothing
		PC.paneratio = Nothing
        PC.screen = Nothing
		PC.tablequeuetimer = Nothing
	
		PC.timer_Renamed = Nothing
        PC.gridcols = Nothing
	End Sub
	
	' Summary:
	'   Updates the PC structure's values from the UI wizard
	Public Sub UpdatePC(ByRef Settings As Integer)
		
		On Error GoTo ErrHandler

        If Settings = LOGON_SETTINGS Then
			
			'Instead of storing the index value store the value of the combo box
            If frmEditConfiguration.ComboApplication.SelectedIndex = 0 Then
                PC.SatelliteAppln = "1028"
            ElseIf frmEditConfiguration.ComboApplication.SelectedIndex = 1 Then
                PC.SatelliteAppln = "4010"
            ElseIf frmEditConfiguration.ComboApplication.SelectedIndex = 2 Then
                PC.SatelliteAppln = "4009"
            Else
                PC.SatelliteAppln = Nothing
            End If

            ' Only the platform text matching the localized SLBL0464 string gives "1". Any other
            ' text, including an empty one, gives "2".
            If Trim(frmEditConfiguration.ComboPlatform.Text) = GetI18NString("SLBL0464") Then
				PC.ldbp = "1"
			Else
				PC.ldbp = "2"
			End If
			PC.dsn = Trim(frmEditConfiguration.txtdsn.Text)
			PC.database = Trim(frmEditConfiguration.txtdatabase.Text)
			PC.DBMachineName = Trim(frmEditConfiguration.txtmachine.Text)
			PC.user = Trim(frmEditConfiguration.txtusername.Text)
            If frmEditConfiguration.ChkSavePass.CheckState = System.Windows.Forms.CheckState.Checked Then
                PC.savepass = "1"
                ' The password is kept only when saving is checked, and it is stored untrimmed.
                PC.password = frmEditConfiguration.txtpassword.Text
            Else
				PC.savepass = "0"
				PC.password = Nothing
			End If
			
            If frmEditConfiguration.ChkAutoLogin.CheckState = System.Windows.Forms.CheckState.Checked Then
                PC.autologin = "1"
            Else
                PC.autologin = "0"
            End If
			
			PC.owbuscomponent = Trim(frmEditConfiguration.txtconnection.Text)
            ' SelectedIndex is stored as text, so no selection is saved as "-1".
            PC.ImplimentationType = Trim(CStr(frmEditConfiguration.cmbImplimentationType.SelectedIndex))
			PC.logdirectory = Trim(frmEditConfiguration.txtLog.Text)
            PC.webdirectory = Trim(frmEditConfiguration.txtwebdirectory.Text)
		Else
            If Settings = UI_SETTINGS Then


                ' Str puts a leading space before a non-negative number, so record 5 is stored as
                ' " 5".
                PC.currenttable = Str(g_lCurrRecord)

                Dim SittingsToSave As String

                'UPGRADE_WARNING: Couldn't resolve default property of object PC.screen. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object SittingsToSave. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If frmConsole.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
                    SittingsToSave = ""
                    PC.screen = SittingsToSave
                End If

                If frmConsole.mSync.Checked = True Then
                    SittingsToSave = "1"
                Else
                    SittingsToSave = "0"
                End If
                PC.timer_Renamed = SittingsToSave

                If frmConsole.mSerial.Checked = True Then
                    SittingsToSave = "1"
                Else
                    SittingsToSave = "0"
                End If
                PC.tablequeuetimer = SittingsToSave

                With frmConsole.GridInfo
                    PC.gridcols = String.Join(",", .Columns.Cast(Of DataGridViewColumn).Select(Function(c) CStr(c.Width * 100 \ .Width)))
                End With

                If frmConsole.mLogin.Checked = True Then
                    PC.autologin = "1"
                Else
                    PC.autologin = "0"
                End If
            End If
        End If

        Exit Sub

' Values assigned to PC before the error remain in place.
ErrHandler:
		If Err.Description <> "" Then
			MsgBox(Err.Description)
		End If
	End Sub
	
    Public Sub GetLogOnSettings(ByRef o_SattaliteAppln As String, ByRef o_ldbp As Integer, ByRef o_dsn As String, ByRef o_user As String, ByRef o_pwd As String, ByRef o_save As Integer, ByRef o_auto As Integer, ByRef o_db As String, ByRef o_machine As String, ByRef o_bow As String, ByRef o_itype As String, ByRef o_log As String, ByRef o_webDir As String)
		o_SattaliteAppln = PC.SatelliteAppln
		'UPGRADE_WARNING: Couldn't resolve default property of object PC.ldbp. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		o_ldbp = CInt(Val(PC.ldbp))
		o_dsn = PC.dsn
		o_user = PC.user
		'UPGRADE_WARNING: Couldn't resolve default property of object o_pwd. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		o_pwd = PC.password
		'UPGRADE_WARNING: Couldn't resolve default property of object o_save. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		o_save = CInt(Val(PC.savepass))
		'UPGRADE_WARNING: Couldn't resolve default property of object o_auto. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		o_auto = CInt(Val(PC.autologin))
		o_db = PC.database
		o_machine = PC.DBMachineName
		o_bow = PC.owbuscomponent
		o_itype = PC.ImplimentationType
		o_log = PC.logdirectory
        o_webDir = PC.webdirectory
	End Sub
	
	Public Function ReadSetting_PaneRatio() As Integer
		Dim dPaneRatio As Integer
		dPaneRatio = CInt(Val(PC.paneratio))
		' An empty or non-numeric value gives Val 0 and falls back to the default. For example,
		' "120" becomes 40 and "30" stays 30.
		If dPaneRatio < 5 Or dPaneRatio > 95 Then dPaneRatio = PANERATIO_DEFAULT 'Reset if the value is useless
		ReadSetting_PaneRatio = dPaneRatio
	End Function
	
	Public Sub ReadSetting_ScreenCoords(ByRef o_Scoords() As Integer)
		Dim Temp() As String
        Dim sTemp As String
		
        ' The output array is used from index 1 to 4, so the caller must size it to an upper bound
        ' of at least 4. Index 0 is untouched.
        For i As Integer = 1 To 4
			o_Scoords(i) = 0
        Next i
		
		'Check if the Setting Section Exists
		sTemp = PC.screen
		
		' Option Strict Off lets the length act as the condition, where any non-zero length counts
		' as true.
		If Len(Trim(sTemp)) Then
			Temp = Split(sTemp, ",")
            If UBound(Temp) >= 0 Then
                ' Entries that are zero or negative leave the coordinate at 0, and entries after
                ' the fourth are ignored. For example, "10,20,0,-5" gives 10, 20, 0, 0.
                If CShort(Temp(0)) > 0 Then
                    o_Scoords(1) = CShort(Temp(0))
                End If
            End If

            If UBound(Temp) >= 1 Then
                If CShort(Temp(1)) > 0 Then
                    o_Scoords(2) = CShort(Temp(1))
                End If
            End If

            If UBound(Temp) >= 2 Then
                If CShort(Temp(2)) > 0 Then
                    o_Scoords(3) = CShort(Temp(2))
                End If
            End If

            If UBound(Temp) >= 3 Then
                If CShort(Temp(3)) > 0 Then
                    o_Scoords(4) = CShort(Temp(3))
                End If
            End If
		End If
	End Sub
	
	Public Sub ReadSetting_GridCols(ByRef o_GridCols() As Integer)
		Dim Temp() As String
		Dim sTemp As String
		Dim i As Integer
		' The output array is used from index 1 to 6, so the caller must size it to an upper bound
		' of at least 6.
		For i = 1 To 6
			o_GridCols(i) = GRIDCOL_DEFAULT
		Next i
		
		'Check if the Setting Section Exists
		sTemp = PC.gridcols
		
		If Len(Trim(sTemp)) Then
			Temp = Split(sTemp, ",")
            If UBound(Temp) >= 0 Then
                ' Only widths from 1 to 99 replace the default. For example, "30,0,150" gives 30,
                ' 20, 20, 20, 20, 20.
                If (CShort(Temp(0)) > 0) And (CShort(Temp(0)) < 100) Then
                    o_GridCols(1) = CShort(Temp(0))
                End If
            End If

            If UBound(Temp) >= 1 Then
                If (CShort(Temp(1)) > 0) And (CShort(Temp(1)) < 100) Then
                    o_GridCols(2) = CShort(Temp(1))
                End If
            End If

            If UBound(Temp) >= 2 Then
                If (CShort(Temp(2)) > 0) And (CShort(Temp(2)) < 100) Then
                    o_GridCols(3) = CShort(Temp(2))
                End If
            End If


            If UBound(Temp) >= 3 Then
                If (CShort(Temp(3)) > 0) And (CShort(Temp(3)) < 100) Then
                    o_GridCols(4) = CShort(Temp(3))
                End If
            End If

            If UBound(Temp) >= 4 Then
                If (CShort(Temp(4)) > 0) And (CShort(Temp(4)) < 100) Then
                    o_GridCols(5) = CShort(Temp(4))
                End If
            End If

            If UBound(Temp) >= 5 Then
                If (CShort(Temp(5)) > 0) And (CShort(Temp(5)) < 100) Then
                    o_GridCols(6) = CShort(Temp(5))
                End If
            End If

		End If
	End Sub
	
	Public Function ReadSetting_TimerStatus() As Boolean
		Dim nTemp As Integer
		' Only the exact number 1 counts as on. Empty or non-numeric text gives 0, which is off.
		nTemp = CInt(Val(PC.timer_Renamed))
		
		ReadSetting_TimerStatus = False
		If nTemp = 1 Then
			ReadSetting_TimerStatus = True
		End If
	End Function
	
	Public Function ReadSetting_TableQueueTimerStatus() As Boolean
		Dim nTemp As Integer
		
		ReadSetting_TableQueueTimerStatus = False
		' With the Sybase CT-Library backend the stored flag is not consulted.
		If g_Backend = BACKEND_TYPE.eSYB_CTLIB_DB Then
			ReadSetting_TableQueueTimerStatus = True 'Always apply Table Queue Timer for Sybase
		Else
			nTemp = CInt(Val(PC.tablequeuetimer))
			If nTemp = 1 Then
				ReadSetting_TableQueueTimerStatus = True
			End If
		End If
	End Function
	
	Public Function ReadSetting_SavePass() As Boolean
		Dim nTemp As Integer
		nTemp = CInt(Val(PC.savepass))
		
		ReadSetting_SavePass = False
		If nTemp = 1 Then
			ReadSetting_SavePass = True
		End If
	End Function
	
	Public Function ReadSetting_AutoLogin() As Boolean
		
		Dim nTemp As Integer
		
		ReadSetting_AutoLogin = False
		nTemp = CInt(Val(PC.autologin))
		If nTemp = 1 Then
			ReadSetting_AutoLogin = True
		End If
	End Function
	
	' Summary:
	'   Saves the currently loaded iBolt Satellite Server Utility Configuration to the file
	'Summary : Saves the configuration file passed to it
    Public Function SaveConfiguration(ByRef ConfigFilePath As String) As Boolean

		On Error GoTo ErrHandler
		
		Dim ConfigText As System.IO.StreamWriter
		Dim bGotValidConfigFileName As Boolean
		Dim nGetNameResult As Integer
		Dim sTemp As String
		
		SaveConfiguration = False
		
		If Len(sCurrentApplnConf) <> 0 Then
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "satelliteappln", PC.SatelliteAppln)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "ldbp", PC.ldbp)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "dsn", PC.dsn)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "database", PC.database)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "dbmachinename", PC.DBMachineName)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "user", PC.user)
			sTemp = EncodePWD(PC.password)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "password", sTemp)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "savepass", PC.savepass)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "autologin", PC.autologin)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "owbuscomponent", PC.owbuscomponent)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "implementationtype", PC.ImplimentationType)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "logdirectory", PC.logdirectory)
            Call SaveAttributeValueToSSS(sCurrentApplnConf, "webdirectory", PC.webdirectory)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "currenttable", PC.currenttable)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "gridcols", PC.gridcols)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "paneratio", PC.paneratio)
            Call SaveAttributeValueToSSS(sCurrentApplnConf, "screen", PC.screen)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "tablequeuetimer", PC.tablequeuetimer)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "timer", PC.timer_Renamed)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "batchsize", PC.batchSize)
			Call SaveAttributeValueToSSS(sCurrentApplnConf, "delay", PC.Delay)
			SaveConfiguration = True
		Else
			' In case the "file-name" is empty then look to you if there are no
			' extensions then add one. And check in the configuration file parent
			' folder if there is file before creating.
            ' ======================================================================
			'   Add the file name extension to what the user has entered.
            ' ======================================================================
			
            If Len(ConfigFilePath) = 0 Then
                ' -----------------------------------------------------------------------------------------------------
                '   Since the file system is kind of borring in the InputBox - in Edit mode - we need to see if the
                '   user presses the ESC key or not is we ask the file name through an input box.
                '  ------------------------------------------------------------------------------------------------------
                bGotValidConfigFileName = False
                ' A return of 1, where the user declined to overwrite an existing file, prompts
                ' again. Only 0 (name accepted) or -1 (cancelled or empty) ends the loop.
                While bGotValidConfigFileName = False
                    ' Get Config File Name and check if it is empty
                    nGetNameResult = GetConfigFileNameWithPath(ConfigFilePath)

                    ' 0: Got a name with path, -1: User either presed Esc or Cancel so we do not have a name
                    If nGetNameResult = 0 Or nGetNameResult = -1 Then
                        bGotValidConfigFileName = True
                    End If
                End While

                ' Get Config File Name and check if it is empty
                If Len(ConfigFilePath) = 0 Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object SaveConfiguration. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    SaveConfiguration = False
                    Exit Function
                End If

                ' StreamWriter opened on a path replaces any existing content, so an existing file
                ' chosen for overwrite is truncated.
                System.IO.File.Create(ConfigFilePath).Close()
                ConfigText = New System.IO.StreamWriter(ConfigFilePath)
            Else
                ConfigText = New System.IO.StreamWriter(ConfigFilePath)
            End If

            ' Keys are written in mixed case ("SatelliteAppln", "batchSize", "Delay"), and
            ' LoadConfiguration lowercases them before matching. The order still matters, because
            ' satelliteappln must precede delay.
            sTemp = "SatelliteAppln"
            Call WritePropertyToFile(ConfigText, sTemp, PC.SatelliteAppln)
            sTemp = "ldbp"
            Call WritePropertyToFile(ConfigText, sTemp, PC.ldbp)
            sTemp = "dsn"
            Call WritePropertyToFile(ConfigText, sTemp, PC.dsn)
            sTemp = "database"
            Call WritePropertyToFile(ConfigText, sTemp, PC.database)
            sTemp = "dbmachinename"
            Call WritePropertyToFile(ConfigText, sTemp, PC.DBMachineName)
            sTemp = "user"
            Call WritePropertyToFile(ConfigText, sTemp, PC.user)
            sTemp = "password"
            ' The password is encoded before it is written. LoadConfiguration decodes it on the
            ' file path.
            Call WritePropertyToFile(ConfigText, sTemp, EncodePWD(PC.password))
            sTemp = "savepass"
            Call WritePropertyToFile(ConfigText, sTemp, PC.savepass)
            sTemp = "autologin"
            Call WritePropertyToFile(ConfigText, sTemp, PC.autologin)
            sTemp = "owbuscomponent"
            Call WritePropertyToFile(ConfigText, sTemp, PC.owbuscomponent)
            sTemp = "implementationtype"
            Call WritePropertyToFile(ConfigText, sTemp, PC.ImplimentationType)
            sTemp = "logdirectory"
            Call WritePropertyToFile(ConfigText, sTemp, PC.logdirectory)
            sTemp = "webdirectory"
            Call WritePropertyToFile(ConfigText, sTemp, PC.webdirectory)
            sTemp = "tablequeuetimer"
            Call WritePropertyToFile(ConfigText, sTemp, PC.tablequeuetimer)
            sTemp = "timer"
            Call WritePropertyToFile(ConfigText, sTemp, PC.timer_Renamed)
            sTemp = "gridcols"
            Call WritePropertyToFile(ConfigText, sTemp, PC.gridcols)
            sTemp = "paneratio"
            Call WritePropertyToFile(ConfigText, sTemp, PC.paneratio)
            sTemp = "currenttable"
            Call WritePropertyToFile(ConfigText, sTemp, PC.currenttable)
            sTemp = "screen"
            Call WritePropertyToFile(ConfigText, sTemp, PC.screen)
            sTemp = "batchSize"
            Call WritePropertyToFile(ConfigText, sTemp, PC.batchSize)
            sTemp = "Delay"
            Call WritePropertyToFile(ConfigText, sTemp, PC.Delay)
            ConfigText.Close()
            SaveConfiguration = True
        End If
        Exit Function

' Any failure, including one during file creation or writing, shows the localized message and
' returns False.
ErrHandler:
		MsgBox (GetI18NString("SLBL0356"))
	End Function
	
	' Summary:
	'   Gets a valid configuration file name from the user and we add the
	'   extension to the file name so that we can work with this and nothing
	'   else
	' Return Value:
	'   0 if the file name does not exist and it is ok to save a new file
	'   1 if the file exists and the user does not want to over write it
	'   -1 if the user pressed the ESC key
    ' ESC Function added in InputBox.
    Public Function GetConfigFileNameWithPath(ByRef CFName As String) As Integer
        On Error GoTo ErrHandler

        GetConfigFileNameWithPath = -1  'Decline
        Dim strCFileName As String = InputBox(GetI18NString("SLBL0154"), GetI18NString("SLBL0367"), "default.sss")

        ' InputBox returns an empty string both for Cancel or Esc and for an empty entry, so both
        ' show the message and return -1.
        If Len(strCFileName) = 0 Then
            MsgBox(GetI18NString("SLBL0154"), MsgBoxStyle.Critical)
        End If
        If Len(strCFileName) = 0 Then
            CFName = Nothing
            Exit Function
        End If

        strCFileName = BuildS3FileName(strCFileName)

        ' The name is always placed in strConfigFileParentFolder after the extension is ensured.
        ' For example, "cfg" becomes folder\cfg.sss.
        Dim strTemp As String = strConfigFileParentFolder & "\" & strCFileName

        If System.IO.File.Exists(strTemp) Then
            ' Answering No returns 1, which makes SaveConfiguration ask again.
            If MsgBox(GetI18NString("SLBL0227"), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                CFName = Nothing
                GetConfigFileNameWithPath = 1
                Exit Function
            End If
        End If

        CFName = strTemp
        GetConfigFileNameWithPath = 0
        Exit Function
ErrHandler:
        CFName = Nothing
        GetConfigFileNameWithPath = -1
    End Function
	
	' Summary:
	'   Builds the file name so as to add the iBolt Configuration extension.
    ' IPK not valid. So made compatible with S3 config's
	Public Function BuildS3FileName(ByRef strFileName As String) As String
		
		If isS3File(strFileName) = False Then
			strFileName = strFileName & strConfigFileExtn
		End If
		
		BuildS3FileName = strFileName
	End Function
	
	' Summary:
	'Tests to see if the file has a valid SS3 SS Server Utility extension or not.
    ' IPK not valid. So made compatible with S3 config's

	Public Function isS3File(ByRef strFileName As String) As Boolean
		Dim strExt As String
		isS3File = False
		
		If Len(Trim(strFileName)) <> 0 Then
			' The last four characters are compared, so strConfigFileExtn must stay four
			' characters long. Option Compare Text makes "A.SSS" match as well.
			strExt = Right(Trim(strFileName), 4)
			If strExt = strConfigFileExtn Or strExt = ".mns" Then isS3File = True
		End If
	End Function
	
	' Sumary:
	'   Uses the configuration file parent folder to form the entire file
	'   path of the configuration fie name. We do this if part or none
	'   of the path is missing with the file name variable!
	'   We do not add the path if it has a drive and alias even if all the
	'   path is not delivered to us!
	Public Sub AppendPathToFileName(ByRef strFileName As String)
		Dim nPos As Integer
		
		' ":\" anywhere in the name, or a rooted path, counts as a full path, which is then left as
		' is without an added extension.
		nPos = InStr(1, strFileName, ":\")
		If nPos > 0 Or IO.Path.IsPathRooted(strFileName) Then
			'There is a drive provided so do not add the path to the file name
		Else
			strFileName = BuildS3FileName(strFileName)
			strFileName = strConfigFileParentFolder & "\" & strFileName
		End If
		
	End Sub
	
	' Summary:
	'   Writes a property to a string variable that is getting ready to be
	'   transfered to the configuration file.
    Public Function WritePropertyToFile(ByRef ConfigText As System.IO.StreamWriter, ByRef strProperty As String, ByRef strValue As String) As Boolean
        WritePropertyToFile = True
        Dim sTemp As String

        On Error GoTo WritePropertyError
        ' A Nothing value writes "key=", which loads back as an empty value.
        sTemp = strProperty & "=" & strValue
        ConfigText.WriteLine(sTemp)

        Exit Function
WritePropertyError:
        WritePropertyToFile = False
    End Function
    Public Function GetAttributeValueFromSSS(ByRef sApp As String, ByRef sKeyName As String) As String
        Dim Temp As String
        Dim def As String
        Temp = Space(255)
        def = ""
        GetPrivateProfileString(sApp, sKeyName, def, Temp, 255, LoginFileName)
        ' The API copies the value into the preallocated buffer and ends it with Chr(0);
        ' everything from that character on is padding and is cut off here. The nSize of 255
        ' limits a stored value to 254 characters.
        Temp = Mid(Temp, 1, InStr(Temp, Chr(0)) - 1)
        GetAttributeValueFromSSS = Temp
    End Function
    Public Function SaveAttributeValueToSSS(ByRef sApp As String, ByRef sKeyName As String, ByRef sValue As String) As Integer
        ' A Nothing value is passed as a null pointer, which makes the API delete the key rather
        ' than write an empty one. The return is nonzero on success and zero on failure.
        SaveAttributeValueToSSS = WritePrivateProfileString(sApp, sKeyName, sValue, LoginFileName)
    End Function
End Module
