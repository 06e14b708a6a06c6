''' <summary>
''' Types, globals, texts, logging and the console's message and alert boxes, shared by the
''' forms, the modules and the COM facade clsMessHandler.
''' </summary>
Module modCommon

#Region "Types"

    ''' <summary>
    ''' One row of tssyncschedule.
    ''' </summary>
    Public Structure BSS_Schedule
        Dim SyncSchedule As String
        Dim SyncDescription As String
        ' 0 none, 1 every day, 5 weekdays, below 0 a day mask (Sun 1, Mon 2 ... Sat 64).
        Dim ReccurType As Short
        Dim SyncStart As Date
        Dim SyncEnd As Date
        ' True copies the changed data, False the full table.
        Dim SyncStartMethod As Boolean
        Dim SyncRepeatMethod As Boolean
        Dim SyncEndMethod As Boolean
        Dim RepeatInterval As Integer
        Dim RepeatUnit As Short
        Dim RepeatInMinutes As Integer
    End Structure

    ''' <summary>
    ''' One table of tstables, indexed by its tableid in TableList.
    ''' </summary>
    Public Structure BSS_Record
        Dim TableName As String
        Dim ERPTableID As String
        Dim Description As String
        Dim NodeKey As String
        Dim ProductID As String
        Dim AutoSync As Boolean
        Dim FilterFlag As Integer
        Dim LastSyncDate As Date
        Dim ExcludeFromSync As Boolean
        Dim LastPL As Date
        Dim pcFlag As Boolean
        Dim clientBC As String
        Dim publisherBC As String
        Dim BatchSize As Integer
        Dim BDEType As String
        Dim MinBatchSize As Integer
        Dim MaxBatchSize As Integer
        Dim DestinationTimeout As Integer
        ' Seconds; the full-sync timeout timer ticks once a second.
        Dim SyncTimeout As Integer
        Dim TimeOutTickCounter As Integer
        Dim IsSyncAlive As Boolean
        Dim SyncSchedule As String
        Dim SchedInfo As BSS_Schedule
    End Structure

    Public Enum SyncStatus
        ssNotApp = 0
        ssStarted = 1
        ssCompleted = 2
        ssFailed = 3
        SYNCSTATUS_FAILED = ssFailed
    End Enum

    ''' <summary>
    ''' The colour of a message box line is entry MESSAGE_TYPE + 1 of the colour table of
    ''' frmConsole.InitalizeRTFControl (and WriteToMessageBox): black, gray, green, red, blue.
    ''' </summary>
    Public Enum MESSAGE_TYPE
        INFORMATION = 0
        INFORMATION_GRAY = 1
        SUCESS_GREEN = 2
        FALUIRE_OR_ERROR = 3
        ATTENTION_BLUE = 4
    End Enum

    Public Enum DATABASE_PLATFORM
        MICROSOFT_SQL_SERVER = 1
        ORACLE = 2
    End Enum

    Public Enum IMPLEMENTATION_TYPE
        BOLBOR = 0
        BSTUDIO = 1
        BOI = 2
    End Enum

    Public Enum eLSImpType
        eInforLSSynergyImp = IMPLEMENTATION_TYPE.BOLBOR
    End Enum

    ' The unit of a schedule's repeat interval (tssyncschedule.rinu).
    Public Enum eTimeType
        eMinutes = 1
        eHours = 2
    End Enum

    Public Enum eBSSScheduleReccurType
        eNone = 0
    End Enum

    Public Enum BACKEND_TYPE
        eSYB_CTLIB_DB = 3
    End Enum

    Public Const PROGRESS_BACKEND As Integer = 4
    Public Const BACKEND_SX As Integer = 5
    Public Const BACKEND_LN As Integer = 6

#End Region

#Region "Globals"

    Public TableList(328) As BSS_Record
    Public TableSyncStatus(328) As SyncStatus

    ' The selected table; 0 when a group node is selected.
    Public g_lCurrRecord As Integer
    Public g_Backend As Integer
    Public g_oBssConn As Odbc.OdbcConnection
    Public oConsole As frmConsole
    Public oAlert As frmAlert

    Public LoginFile As String
    Public LoginFileName As String
    Public LogFileName As String
    ' /T n on the command line; traces are written when it is not 0.
    Public LogFlag As Integer

    ' Written by SetGlobalVars.
    Public LocalDatabasePlatform As Integer
    Public m_sDBUName As String
    Public m_sDBPwd As String
    Public m_sDSN As String
    Public BSS_ConnectString As String
    Public BSS_Database As String
    Public BSS_DBMachineName As String
    Public BSS_BusComponent As String
    Public BSS_LogDirectory As String
    Public iImplementationType As IMPLEMENTATION_TYPE

    Public BSS_ApplnPath As String
    Public BSS_ERPCompany As Short
    ' The table whose full sync is timed; 0 when none.
    Public iCurrentFullSyncTableID As Integer
    Public SrvSynInstanceNumber As Integer
    Public sJSStartedOnDate As String
    Public bExitProgram As Boolean

    Public ProductName_EServiceRemote As String
    Public ProductName_EService As String
    Public ProductName_BSS As String

    Public odtTsTables As DataTable

    Private ReadOnly oLogLock As New Object

