Option Compare Text

Imports brineTro.modCommon
Imports brineTro.modReadConfigFile
Imports vb = Microsoft.VisualBasic
Imports System.Windows.Forms

Partial Public Class frmConsole

    '***************CONSOLE FORM CONSTANTS BEGINS HERE*********************************


    '************CASE CONSTANTS FOR NEXT INCREMENTAL SYNCH RECORD***********************
    '***************CONSOLE FORM CONSTANTS ENDS HERE************************************

    '***************CONSOLE FORM VARIABLES BEGINS HERE**********************************

    '-------------------Serial Synch Thread Handles--------------------

    'In order to use AddText method of messagebox outside the form, set the reference.
    ' Using this object, we access the properties and methods of audit class.

    'The synchronizer Instance Handler, required to set our instance number for this instance

    'This flag indicates of the console form is loaded and accessible
    '***************TREE EVENTS VARIABLES ENDS HERE**********************************

    'All the scheduler events for Synch are addressed in this Synch routine only ,scheduler is attachted to control of Timer with 60 second intervals...
    'Start, End, Repeat In Minutes and Applicable day Events are Addressed in the form Of Start_Due(i), End_Due(i), Sync_Is_Past(i) flags Per table , where as ApplicableForTheDay is used to fetch the applicable out of LUN for Table...

    '**********************************************Decalration Section ends**************************************************

    'Flag Set to Avoid Entering Form Event to Close again when formSaver Fails


    '**********************************Console Controls***********************************

    '**********************************View Menu object Declerations***********************************

    'NOTE: This form should Really be a Modal form with an OK button.
    'Currently we are allowing this form to be non-modal as otherwise
    'the mnuAlerts will have problems displaying the CurrentAlerts form
    'since the main console window is modal

    Private Sub frmConsole_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        On Error GoTo L1

        ' The error handlers set BypassQueryUnload before calling Close, so a close after an error
        ' skips the save prompt, the pending-job checks and the confirmation.
        If frmConsoleLoaded = True And BypassQueryUnload = False Then

            'Save the values into the TSPCidMaster and TSJcJobCtl table if any changes were made
            HandleSaveDataQuestion()
            ' Back end 6 resets the in-use flags once the exit is confirmed below, instead of
            ' checking for pending jobs. The pending-job check applies only to other back ends.
            If g_Backend <> BACKEND_LN Then
                If AreAnyRemoteJobsPending() Or CopyJobsAreinProgress() Then
                    vb.MsgBox(GetI18NString("SLBL0255"), vb.MsgBoxStyle.Information)
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If

            'Display messagebox to confirm exit from synchronizer
            If vb.MsgBox(GetI18NString("SLBL0358"), vb.MsgBoxStyle.DefaultButton2 + vb.MsgBoxStyle.Question + vb.MsgBoxStyle.YesNo) = vb.MsgBoxResult.Yes Then
                ' The schedule timer is stopped before the second pending-job check, so no
                ' scheduled copy starts between that check and the close.
                tmrSyncScheduleMonitor.Enabled = False
                ' Initialize the In Use Flags so they do not block any records on shut down
                If g_Backend = BACKEND_LN Then ' added for Web Services
                    InitializeInUseFlags()
                Else
                    If AreAnyRemoteJobsPending() Or CopyJobsAreinProgress() Then
                        vb.MsgBox(GetI18NString("SLBL0255"), vb.MsgBoxStyle.Information)
                        ' If the close is abandoned, the timer is restarted.
                        tmrSyncScheduleMonitor.Enabled = True
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                End If
                ' This log is written here, before FormClosed sets MessHandler to Nothing.
                MessHandler.WriteMessBoxToLog()
            Else
                eventArgs.Cancel = True
                Exit Sub
            End If
        End If

        ' Set the boolean that we will check so all activities can abort themselves
        bExitProgram = True
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        ' After an error the close still proceeds.
        eventArgs.Cancel = False
        bExitProgram = True
    End Sub

    Private Sub frmConsole_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim oProcess As New Process()

        On Error GoTo L1
        If frmConsoleLoaded = True Then

            ' Release the defineSchedules reference
            DefineSchedules = Nothing

            ' Release our Synch Instance Number
            oSrvSynInstanceHandler.RemoveInstance(SrvSynInstanceNumber)

            ' Release the Notification Icon
            NotifyAlert.Dispose()

            ' Release the MessageBox & audit reference
            MessHandler = Nothing

            ' Release Instance Handle
            oSrvSynInstanceHandler = Nothing

            'Save the window size/position as the user exits
            UpdatePC(UI_SETTINGS)

            'To Save the pstartup settings Read Sars_control function for SynchLUN masterconfig configuration,
            If Len(LoginFileName) = 0 Then
                ' Answering No closes the connection without saving the configuration and skips
                ' the steps below up to stopping the Java server and the exit.
                If vb.MsgBox(GetI18NString("SLBL0148"), vb.MsgBoxStyle.YesNo + vb.MsgBoxStyle.Question) = vb.MsgBoxResult.No Then
                    g_oBssConn.Close()
                    g_oBssConn = Nothing
                    frmConsoleLoaded = False
                    GoTo StopServer
                End If
            End If

            'Only save the file if a valid file name is present
            If SaveConfiguration(LoginFileName) = False Then
                ' With an empty file name, a failed save shows no message.
                If vb.Len(LoginFileName) <> 0 Then
                    vb.MsgBox(GetI18NString("SLBL0127"), vb.MsgBoxStyle.Information)
                End If
            End If

            'Close the connection object
            g_oBssConn.Close()
            'Free up the memory occupied by STPConn
            g_oBssConn = Nothing
            frmConsoleLoaded = False
        End If

