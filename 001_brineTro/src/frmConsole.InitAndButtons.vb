' Partial class frmConsole holding the sync console's action buttons, schedule events and startup
' routine. The copy buttons first call HandleSaveDataQuestion, then pass the selected table index
' g_lCurrRecord and a mode number to TriggerDataCopyJob. The save button checks the LN-only
' fields, then writes the current record to TableList and the database. The handlers rely on
' g_Backend, TableList and the tree, which frmConsole_Initalize fills. Every handler shares one
' error path: it logs the method name, shows FatalError, sets BypassQueryUnload and closes the
' form.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmConsole
	
	
	

	
	''' <summary>
	''' Starts a full copy (mode 1) of the selected table. On the SX backend no client bus component
	''' is required.
	''' </summary>
	Private Sub cmdFullTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFullTable.Click
		On Error GoTo ErrHandler
		
		' Runs before any check, so the unsaved-data question is asked even when the copy is then
		' refused for an empty bus component.
		HandleSaveDataQuestion()
		
		If g_Backend = BACKEND_SX Then
			TriggerDataCopyJob(g_lCurrRecord, 1, -1, "")
		Else
			If txt_ClientBC.Text.Trim.Length = 0 Then
				MsgBox("Please specify client bus component!", MsgBoxStyle.Critical, "Client Bus component")
				Exit Sub
			End If
			' ImplimentationType is compared with the string "0" here but with the number 2 during
			' startup; Option Strict Off allows both. Only record 215 with type "0" takes the
			' calendar command-line path instead of TriggerDataCopyJob.
			If PC.ImplimentationType = "0" And g_lCurrRecord = 215 Then
				BuildCommandLineForCalendar()
				WriteToMessageBox(TimeOfDay, "Sync initiated for Calendars", MESSAGE_TYPE.ATTENTION_BLUE)
			Else
				TriggerDataCopyJob(g_lCurrRecord, 1, -1, "")
			End If
		End If
		
		Exit Sub
		