#End Region

#Region "Texts and logging"

    ''' <summary>
    ''' The text of an SLBLnnnn key from the string table My\Resources\Resources.resx. An unknown
    ''' key comes back as the key itself.
    ''' </summary>
    Public Function GetI18NString(ByVal sKey As String) As String
        GetI18NString = My.Resources.ResourceManager.GetString(sKey & "")
        If GetI18NString Is Nothing Then GetI18NString = sKey & ""
    End Function

    Public Sub LogMessage(ByVal sMsg As String)
        If LogFlag <> 0 Then WriteErrorToLogfile(LogFileName, sMsg, 0, False)
    End Sub

    Public Sub WriteErrorToLogfile(ByVal sMsg As String, Optional ByVal iLevel As Integer = 5, Optional ByVal bFlag As Boolean = False)
        WriteErrorToLogfile(LogFileName, sMsg, iLevel, bFlag)
    End Sub

    ''' <summary>
    ''' Appends a dated line to sFile. Callers send level 5 and False; neither changes the line.
    ''' </summary>
    Public Sub WriteErrorToLogfile(ByVal sFile As String, ByVal sMsg As String, ByVal iLevel As Integer, ByVal bFlag As Boolean)
        Try
            SyncLock oLogLock
                System.IO.File.AppendAllText(sFile, Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & sMsg & vbCrLf)
            End SyncLock
        Catch
            ' The error handlers that call this must not fail on the log itself.
        End Try
    End Sub

#End Region

#Region "Message box, alert box and table status of the console"

    ' These are called from COM clients and worker threads too: each one runs on the console's
    ' thread.

    Public Sub WriteToMessageBox(ByVal dTime As Date, ByVal sMsg As String, ByVal eType As MESSAGE_TYPE)
        If oConsole.InvokeRequired Then
            oConsole.Invoke(New Action(Of Date, String, MESSAGE_TYPE)(AddressOf WriteToMessageBox), dTime, sMsg, eType)
            Exit Sub
        End If
        ' The line goes in at the end as RTF with the colour table of InitalizeRTFControl, so entry
        ' eType + 1 is its colour. (Reading back and setting the whole Rtf, as AppendToRTF does, loses
        ' the colours on Mono, whose RTF writer renumbers the colour table.)
        With oConsole.txtMessageBoxRTF
            .SelectionStart = .TextLength
            .SelectedRtf = "{\rtf1\ansi\deff0{\fonttbl{\f0 Tahoma;}}{\colortbl ;\red0\green0\blue0;\red128\green128\blue128;\red0\green128\blue0;\red255\green0\blue0;\red0\green0\blue255;}\f0\fs18\cf" & (eType + 1) & IIf(.TextLength > 0, "\par ", " ") & Format(dTime, "HH:mm:ss") & " " & RtfText(sMsg) & "}"
        End With
    End Sub

    Private Function RtfText(ByVal sText As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In sText
            Select Case c
                Case "\"c, "{"c, "}"c : sb.Append("\").Append(c)
                Case Is > ChrW(127) : sb.Append("\u").Append(AscW(c)).Append("?")
                Case Else : sb.Append(c)
            End Select
        Next
        ' The \par that WriteToMessageBoxEx puts in for line breaks stays RTF.
        Return sb.ToString().Replace("\\par\\ ", "\par ")
    End Function

    Public Sub CleanMessageBox()
        If oConsole.InvokeRequired Then
            oConsole.Invoke(New MethodInvoker(AddressOf CleanMessageBox))
            Exit Sub
        End If
        oConsole.InitalizeRTFControl()
    End Sub

    Public Function ReadMessageBox() As String
        If oConsole.InvokeRequired Then Return oConsole.Invoke(New Func(Of String)(AddressOf ReadMessageBox))
        Return oConsole.txtMessageBoxRTF.Text
    End Function

    Public Sub WriteMessBoxToLog()
        WriteErrorToLogfile("Message box:" & vbCrLf & ReadMessageBox())
    End Sub

    Public Sub WriteToAlertBox(ByVal iTime As Object, ByVal sMsg As String)
        If oConsole.InvokeRequired Then
            oConsole.Invoke(New Action(Of Object, String)(AddressOf WriteToAlertBox), iTime, sMsg)
            Exit Sub
        End If
        oAlert.txtAlerts.AppendText(Format(CDate(iTime), "HH:mm:ss") & " " & sMsg & vbCrLf)
        oConsole.NotifyAlert.ShowBalloonTip(2000, "Alert", sMsg, ToolTipIcon.Warning)
    End Sub

    Public Sub CleanAlertBox()
        If oConsole.InvokeRequired Then
            oConsole.Invoke(New MethodInvoker(AddressOf CleanAlertBox))
            Exit Sub
        End If
        oAlert.txtAlerts.Clear()
    End Sub

    Public Function ReadAlertBox() As String
        If oConsole.InvokeRequired Then Return oConsole.Invoke(New Func(Of String)(AddressOf ReadAlertBox))
        Return oAlert.txtAlerts.Text
    End Function

    Public Sub WriteAlertBoxtoLog()
        WriteErrorToLogfile("Alert box:" & vbCrLf & ReadAlertBox())
    End Sub

    ''' <summary>
    ''' Sets the table's status (a SyncStatus), shows a running table bold in the tree (128 stands
    ''' for all tables) and refreshes the grid. A completed or failed table ends its full-sync
    ''' timeout.
    ''' </summary>
    Public Sub UpdateSyncStatus(ByVal iTableID As Integer, ByVal iStatus As Short)
        If oConsole.InvokeRequired Then
            oConsole.Invoke(New Action(Of Integer, Short)(AddressOf UpdateSyncStatus), iTableID, iStatus)
            Exit Sub
        End If
        TableSyncStatus(iTableID) = iStatus
        ' The remote requests (BSS_RR_Collection) whose job for this table has started end with it.
        If iStatus = SyncStatus.ssCompleted Or iStatus = SyncStatus.ssFailed Then
            For Each aRequest As clsMessHandler.StatusByTable() In BSS_RR_Collection
                For i As Integer = 1 To UBound(aRequest)
                    If SyncTableOf(aRequest(i).TableID) = iTableID And aRequest(i).Status = clsMessHandler.TABLE_STATUS.Started Then aRequest(i).Status = IIf(iStatus = SyncStatus.ssCompleted, clsMessHandler.TABLE_STATUS.Completed, clsMessHandler.TABLE_STATUS.Failed)
                Next
            Next
        End If
        If (iStatus = SyncStatus.ssCompleted Or iStatus = SyncStatus.ssFailed) And iTableID = iCurrentFullSyncTableID Then
            TableList(iTableID).IsSyncAlive = False
            iCurrentFullSyncTableID = 0
        End If
        oConsole.HandleBoldingOfBssTree(iTableID, iStatus = SyncStatus.ssStarted)
        Dim oNode As TreeNode = oConsole.TreeTables.SelectedNode
        If g_lCurrRecord = 0 And oNode IsNot Nothing Then oConsole.ShowGridInfo(oNode)
    End Sub

    ''' <summary>
    ''' A completed publish of changes (method 2) sets the table's pcFlag, a completed un-publish
    ''' (method 0) clears it; the table's change button then offers the other one.
    ''' </summary>
    Public Sub UpdateUIForPublishUnPublish(ByVal iTableID As Integer, ByVal iMethod As Integer, ByVal iStatus As Short)
        If oConsole.InvokeRequired Then
            oConsole.Invoke(New Action(Of Integer, Integer, Short)(AddressOf UpdateUIForPublishUnPublish), iTableID, iMethod, iStatus)
            Exit Sub
        End If
        If iStatus = SyncStatus.ssCompleted And iMethod <> 1 Then
            TableList(iTableID).pcFlag = (iMethod = 2)
            Dim oCmd As New Odbc.OdbcCommand("UPDATE tstables SET pcFlag = ? WHERE tableid = ?", g_oBssConn)
            oCmd.Parameters.AddWithValue("pcFlag", IIf(iMethod = 2, 1, 0))
            oCmd.Parameters.AddWithValue("tableid", iTableID)
            oCmd.ExecuteNonQuery()
        End If
        ' The details of the selected table show the caption that fits pcFlag.
        If iTableID = g_lCurrRecord Then oConsole.show_Framedetails_info()
        UpdateSyncStatus(iTableID, iStatus)
    End Sub

    ''' <summary>
    ''' The publish tool failed, so no end event will come: the timed sync fails and the in-use
    ''' flags, which hold back the serial queue, are cleared.
    ''' </summary>
    Public Sub PerformErrorActionsForLN()
        If oConsole.InvokeRequired Then
            oConsole.Invoke(New MethodInvoker(AddressOf PerformErrorActionsForLN))
            Exit Sub
        End If
        If iCurrentFullSyncTableID <> 0 Then UpdateSyncStatus(iCurrentFullSyncTableID, SyncStatus.ssFailed)
        OdbcExecuteNonQuery("UPDATE tstables SET in_use = 0")
    End Sub

    Public Sub PopForcedUnpublishMessage(ByVal sTableID As String)
        If oConsole.InvokeRequired Then
            oConsole.Invoke(New Action(Of String)(AddressOf PopForcedUnpublishMessage), sTableID)
            Exit Sub
        End If
        Dim sMsg As String = "Changes of BDE " & TableList(CInt(sTableID)).ERPTableID & " were un-published by force."
        UpdateUIForPublishUnPublish(CInt(sTableID), 0, SyncStatus.ssCompleted)
        WriteToMessageBox(TimeOfDay, sMsg, MESSAGE_TYPE.ATTENTION_BLUE)
        oConsole.NotifyAlert.ShowBalloonTip(2000, "Alert", sMsg, ToolTipIcon.Warning)
    End Sub

#End Region

End Module