StopServer:
        ' This runs whether or not the form finished loading.
        If g_Backend = BACKEND_LN Then
            ' Close the socket connection
            StopJavaServer()
            oThreadXMLProcessor = Nothing
        End If

        System.Windows.Forms.Application.Exit()
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        ' The application exits even when shutdown fails part way.
        System.Windows.Forms.Application.Exit()
    End Sub


    'Empty audit related BSS tables
    Public Sub mAudit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAudit.Click
        On Error GoTo L1
        If vb.MsgBox(GetI18NString("SLBL0030"), vb.MsgBoxStyle.DefaultButton2 + vb.MsgBoxStyle.Question + vb.MsgBoxStyle.YesNo) = vb.MsgBoxResult.Yes Then
            EmptyAuditTables()
            vb.MsgBox(GetI18NString("SLBL0032"), vb.MsgBoxStyle.Information)
        End If
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
    End Sub

    'All Billing Client Data changes are saved in the back-end.
    Public Sub mChangeData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mChangeData.Click
        On Error GoTo L1

        ' First, save the system control records configured by the user
        HandleSaveDataQuestion()

        ' The all-tables constant takes the place of a table index here. The schedule tick passes
        ' real indexes.
        TriggerDataCopyJob(SYNCHRONIZE_ALL_ESR_TABLES, 2, -1, "")

        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        'Intimate the users
        vb.MsgBox(Me.FatalError, vb.MsgBoxStyle.Critical)
        ' Set before Close so FormClosing skips its save prompt and pending-job checks.
        BypassQueryUnload = True
        'This interface is no more required as there are FatalError
        'occured during initialization.
        Me.Close()
    End Sub

    'Exit Button Click Event Handler...
    'Called when the Exit button is clicked.
    'All the changes done to the Billing Client File is saved in the
    'back-end.
    Public Sub mExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mExit.Click
        ' First, save the system control records configured by the user
        HandleSaveDataQuestion()

        ' Unlike FormClosing, this check runs for every back end, including 6.
        If AreAnyRemoteJobsPending() Or CopyJobsAreinProgress() Then
            vb.MsgBox(GetI18NString("SLBL0255"), vb.MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Close()
    End Sub


    'FULL DATA Click Event Handler
    Public Sub mFulldata_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFulldata.Click
        On Error GoTo L1
        ' Back end 5 queues a copy of all tables. Other back ends act only while serial sync is
        ' on; otherwise the click does nothing.
        If g_Backend = BACKEND_SX Then
            HandleSaveDataQuestion()
            TriggerDataCopyJob(SYNCHRONIZE_ALL_ESR_TABLES, 1, -1, "")
        Else
            If oConsole.mSerial.Checked = True Then
                HandleSynchAllForLN()
            End If
        End If
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        'Intimate the users
        vb.MsgBox(Me.FatalError, vb.MsgBoxStyle.Critical)
        BypassQueryUnload = True
        'This interface is no more required as there are FatalError
        'occured during initialization.
        Me.Close()
    End Sub

    'Refresh Button Click Event Handler
    'When the Refresh button is clicked, the tree is initialized and rebuilt.
    'And the informaiton grid is initialized.
    Public Sub mRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mRefresh.Click
        On Error GoTo L1

        ' First, save the system control records configured by the user
        HandleSaveDataQuestion()

        Me.Cursor = Cursors.WaitCursor
        ' The table list is reloaded before the tree is rebuilt from it.
        Initialize_TableList(PC.SatelliteAppln)

        BuildBssTree()

        Dim iOldSize As Integer

        If FrameDetails.Visible Then
            iOldSize = show_Framedetails_info()
        ElseIf GridInfo.Visible Then
        End If

        Me.Cursor = Cursors.Default
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        'Intimate the users
        vb.MsgBox(Me.FatalError, vb.MsgBoxStyle.Critical)
        ' The cursor is restored here as well, because the normal path that restores it was
        ' skipped.
        Me.Cursor = Cursors.Default
        BypassQueryUnload = True
        'This interface is no more required as there are FatalError
        'occured during initialization.
        Me.Close()
    End Sub

    Public Sub mReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mReset.Click
        On Error GoTo L1

        If vb.MsgBox(GetI18NString("SLBL0031"), vb.MsgBoxStyle.DefaultButton2 + vb.MsgBoxStyle.Question + vb.MsgBoxStyle.YesNo) = vb.MsgBoxResult.Yes Then
            InitializeInUseFlags()
            vb.MsgBox(GetI18NString("SLBL0294"), vb.MsgBoxStyle.Information)
        End If
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        'Intimate the users
        vb.MsgBox(Me.FatalError, vb.MsgBoxStyle.Critical)
        BypassQueryUnload = True
        'This interface is no more required as there are FatalError
        'occured during initialization.
        Me.Close()
    End Sub

    Public Sub mSchedules_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSchedules.Click
        On Error GoTo L1

        ' First, save the system control records configured by the user
        HandleSaveDataQuestion()

        DefineSchedules.ShowDialog()
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        'Intimate the users
        vb.MsgBox(Me.FatalError, vb.MsgBoxStyle.Critical)
        BypassQueryUnload = True
        'This interface is no more required as there are FatalError
        'occured during initialization.
        Me.Close()
    End Sub

    Public Sub mAlerts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mAlerts.Click
    End Sub

    Public Sub mSync_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSync.Click
        If mSync.Checked Then
            mSync.Checked = False
            tmrSyncScheduleMonitor.Enabled = False
            WriteToMessageBox(vb.TimeOfDay, GetI18NString("SLBL0034"), MESSAGE_TYPE.ATTENTION_BLUE)
        Else
            mSync.Checked = True
            tmrSyncScheduleMonitor.Enabled = True
            WriteToMessageBox(vb.TimeOfDay, GetI18NString("SLBL0035"), MESSAGE_TYPE.ATTENTION_BLUE)
        End If
        RefreshStatusBar()
    End Sub

    Public Sub mSerial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSerial.Click
        If mSerial.Checked Then
            mSerial.Checked = False
            tmrSerialSyncMonitor.Enabled = False
            WriteToMessageBox(vb.TimeOfDay, GetI18NString("SLBL0468"), MESSAGE_TYPE.ATTENTION_BLUE)
            ' Pending requests are discarded, so turning serial sync back on starts with an empty
            ' queue.
            ClearTableRequestQueue()
        Else
            mSerial.Checked = True
            tmrSerialSyncMonitor.Enabled = True
            WriteToMessageBox(vb.TimeOfDay, GetI18NString("SLBL0462"), MESSAGE_TYPE.ATTENTION_BLUE)
        End If
        ' Copy All Tables menu and command button will be disabled if
        ' serial synch is disabled. For LN this is true only.
        ' For BSS it is still enabled.
        If g_Backend = BACKEND_LN Then
            mFulldata.Enabled = mSerial.Checked
        End If

        RefreshStatusBar()
    End Sub

    Public Sub mLogin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mLogin.Click
        ' Only the check mark changes here; no login is done.
        If (mLogin.Checked) Then
            mLogin.Checked = False
        Else
            mLogin.Checked = True
        End If
    End Sub

    Public Sub mBaaNSS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mBaaNSS.Click
        frmAboutBSS.ShowDialog()
    End Sub

    'Master tmrScheduleMonitor_Timer()
    'Called when the SyncScheduleMonitor timer ticks.  This timer is enabled every minute
    'It checks all the tables for upcoming scheduled synchronization events
    'and issues a CopyJob for each table that is due.

    Private Sub tmrSyncScheduleMonitor_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrSyncScheduleMonitor.Tick

        ' added local variable for sync full data
        Dim bFullData As Boolean
        On Error Resume Next

        On Error GoTo L1
        LogMessage("Enter tmrSyncScheduleMonitor_Tick...")
        Dim Hour As DateTime = Now
        ' Seconds and the date are dropped, and StartTime and EndTime below get the same
        ' treatment, so every comparison is between minutes of the day. For example, a tick at
        ' 08:00:37 yields 08:00.
        Dim CurrentTime As Date = CDate(FormatDateTime(TimeValue(Hour.ToString), DateFormat.ShortTime))
        Dim i As Integer
        Dim EndTime As Object
        Dim StartTime As Object
        Dim DueForSync As Boolean
        Dim sCrLf As String

        sCrLf = Chr(13) + Chr(10)


        ' Each tick walks table indexes 1 to 328, so TableList, Start_Due, End_Due and
        ' Sync_Is_Past must all accept index 328. A table with auto sync off, or not applicable
        ' today, is skipped and its flags and counter keep their values.
        For i = 1 To 328

            'Check if the conditions satisfy the table being considered
            'for Synchronization
            DueForSync = False
            StartTime = FormatDateTime(TableList(i).SchedInfo.SyncStart, DateFormat.ShortTime)
            EndTime = FormatDateTime(TableList(i).SchedInfo.SyncEnd, DateFormat.ShortTime)
            If Not TableList(i).AutoSync Or Not ApplicableForTheDay(i) Then
                'Automatic Synchronization Disabled.
                ' do nothing
            Else
                'Table is found to be configured for Automatic Synchronization
                'Check the Synchronization Scheduled time
                If Start_Due(i) Then
                    ' The window check assumes SyncStart is not later than SyncEnd on the same
                    ' day. If end is before start, this test is never true and the table never
                    ' leaves the start phase. If the console starts after SyncEnd, nothing runs
                    ' until the next day's window.
                    If CurrentTime >= CDate(StartTime) And CurrentTime <= CDate(EndTime) Then
                        DueForSync = True
                        ' Equality holds only on the tick whose minute matches SyncStart, and that
                        ' tick uses SyncStartMethod. If the first tick inside the window lands
                        ' later, for example 08:01 against a start of 08:00, SyncRepeatMethod is
                        ' used.
                        If CurrentTime = CDate(StartTime) Then
                            bFullData = TableList(i).SchedInfo.SyncStartMethod
                        Else
                            bFullData = TableList(i).SchedInfo.SyncRepeatMethod

                        End If
                        ' This moves the table into its end phase. A counter of 1 starts the
                        ' repeat count from this sync.
                        Start_Due(i) = False
                        End_Due(i) = True
                        Sync_Is_Past(i) = 1
                    End If
                Else
                    If End_Due(i) Then
                        If CurrentTime >= CDate(EndTime) Then
                            DueForSync = True
                            bFullData = TableList(i).SchedInfo.SyncEndMethod
                            End_Due(i) = False
                            ' The end sync returns the table to its start phase. A counter of 0
                            ' stops repeats until the next start.
                            Start_Due(i) = True
                            Sync_Is_Past(i) = 0
                        End If
                    End If
                End If
                ' No repeat is issued on a tick that already triggered a start or end sync, and
                ' that tick does not advance the counter.
                If (Not DueForSync) And (TableList(i).SchedInfo.RepeatInMinutes > 0) Then
                    ' The counter goes up once per tick while in the window and fires when it
                    ' reaches RepeatInMinutes. With a value of 15, the start tick sets 1, ticks 1
                    ' to 14 raise it to 15, and tick 15 syncs and resets it to 1. That is every 15
                    ' ticks.
                    If Sync_Is_Past(i) > 0 Then
                        If Sync_Is_Past(i) >= TableList(i).SchedInfo.RepeatInMinutes Then
                            DueForSync = True
                            bFullData = TableList(i).SchedInfo.SyncRepeatMethod
                            Sync_Is_Past(i) = 1
                        Else
                            Sync_Is_Past(i) = Sync_Is_Past(i) + 1
                        End If
                    End If
                End If
            End If
            If DueForSync Then
                ' A True method passes mode 2, the same mode the change-data menu passes. False
                ' passes mode 1, the same mode the full-data menu passes on back end 5.
                If bFullData Then
                    TriggerDataCopyJob(i, 2, -1, "")
                Else
                    TriggerDataCopyJob(i, 1, -1, "")
                End If
            End If
        Next i
        LogMessage("Exit tmrSyncScheduleMonitor_Tick ...")
        Exit Sub
' Any error ends the loop for this tick. Tables after the failing one are not checked until the
' next tick.
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim sFatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description

        WriteErrorToLogfile(sFatalError & sCrLf, 5, False)
        WriteToMessageBox(Now, modCommon.GetI18NString("SLBL0451"), MESSAGE_TYPE.FALUIRE_OR_ERROR)
    End Sub

    '-----------------------------------Second Timer Thread Code begins here--------------------------------------------------
    '-----------------------------------To Process the Table Request Queue for Syncing Data-----------------------------------
    '---------------------------------------Serial Synchronization begins here-----------------------------------------------

    Private Sub tmrSerialSyncMonitor_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrSerialSyncMonitor.Tick
        Dim itblNumber As Integer
        Dim sKey As String = Nothing
        Dim bFullTable As Integer

        On Error GoTo L1
        ' Only one request is taken per tick, and only while no copy process is busy, so queued
        ' requests run one after another.
        If Not AnCopyProcessIsBusy() Then

            'Check If There IS Any Request In The Request Queue
            GetNextRequestFromTableRequestQueue(sKey, bFullTable, itblNumber)
            ' An empty key means the queue had no request.
            If Len(sKey) <> 0 Then HandleSynchronizing(sKey, bFullTable, itblNumber)
        End If
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim sFatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(sFatalError, 5, False)
        WriteToMessageBox(Now, modCommon.GetI18NString("SLBL0451"), MESSAGE_TYPE.FALUIRE_OR_ERROR)
    End Sub

    '---------------------------------------Serial Synchronization ends here-------------------------------------------------
    '-----------------------------Second Timer Thread Code To Serial Synchronize Table ends here------------------------------

    
    Private Sub TreeTables_AfterCollapse(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles TreeTables.AfterCollapse
        Dim CurNode As TreeNode
        CurNode = eventArgs.Node
        On Error GoTo L1

        ' First, save the system control records configured by the user
        HandleSaveDataQuestion()

        GridInfo.Visible = True
        FrameDetails.Visible = False
        ' After a collapse, the grid is always shown and the sync flag check box is hidden.
        chkSyncFlag.Visible = False
        ShowGridInfo(CurNode)

        ResizeSplitContainer()
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        'Intimate the users
        vb.MsgBox(Me.FatalError, vb.MsgBoxStyle.Critical)
        BypassQueryUnload = True
        'This interface is no more required as there are FatalError
        'occured during initialization.
        Me.Close()
    End Sub

    Private Sub TreeTables_AfterExpand(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles TreeTables.AfterExpand
        Dim CurNode As TreeNode
        CurNode = eventArgs.Node
        On Error GoTo L1

        'Don't do the following if we're not on S4 platform
        ' if the picked item is the root, then display the details
        'Conditions for Expanding Root node:  This code will be executed only on S4 and when we select non childed node
        'which might be various levels of a hierachy
        If g_Backend = BACKEND_LN And Not CurNode.Parent Is Nothing Then

            GridInfo.Visible = False
            FrameDetails.Visible = True
            lblTCode.Visible = False
            lblTable.Visible = False
            lblTDesc.Visible = False
            lblLUTM.Visible = False
            lblDate.Visible = False
            lblRecords.Visible = False
            lblSeprator.Visible = False
            chkSyncFlag.Visible = False
            cmdFullTable.Enabled = False
            cmdOnlyChanged.Enabled = False
            ResizeSplitContainer()
            ApplyToAll_LN = True
        Else

            ' First, save the system control records configured by the user
            HandleSaveDataQuestion()

            GridInfo.Visible = True
            FrameDetails.Visible = False
            ShowGridInfo(CurNode)
            ' button visibility handled in show grid info
            ResizeSplitContainer()
        End If
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
            oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        'Intimate the users
        vb.MsgBox(Me.FatalError, vb.MsgBoxStyle.Critical)
        BypassQueryUnload = True
        'This interface is no more required as there are FatalError
        'occured during initialization.
        Me.Close()
    End Sub

    Private Sub TreeTables_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeTables.NodeMouseClick
        Dim CurNode As TreeNode
        CurNode = eventArgs.Node
        Dim lRecNum As Integer

        LogMessage("Enter TreeTables_NodeClick ...")
        'If an error has occured, then
        'we landup in the FatalError routine
        On Error GoTo L1
        'This error handler is specifically called when database fatalerror cccurs.

        ' First, save the system control records configured by the user
        HandleSaveDataQuestion()

        ' A result of 0 is treated as a group node and shows the grid. Any other value is shown as
        ' a table.
        g_lCurrRecord = GetTableIDByNodeKey((CurNode.Name))
        ' The table list is reloaded on every click, after the ID lookup and before either view is
        ' built.
        Initialize_TableList(PC.SatelliteAppln)

        If g_lCurrRecord = 0 Then
            LastNodeWasTableNode = False
            GridInfo.Visible = True
            FrameDetails.Visible = False
            ShowGridInfo(CurNode)
        Else
            LastNodeWasTableNode = True
            ' Old tab pages are removed before the table's details are shown.
            TSConfig.TabPages.Clear()
            lRecNum = OnClickShowNode(CurNode)
        End If
        ResizeSplitContainer()
        LogMessage("Exit TreeTables_NodeClick ...")
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        'Intimate the users
        vb.MsgBox(Me.FatalError, vb.MsgBoxStyle.Critical)
        'This interface is no longer required as there was a FatalError
        BypassQueryUnload = True
        Me.Close()
    End Sub

    'Initialize the Menu to make it reflect correctly to the user
    'Menu Option "Synchronize" is disbled as the thread is not yet ignited.
    'It is enabled when the user signals for console to do Synchronize
    'Login option can be enabled, only if there is any password stored 
    'In the configuration file and the password is not encrypted
    'If the data is encrypted diable this option.

    Private Sub InitializeMenu()
        ' Menu Option "Login" is disabled as the user is already logged in
        ' Menu Option "Logout" is set to disbled state as the user is already in
        mSync.Checked = False
        mSerial.Checked = False
        mLogin.Checked = False
        If ReadSetting_TimerStatus() Then mSync_Click(mSync, New System.EventArgs())
        ' On LN the queue is always on (frmConsole_Initalize disables the menu item).
        If ReadSetting_TableQueueTimerStatus() Or g_Backend = BACKEND_LN Then mSerial_Click(mSerial, New System.EventArgs())
        If ReadSetting_SavePass() Then
            If ReadSetting_AutoLogin() Then mLogin_Click(mLogin, New System.EventArgs())
        Else
            'no password, so disable autologin
            mLogin.Enabled = False
        End If
    End Sub

    Private Sub InitializeFormCoords()
    End Sub

    Private Sub InitializePanels()
    End Sub

    ' Add top level nodes to the tree then call the sub that builds the rest
    ' of the Tree from the product codes that are configured to Synchronize
    Private Sub BuildBssTree()
        On Error GoTo L1
        TreeTables.Nodes.Clear()

        ' Set tree at root level
        TreeLevel = 0

        ' Only these three product codes build a tree. Any other SatelliteAppln leaves the tree
        ' empty.
        If PC.SatelliteAppln = "4009" Then
            BuildS3Tree("4009", GetESRGroup)
        End If
        If PC.SatelliteAppln = "4010" Then
            BuildS3Tree("4010", GetESVGroup)
        End If
        If PC.SatelliteAppln = "1028" Then
            BuildS3Tree("1028", GetBSSGroup)
        End If

        TreeTables.Scrollable = True
        Exit Sub
L1:
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
            oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)
        ' The raised error number is 100, and callers see that
        ' number. The same applies in InsertTreeNode.
        Err.Raise(100, , GetI18NString("SLBL0169"))
    End Sub

    Public Sub InsertTreeNode(ByRef sProductID As String, ByRef ParentNode As String)
        Dim oSavedTreeNode As TreeNode
        Dim oNewNode As TreeNode = Nothing

        On Error GoTo L1

        ' Fetch the tree items at the current level
        Dim sSQL As String = GenerateSQL(sProductID, 1, ParentNode)
        ' With no SQL, error 1234 is raised and goes to the handler below, which raises error 100
        ' to the caller.
        If Len(sSQL) = 0 Then Err.Raise(1234, , GetI18NString("SLBL0231"))

        'Open OdbcDataReader
        Dim STPTreeNodes As System.Data.Odbc.OdbcDataReader = getOdbcDataReaderObject(sSQL)

        ' This exits before TreeLevel is raised, so the level stays balanced on this path.
        If Not STPTreeNodes.HasRows Then
            'Can not Initialize BSR Tree
            STPTreeNodes.Close()
            MsgBox("Can not Initialize tree ", vb.MsgBoxStyle.Critical)
            Exit Sub
        End If

        TreeLevel = TreeLevel + 1
        Dim ParentNodeID As String
        Dim NodeKey As String

        ' Retrieve the tree information from the TSTreeNodes table
        While STPTreeNodes.Read
            'Role Object Name
            'check if parentnode is null or spaces then call TreeTables.Nodes.Add else
            'Find(ParentNode).Nodes.Add .

            ParentNodeID = STPTreeNodes.Item("ParentNode").ToString
            NodeKey = STPTreeNodes.Item("NodeKey").ToString
            ' A blank parent makes a top-level node, which is expanded as it is added.
            If Len(Trim(ParentNodeID)) = 0 Then
                oNewNode = TreeTables.Nodes.Add(NodeKey, STPTreeNodes.Item("Text").ToString)
                oNewNode.Expand()
            Else
                ' The parent key must already exist in the tree, or indexing (0) throws.
                oNewNode = TreeTables.Nodes.Find(ParentNodeID, True)(0).Nodes.Add(NodeKey, STPTreeNodes.Item("Text").ToString)
            End If
        End While

        ' If we added a node containing children, then add the children
        If Not oNewNode Is Nothing Then

            ' Since we use recursion we must save the state of oNewNode
            oSavedTreeNode = oNewNode.Clone

            ' Add the children to the tree
            InsertTreeNode(sProductID, oNewNode.Name)

            ' Restore the state of oNewNode
            InsertTreeNode(sProductID, oSavedTreeNode.Name)
        End If

        ' We've just finished processing a given node, so we need to back up a level
        TreeLevel = TreeLevel - 1

        STPTreeNodes.Close()
        Exit Sub

L1:
        'Close the recordset object
        If Not STPTreeNodes Is Nothing Then STPTreeNodes.Close()
        Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        Dim FatalError As String = "Error at " & _
                                    oMethodBase.Name & " " & Err.Description
        WriteErrorToLogfile(FatalError, 5, False)

        Err.Raise(100, "Building UI Tree - ", GetI18NString("SLBL0221"))
    End Sub

    'InitializeS3Tree
    ' Modified for S3 Arch
    ' Changed to access tree information from the new TSTreeNodes table
    Private Function BuildS3Tree(ByVal i_sProductID As String, ByVal i_sGroupID As String) As Boolean
        Dim oCmd As System.Data.Odbc.OdbcCommand
        Dim oRdo As System.Data.Odbc.OdbcDataReader = Nothing
        Dim sSQL As String
        Dim oNewNode As TreeNode
        Dim NodeKey As String
        Dim ParentNodeID As String

        Try
            ' added oracle check, cannot compare null with spaces in oracle
            If LocalDatabasePlatform = DATABASE_PLATFORM.ORACLE Then
                sSQL = "select tree.*, i18n.label,i18n.text " & _
                         "from tstreenodes tree, tsi18ntext i18n " & _
                         "where ((tree.parentnode = N' ' and tableid is NULL) and (tree.label = i18n.label))"
            Else
                sSQL = "select tree.*, i18n.label,i18n.text " & _
                      "from tstreenodes tree, tsi18ntext i18n " & _
                      "where ((tree.parentnode = N'' and tableid is NULL) and (tree.label = i18n.label))"
            End If

            oRdo = getOdbcDataReaderObject(sSQL)

            ' Now we add the top node
            oRdo.Read()
            'Role Object Name
            'check if parentnode is null or spaces then call TreeTables.Nodes.Add else
            'Find(ParentNode).Nodes.Add .

            ParentNodeID = oRdo("ParentNode") & ""
            NodeKey = oRdo("NodeKey") & ""

            ' need to add group name to display for esrs
            If i_sProductID = "4009" Then
                ' Every node's text ends with EXTRA_SPACE, so code that compares node text must
                ' allow for the trailing spaces.
                oNewNode = TreeTables.Nodes.Add(NodeKey, oRdo.Item("Text").ToString + "(" + i_sGroupID + ")" + EXTRA_SPACE)
            Else
                oNewNode = TreeTables.Nodes.Add(NodeKey, oRdo.Item("Text").ToString + EXTRA_SPACE)
            End If
            ' The root reader is closed before the child reader is opened on the next query.
            oRdo.Close()
            oNewNode.NodeFont = My.Settings.TreeNodeFont
            oNewNode.Expand()

            ' Add the rest of the nodes
            ' BSS owns tree if all groups are selected
            ' added oracle check, cannot compare null with spaces in oracle
            If LocalDatabasePlatform = DATABASE_PLATFORM.ORACLE Then
                sSQL = "select tree.*, i18n.label,i18n.text " & _
                           "from tstreenodes tree, tsi18ntext i18n " & _
                           "where (((tree.parentnode is NOT NULL)and(tree.parentnode != N' ')) and (tree.label = i18n.label)) and tree.groupid =" & QuotedString(i_sGroupID) & " " & _
                           "order by nodekey asc"

            Else
                sSQL = "select tree.*, i18n.label,i18n.text " & _
                        "from tstreenodes tree, tsi18ntext i18n " & _
                        "where (((tree.parentnode is NOT NULL)and(tree.parentnode != N'')) and (tree.label = i18n.label)) and tree.groupid =" & QuotedString(i_sGroupID) & " " & _
                        "order by nodekey asc"
            End If
            oRdo = getOdbcDataReaderObject(sSQL)

            While oRdo.Read

                ParentNodeID = oRdo("ParentNode").ToString
                NodeKey = oRdo("NodeKey").ToString
                ' Find matches on node Name, which is the NodeKey. A parent must already be in the
                ' tree, or indexing (0) throws. The "order by nodekey" therefore requires every
                ' parent key to sort before its children's keys.
                oNewNode = TreeTables.Nodes.Find(ParentNodeID, True)(0).Nodes.Add(NodeKey, oRdo.Item("Text").ToString + EXTRA_SPACE)

                ' Add Setting for fonts so all nodes are consistent and matching the labels
                oNewNode.NodeFont = My.Settings.TreeNodeFont

            End While

            oRdo.Close()
            oCmd = Nothing

            BuildS3Tree = True

        Catch exc As Exception
            ' Exceptions are caught here and reported only through the False result. They do not
            ' reach BuildBssTree's error handler.
            BuildS3Tree = False
            Dim oMethodBase As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
            Dim FatalError As String = "Error at " & _
                                        oMethodBase.Name & " " & exc.Message
            WriteErrorToLogfile(FatalError, 5, False)
            If Not oRdo Is Nothing Then oRdo.Close()
        End Try

    End Function

End Class