' Logs at level 5, shows FatalError and sets BypassQueryUnload to True before closing the form.
ErrHandler: 
		Dim sFuncName As String = System.Reflection.MethodInfo.GetCurrentMethod.Name
		Dim sMsg As String = "Error at " & sFuncName & " " & Err.Description
		WriteErrorToLogfile(sMsg, 5, False)
		MsgBox(FatalError, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly)
		BypassQueryUnload = True
		Me.Close()
	End Sub
	
	''' <summary>
	''' Copies changed rows only (mode 2). Outside SX, a table whose pcFlag is True is sent with
	''' mode 0 instead; the same flag sets this button's caption to "Un-Publish changes from ERP" at
	''' startup.
	''' </summary>
	Private Sub cmdOnlyChanged_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOnlyChanged.Click
		On Error GoTo ErrHandler
		
		HandleSaveDataQuestion()
		
		If g_Backend = BACKEND_SX Then
			TriggerDataCopyJob(g_lCurrRecord, 2, -1, "")
		Else
			If txt_ClientBC.Text.Trim.Length = 0 Then
				MsgBox("Please specify client bus component!", MsgBoxStyle.Critical, "Client Bus component")
				Exit Sub
			End If
			
			If TableList(g_lCurrRecord).pcFlag = True Then
				TriggerDataCopyJob(g_lCurrRecord, 0, -1, "")
			Else
				TriggerDataCopyJob(g_lCurrRecord, 2, -1, "")
			End If
		End If
		
		Exit Sub
		
ErrHandler: 
		Dim sFuncName As String = System.Reflection.MethodInfo.GetCurrentMethod.Name
		Dim sMsg As String = "Error at " & sFuncName & " " & Err.Description
		WriteErrorToLogfile(sMsg, 5, False)
		MsgBox(FatalError, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly)
		BypassQueryUnload = True
		Me.Close()
	End Sub
	
	''' <summary>
	''' Only the LN backend validates fields; other backends go straight to the TableList and
	''' database writes.
	''' </summary>
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		On Error GoTo ErrHandler
		
		Dim bSuccess As Boolean
		Dim sError As String = ""
		
		If g_Backend = BACKEND_LN Then
			' Record 0 is the first entry in TableList. Saving there only offers to push the bus
			' component to the child tables of the selected node, clears ApplyToAll_LN and returns
			' without saving anything.
			If g_lCurrRecord = 0 Then
				If MsgBox("Assign the bus component to all the tables?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
					AssignClientBCToChilds(TreeTables.SelectedNode.Name)
				End If
				ApplyToAll_LN = False
				Exit Sub
			Else
				' HandleBatchSizeValidation checks the batch size against the table's ERPTableID
				' and returns the failure text through sError.
				bSuccess = HandleBatchSizeValidation(txtBatchSize.Text, TableList(g_lCurrRecord).ERPTableID, sError)
				If bSuccess = False Then
					MsgBox(sError, MsgBoxStyle.Critical, "Batch Size")
					Exit Sub
				End If
			End If
			' CInt is reached only when IsNumeric passes. "-5" is rejected, "30" is accepted, and
			' "1.5" passes and is stored after rounding. A number beyond Integer range makes CInt
			' raise, which goes to ErrHandler.
			If txtDestinationTimeout.Text.Trim.Length = 0 Or IsNumeric(txtDestinationTimeout.Text) = False Then
				MsgBox("The destination timeout value is invalid", MsgBoxStyle.Critical)
				Exit Sub
			Else
				If CInt(txtDestinationTimeout.Text) < 0 Then
					MsgBox("The destination timeout value is invalid", MsgBoxStyle.Critical)
					Exit Sub
				End If
			End If
			If txtSyncTimeout.Text.Trim.Length = 0 Or IsNumeric(txtSyncTimeout.Text) = False Then
				MsgBox("The Sync timeout value is invalid", MsgBoxStyle.Critical)
				Exit Sub
			Else
				If CInt(txtSyncTimeout.Text) < 0 Then
					MsgBox("The Sync timeout value is invalid", MsgBoxStyle.Critical)
					Exit Sub
				End If
			End If
			If txt_ClientBC.Text.Trim.Length = 0 Then
				MsgBox("Please specify client bus component!", MsgBoxStyle.Critical, "Client Bus component")
				Exit Sub
			Else
				' Application 1028, shown as Service Scheduler, also saves the LN calendar filter
				' once the bus component is present.
				If PC.SatelliteAppln = "1028" Then
					SaveCalFilterforLN()
				End If
			End If
		End If
		
		' The in-memory TableList is updated before the database. FillHoldValues runs only after
		' both writes.
		UpdateCurrRecordInTableList()
		UpdateCurrRecordInDB()
		' This check runs for every backend and saves calendar parameters only for record 18 under
		' application 1028.
		If PC.SatelliteAppln = "1028" And g_lCurrRecord = 18 Then
			SaveCalParameter()
		End If
		
		FillHoldValues()
		
		Exit Sub
		
ErrHandler: 
		Dim sFuncName As String = System.Reflection.MethodInfo.GetCurrentMethod.Name
		Dim sMsg As String = "Error at " & sFuncName & " " & Err.Description
		WriteErrorToLogfile(sMsg, 5, False)
		MsgBox(FatalError, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly)
		BypassQueryUnload = True
		Me.Close()
	End Sub
	
	Private Sub ComboSchedule_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboSchedule.SelectedIndexChanged
		On Error GoTo ErrHandler
		
		' An empty schedule text happens when nothing is selected, so nothing is filled.
		If Len(ComboSchedule.Text) = 0 Then Exit Sub
		
		FillInfoStringsForSchedule(ComboSchedule.Text)
		
		Exit Sub
		
ErrHandler: 
		Dim sFuncName As String = System.Reflection.MethodInfo.GetCurrentMethod.Name
		Dim sMsg As String = "Error at " & sFuncName & " " & Err.Description
		WriteErrorToLogfile(sMsg, 5, False)
		MsgBox(FatalError, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly)
		BypassQueryUnload = True
		Me.Close()
	End Sub
	
	''' <summary>
	''' Each of the three DefineSchedules events reloads the console through the Refresh menu
	''' handler, with mRefresh as the sender.
	''' </summary>
	Private Sub DefineSchedules_NewScheduleAdded(ByRef NewSchedule As String) Handles DefineSchedules.NewScheduleAdded
		mRefresh_Click(mRefresh, New System.EventArgs())
	End Sub
	
	Private Sub DefineSchedules_ScheduleClosed() Handles DefineSchedules.ScheduleClosed
		mRefresh_Click(mRefresh, New System.EventArgs())
	End Sub
	
	Private Sub DefineSchedules_ScheduleUpdated(ByRef USchedule As String) Handles DefineSchedules.ScheduleUpdated
		mRefresh_Click(mRefresh, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' Sets up the console. frmConsoleLoaded stays False until the last step, so an early exit or
	''' an error leaves it False.
	''' </summary>
	Public Sub frmConsole_Initalize()
		On Error GoTo ErrHandler
		
		Dim bOpen As Boolean
		Dim iInstances As Integer
		Dim sApplication As String = ""
		
		oConsole = Me
		
		g_Backend = GetERPBackendVersion()
		' The LN backend with implementation type 2 is refused before any instance or connection
		' is created.
		If g_Backend = BACKEND_LN And PC.ImplimentationType = 2 Then
			MsgBox("BOI implimentation for 'ERP LN' is only supported for eService." & vbCrLf & "Please change the implimentation type to either Business Studio or BOL/BOR", MsgBoxStyle.Critical, Nothing)
			frmConsoleLoaded = False
			Exit Sub
		End If
		' The %1 in the fatal-error text becomes a line break. Every click handler's error path
		' shows this text.
		FatalError = Replace(GetI18NString("SLBL0359"), "%1", vbCrLf)
		INFO_BA = GetI18NString("SLBL0037")
		INFO_FT = GetI18NString("SLBL0332")
		INFO_CD = GetI18NString("SLBL0331")
		INFO_RE = GetI18NString("SLBL0276")
		INFO_EA = GetI18NString("SLBL0151")
		With Me
			.Text = GetI18NString("SLBL0501")
			.mApplication.Text = GetI18NString("SLBL0380")
			.mExit.Text = GetI18NString("SLBL0381")
			.mView.Text = GetI18NString("SLBL0382")
			.mSchedules.Text = GetI18NString("SLBL0383")
			.mRefresh.Text = GetI18NString("SLBL0384")
			.mAlerts.Text = GetI18NString("SLBL0385")
			.mSettings.Text = GetI18NString("SLBL0386")
			.mSync.Text = GetI18NString("SLBL0387")
			.mLogin.Text = GetI18NString("SLBL0388")
			.mSerial.Text = GetI18NString("SLBL0286")
			.mTools.Text = GetI18NString("SLBL0390")
			.mReset.Text = GetI18NString("SLBL0397")
			.mAudit.Text = GetI18NString("SLBL0396")
			.mSynchronize.Text = GetI18NString("SLBL0395")
			.mFulldata.Text = GetI18NString("SLBL0394")
			.mChangeData.Text = GetI18NString("SLBL0393")
			.mHelp.Text = GetI18NString("SLBL0392")
			.mBaaNSS.Text = GetI18NString("SLBL0391")
		End With
		SetI18NLabel_frmConsole()
		frmConsoleLoaded = False
		MessHandler = New clsMessHandler
        oSrvSynInstanceHandler = CreateObject("iBSSyInstHandler.InstanceHandle")
		
		iInstances = oSrvSynInstanceHandler.TotalInstance
		' If any instance is registered and one already serves the same application, database,
		' machine and company, the message is shown and End stops the whole process.
		If iInstances <> 0 Then
			iInstances = oSrvSynInstanceHandler.GetInstanceBySP(PC.SatelliteAppln, PC.database, PC.DBMachineName, BSS_ERPCompany)
			If iInstances > 0 Then
				MsgBox(GetI18NString("SLBL0514"), MsgBoxStyle.Information)
				frmEditConfiguration.Close()
				End
			End If
		End If
		
		' The number returned here is made active later and is added to the window title.
		SrvSynInstanceNumber = oSrvSynInstanceHandler.AddInstance(MessHandler)
		Call InitalizeRTFControl()
		
		
		If g_Backend = BACKEND_LN Then
			CreateDataCopyInstance()
			mAlerts.Visible = False
            mSerial.Checked = True
            MnuDataXML.Visible = True
            ShowAlertsToolStripMenuItem.Enabled = False
			If Len(sCurrentApplnConf) Then
				txt_pubBC.Enabled = True
			End If
			
			If TableList(g_lCurrRecord).pcFlag Then
				Me.cmdOnlyChanged.Text = "Un-Publish changes from ERP"
			Else
				Me.cmdOnlyChanged.Text = "Publish changes from ERP"
			End If
		End If
		'Create the 'Define Schedules' form.
		DefineSchedules = New frmSchedule
		
		' Initialize the form's critical parameters.
		InitializeFormCoords()
		InitializePanels()
		InitializeMenu()
		InitializeStatusBar()
		
		' Initialize the controls holding window.
		InitializePicHolderContents()
		
		
		' Any other SatelliteAppln leaves sApplication empty. The later Select then builds no
		' TableList, and bOpen keeps its True value from the connection step.
		Select Case PC.SatelliteAppln
			
			Case "4009"
				sApplication = "Mobile Service"
			Case "4010"
				sApplication = "eService"
			Case "1028"
				sApplication = "Service Scheduler"
		End Select
		
		
		Dim sDB As String = PC.database
		' Long database names are cut to 39 characters. A 50-character name keeps its first 34
		' characters plus " ....", which is 5 characters.
		If sDB.Length > 39 Then
			sDB = sDB.Substring(0, 34) & " ...."
		End If
		Dim sString As String = sApplication & " : " & sDB & " : " & BSS_ERPCompany
		NotifyAlert.Text = sString
		Me.Text = Me.Text & " (" & sString & "): " & Trim(Str(SrvSynInstanceNumber))
		
		' Open the database connection.
		bOpen = open_connection
		' If the connection fails, the form closes before any table data is read.
		If bOpen = False Then
			Me.Close()
			Exit Sub
		End If
		
		' fetch the standard TSTABLES table.
		odtTsTables = GetTableData("tstables")
		
		' Initialize the TableList collection.
		Select Case PC.SatelliteAppln
			Case "4009"
				mSynchronize.Visible = True
				mAudit.Visible = False
				mAlerts.Visible = False
				bOpen = Initialize_TableList("4009")
			Case "4010"
				mAudit.Visible = False
				mAlerts.Visible = False
				bOpen = Initialize_TableList("4010")
			Case "1028"
				mSynchronize.Visible = False
				mAlerts.Visible = False
				bOpen = Initialize_TableList("1028")
		End Select
		
		Call InitializeTABLE_STATUS()
		
		' Err.Raise sends a failed TableList build to ErrHandler, which logs it and closes the
		' form after the message.
		If Not bOpen Then
			MsgBox(GetI18NString("SLBL0125"), MsgBoxStyle.Critical)
			VB.Information.Err.Raise(100, , GetI18NString("SLBL0125"))
		End If
		
		' Define the tree of tables to be synchronized.
		Call BuildBssTree()
		
		InitializeInUseFlags()
		
		oSrvSynInstanceHandler.SetActiveInstanceNumber(SrvSynInstanceNumber)
		' All instance properties are trimmed and lower-cased before registration.
		oSrvSynInstanceHandler.SetInstanceProperty((clsMessHandler.SERVERINSTANCE_PROPERTY.PRODUCT_ID), LCase(Trim(PC.SatelliteAppln)))
		oSrvSynInstanceHandler.SetInstanceProperty((clsMessHandler.SERVERINSTANCE_PROPERTY.DB_NAME), LCase(Trim(BSS_Database)))
		oSrvSynInstanceHandler.SetInstanceProperty((clsMessHandler.SERVERINSTANCE_PROPERTY.DB_MACHINE_NAME), LCase(Trim(BSS_DBMachineName)))
		oSrvSynInstanceHandler.SetInstanceProperty((clsMessHandler.SERVERINSTANCE_PROPERTY.COMPANY_NUMBER), LCase(Trim(CStr(BSS_ERPCompany))))
		oSrvSynInstanceHandler.SetInstanceProperty((clsMessHandler.SERVERINSTANCE_PROPERTY.DB_PLATFORM), LCase(Trim(CStr(LocalDatabasePlatform))))
		
		'  Set the first record to be saved to the first record in TableList.
		g_lCurrRecord = 0
		
		'  Initialize the flags that control validations.
		holdCheckAutoSync = False
		holdComboScheduleText = Nothing
		DataIsChanged = False
		LastNodeWasTableNode = False
		
		' Shows the root node's information, then hides the grid so the details frame is what
		' appears first.
		Call ShowGridInfo(TreeTables.Nodes(0))
		
		'  Make the details pane visible and it's the first choice
		GridInfo.Visible = False
		FrameDetails.Visible = True
		
		' Stores the application path for future reference
		BSS_ApplnPath = My.Application.Info.DirectoryPath
		
		'logs menu should be hidden for the galdera synchronizer manager.
		mnuLogs.Visible = False
		'Jprocess menu should be hidden for the galdera synchronizer manager.
		MnuJavaServer.Visible = False
		Call InitializeSyncMonitor()
		
		' On LN, this block shows the logs and Java server menus again after they were hidden
		' above, and it fills both bus component combos.
		If g_Backend = BACKEND_LN Then
			Call InitalizeDebugMenu()
			PopulateBCCombo(1)
			PopulateBCCombo(2)
			If PC.SatelliteAppln = "1028" Then
				mSynchronize.Visible = True
			End If
			mChangeData.Visible = False
			mnuLogs.Visible = True
			MnuJavaServer.Visible = True
			mSerial.Enabled = False
		End If
		' Reached only after every step above has succeeded. BypassQueryUnload is reset here for
		' normal closing.
		frmConsoleLoaded = True
		BypassQueryUnload = False
		oAlert = New frmAlert
		'Assign the form's icon to alert icon
		NotifyAlert.Icon = Me.Icon
		Exit Sub
		
' Unlike the click handlers, this path shows no FatalError message and leaves BypassQueryUnload
' unchanged before closing.
ErrHandler: 
		Dim sFuncName As String = System.Reflection.MethodInfo.GetCurrentMethod.Name
		Dim sMsg As String = "Error at " & sFuncName & " " & Err.Description
		WriteErrorToLogfile(sMsg, 5, False)
		Me.Close()
	End Sub
	
	''' <summary>
	''' Does nothing; the setup work is in the public frmConsole_Initalize.
	''' </summary>
	Private Sub frmConsole_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		
	End Sub
End Class
