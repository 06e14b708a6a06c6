Imports System.Data.Odbc

''' <summary>
''' Publishing data: a request from the console, the schedule or Synchronize All goes through the
''' queue to the publish tool (stand-in), its XML through the file watcher into the database, and
''' the status back to the console. Also the Java server's menu.
''' </summary>
<Collection("console")>
Public Class PublishTests
    Private ReadOnly C As ConsoleFixture
    Private ReadOnly sLogDir As String

    Public Sub New(ByVal oFixture As ConsoleFixture)
        C = oFixture
        sLogDir = C.AppDir & "\log\ServiceScheduler\"
    End Sub

    'the user's click on a table in the tree
    Private Sub ClickNode(ByVal iTable As Integer)
        C.OnUi(Sub()
                   Dim oNode As TreeNode = oConsole.TreeTables.Nodes.Find(TableList(iTable).NodeKey, True)(0)
                   GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                       .Invoke(oConsole.TreeTables, {New TreeNodeMouseClickEventArgs(oNode, MouseButtons.Left, 1, 0, 0)})
               End Sub)
    End Sub

    Private Function WaitFor(ByVal oCondition As Func(Of Boolean), ByVal iSeconds As Integer) As Boolean
        Dim dEnd As Date = Now.AddSeconds(iSeconds)
        While Not oCondition()
            If Now > dEnd Then Return False
            Thread.Sleep(300)
        End While
        Return True
    End Function

    'no table in use and every published file consumed
    Private Function Idle() As Boolean
        Return CStr(C.Scalar("SELECT COUNT(*) FROM tstables WHERE in_use = 1")) = "0" AndAlso
            Directory.GetFiles(C.AppDir & "/JavaServer/Data/Scheduler", "*.xml").Length = 0
    End Function

    Private Function Messages(ByVal iFrom As Integer) As String
        Return C.OnUi(Function() ReadMessageBox().Substring(iFrom))
    End Function

    Private Function Tail(ByVal sFile As String, ByVal lFrom As Long) As String
        Return If(File.Exists(sFile), File.ReadAllText(sFile).Substring(CInt(lFrom)), "")
    End Function

    Private Function Length(ByVal sFile As String) As Long
        Return If(File.Exists(sFile), File.ReadAllText(sFile).Length, 0)
    End Function

    'Do Full Table Sync on Service Order Headers with Retain Data XML and SQL on: the tool gets the
    'request, the XML is consumed and kept, the SQL file holds the statements for the order and its
    'activities, the console and tstables show the sync
    <Fact>
    Public Sub PublishListFromTheConsole()
        Assert.True(WaitFor(AddressOf Idle, 60))
        Dim bXML As Boolean = C.OnUi(Function() oConsole.MnuRetainDataXML.Checked)
        Dim bSQL As Boolean = C.OnUi(Function() oConsole.mnuRetainDataSQL.Checked)
        C.OnUi(Sub()
                   If Not bXML Then oConsole.MnuRetainDataXML.PerformClick()
                   If Not bSQL Then oConsole.mnuRetainDataSQL.PerformClick()
               End Sub)
        Dim sSQLFile As String = sLogDir & "ServiceOrder_V3_SQLOutput.sql", sRequestLog As String = sLogDir & "BDERequestLog.log"
        Dim lSQL As Long = Length(sSQLFile), lRequests As Long = Length(sRequestLog)
        Dim iMessages As Integer = C.OnUi(Function() ReadMessageBox().Length)
        Dim dStart As Date = Now.AddSeconds(-1)
        Try
            ClickNode(212)
            C.OnUi(Sub()
                       TableSyncStatus(212) = SyncStatus.ssNotApp
                       oConsole.cmdFullTable.PerformClick()
                   End Sub)
            Assert.True(WaitFor(Function() C.OnUi(Function() TableSyncStatus(212) = SyncStatus.ssCompleted) AndAlso Idle(), 60))

            'the 13 fields of the command line, password hidden by the tool
            Assert.Contains("Request 1028||212||1||" & C.OnUi(Function() PC.dsn) & "||1||bss||****||cn=BSS1028, o=OpenWorld||" &
                            C.AppDir & "/log\ServiceScheduler||" & C.OnUi(Function() SrvSynInstanceNumber) & "||0||BOLBOR||300", Tail(sRequestLog, lRequests))
            Assert.Contains(Directory.GetFiles(C.AppDir & "/JavaServer/Data/Scheduler/backup", "ServiceOrder_V3_*.xml"), Function(s) File.GetLastWriteTime(s) >= dStart)
            Dim sSQL As String = Tail(sSQLFile, lSQL)
            Assert.Contains("INSERT INTO tssoc200(orno", sSQL)
            Assert.Contains("INSERT INTO tssoc210(orno", sSQL)
            Assert.Contains("N'SO0000003'", sSQL)
            Assert.True(CDate(C.Scalar("SELECT lutm FROM tstables WHERE tableid = 212")) >= dStart)
            Assert.Contains("Sync completed for BDE: ServiceOrder_V3.", Messages(iMessages))
            Assert.True(C.OnUi(Function() TableList(212).LastSyncDate >= dStart AndAlso oConsole.lblDate.Text = CStr(TableList(212).LastSyncDate)))
        Finally
            C.OnUi(Sub()
                       If Not bXML Then oConsole.MnuRetainDataXML.PerformClick()
                       If Not bSQL Then oConsole.mnuRetainDataSQL.PerformClick()
                   End Sub)
        End Try
    End Sub

    'the calendar table shows its calendar tab with implementationtype=1 (BStudio); Do Full Table
    'Sync on it (BOL/BOR) sends the calendar request, whose create event replaces the days inside the
    'BSSCalFrom/BSSCalTo window (the day after it stays), and the console shows the sync ending
    <Fact>
    Public Sub CalendarSyncFromTheConsole()
        Assert.True(WaitFor(AddressOf Idle, 60))
        Dim sRequestLog As String = sLogDir & "BDERequestLog.log", lRequests As Long = Length(sRequestLog)
        Dim iMessages As Integer = C.OnUi(Function() ReadMessageBox().Length)
        Exec(C, "DELETE FROM tcccp030")
        For Each iDay As Integer In {10, 400}
            Exec(C, "INSERT INTO tcccp030 (ccal, ract, stdt) VALUES (?, ?, ?)", "CAL01", "EMP001", Today.AddDays(iDay))
        Next
        C.OnUi(Sub() PC.ImplimentationType = "1")
        Try
            ClickNode(215)
            Assert.Equal("True|60|90", C.OnUi(Function() oConsole.TSConfig.TabPages.Contains(oConsole.tabCalendarforLN) & "|" & oConsole.DatePickerFrom.Value & "|" & oConsole.DatePickerTo.Value))
        Finally
            C.OnUi(Sub() PC.ImplimentationType = "0")
        End Try
        C.OnUi(Sub() oConsole.cmdFullTable.PerformClick())
        Assert.True(WaitFor(Function() Messages(iMessages).Contains("Sync completed for BDE: Calendar_v3.") AndAlso Idle(), 60), Messages(iMessages))
        Assert.Contains("Sync initiated for Calendars", Messages(iMessages))
        Assert.Contains("Request 1028||215||1||", Tail(sRequestLog, lRequests))
        Assert.Equal("0|1", CStr(C.Scalar("SELECT CONCAT(SUM(stdt < CURDATE() + INTERVAL 90 DAY), '|', SUM(stdt > CURDATE() + INTERVAL 90 DAY)) FROM tcccp030")))
    End Sub

    'Publish changes on two tables, one after the other: the second request waits for the first to
    'end; a delete published for an order removes its rows
    <Fact>
    Public Sub PublishChangesOfTwoTablesInTurn()
        Assert.True(WaitFor(AddressOf Idle, 60))
        Exec(C, "UPDATE tstables SET pcflag = ? WHERE tableid IN (?, ?)", 0, 212, 213)
        Exec(C, "DELETE FROM tssoc200 WHERE orno = ?", "SO0000002")
        Exec(C, "DELETE FROM tssoc210 WHERE orno = ?", "SO0000002")
        Exec(C, "INSERT INTO tssoc200 (orno, dsca) VALUES (?, ?)", "SO0000002", "Pump failure")
        Exec(C, "INSERT INTO tssoc210 (orno, acln, dsca) VALUES (?, ?, ?)", "SO0000002", 10, "Replace pump seal")
        Dim iMessages As Integer = C.OnUi(Function() ReadMessageBox().Length)
        ClickNode(212)
        C.OnUi(Sub() oConsole.cmdOnlyChanged.PerformClick())
        ClickNode(213)
        C.OnUi(Sub() oConsole.cmdOnlyChanged.PerformClick())
        Assert.True(WaitFor(Function() Messages(iMessages).Contains("Publish Changes requested for BDE: ServiceOrderActivity.") AndAlso Idle(), 60))

        Dim sMessages As String = Messages(iMessages)
        Dim iFirst As Integer = sMessages.IndexOf("Publish Changes requested for BDE: ServiceOrder_V3.")
        Dim iFirstDone As Integer = sMessages.IndexOf("Sync completed for BDE: ServiceOrder_V3.")
        Dim iSecond As Integer = sMessages.IndexOf("Publish Changes requested for BDE: ServiceOrderActivity.")
        Assert.True(iFirst >= 0 And iFirst < iFirstDone And iFirstDone < iSecond, sMessages)
        Assert.Equal("0", CStr(C.Scalar("SELECT COUNT(*) FROM tssoc200 WHERE orno = 'SO0000002'")))
        Assert.Equal("0", CStr(C.Scalar("SELECT COUNT(*) FROM tssoc210 WHERE orno = 'SO0000002'")))
    End Sub

    'Auto Sync on: a table with its schedule is queued on the schedule's days only
    '(rtyp 1 every day, 5 Monday to Friday, below 0 a day mask: Sun 1, Mon 2 ... Sat 64)
    <Theory>
    <InlineData(1, "Sun Mon Tue Wed Thu Fri Sat")>
    <InlineData(5, "Mon Tue Wed Thu Fri")>
    <InlineData(-65, "Sun Sat")>
    <InlineData(-42, "Mon Wed Fri")>
    <InlineData(-21, "Sun Tue Thu")>
    Public Sub ScheduleQueuesOnItsDays(ByVal iReccurType As Integer, ByVal sDays As String)
        Dim oQueued As New Collections.Generic.List(Of String)
        C.OnUi(Sub()
                   oConsole.tmrSerialSyncMonitor.Enabled = False
                   With TableList(212)
                       .AutoSync = True
                       .SchedInfo.ReccurType = CShort(iReccurType)
                       .SchedInfo.SyncStart = #12:00:00 AM#
                       .SchedInfo.SyncEnd = #11:59:00 PM#
                       .SchedInfo.SyncStartMethod = True
                       .SchedInfo.SyncRepeatMethod = True
                       .SchedInfo.RepeatInMinutes = 1
                   End With
                   oConsole.tmrSyncScheduleMonitor.Interval = 200
                   oConsole.mSync_Click(oConsole.mSync, EventArgs.Empty)
               End Sub)
        Thread.Sleep(1500)
        C.OnUi(Sub()
                   oConsole.mSync_Click(oConsole.mSync, EventArgs.Empty)
                   oConsole.tmrSyncScheduleMonitor.Interval = 60000
                   Dim sKey As String = "", iMethod As Integer, iTable As Integer
                   Do
                       GetNextRequestFromTableRequestQueue(sKey, iMethod, iTable)
                       If sKey <> "" Then oQueued.Add(iTable & "/" & iMethod)
                   Loop While sKey <> ""
                   oConsole.tmrSerialSyncMonitor.Enabled = True
               End Sub)
        If sDays.Contains(Today.DayOfWeek.ToString().Substring(0, 3)) Then
            Assert.NotEmpty(oQueued)
            Assert.All(oQueued, Sub(s) Assert.Equal("212/2", s))
        Else
            Assert.Empty(oQueued)
        End If
    End Sub

    'on LN the queue runs although the configuration did not save Serial Sync on
    <Fact>
    Public Sub SerialSyncIsOnForLN()
        Assert.NotEqual("1", C.OnUi(Function() PC.tablequeuetimer & ""))
        Assert.True(C.OnUi(Function() oConsole.mSerial.Checked AndAlso oConsole.tmrSerialSyncMonitor.Enabled))
    End Sub

    'Synchronize All > Full Data queues a full list per table in table order; Serial Sync off
    'empties the queue
    <Fact>
    Public Sub SynchronizeAllQueuesAndSerialOffClears()
        Dim sKey As String = "", iMethod As Integer, iTable As Integer
        C.OnUi(Sub()
                   oConsole.tmrSerialSyncMonitor.Enabled = False
                   oConsole.mFulldata.PerformClick()
                   GetNextRequestFromTableRequestQueue(sKey, iMethod, iTable)
               End Sub)
        Assert.Equal({212, 1}, {iTable, iMethod})
        C.OnUi(Sub()
                   oConsole.mSerial_Click(oConsole.mSerial, EventArgs.Empty)
                   GetNextRequestFromTableRequestQueue(sKey, iMethod, iTable)
                   oConsole.mSerial_Click(oConsole.mSerial, EventArgs.Empty)
               End Sub)
        Assert.Equal("", sKey)
        Assert.True(C.OnUi(Function() oConsole.mSerial.Checked AndAlso oConsole.tmrSerialSyncMonitor.Enabled))
    End Sub

    'a full list whose data never comes fails after the table's sync timeout and frees the queue
    <Fact>
    Public Sub SyncTimeoutFailsTheSync()
        Assert.True(WaitFor(AddressOf Idle, 60))
        Dim sData As String = C.AppDir & "/ERPData/ServiceOrderActivity.csv"
        Dim iMessages As Integer = C.OnUi(Function() ReadMessageBox().Length)
        File.Move(sData, sData & ".off")
        Try
            C.OnUi(Sub()
                       TableList(213).SyncTimeout = 2
                       TableSyncStatus(213) = SyncStatus.ssNotApp
                       TriggerDataCopyJob(213, 1, -1, "")
                   End Sub)
            Assert.True(WaitFor(Function() C.OnUi(Function() TableSyncStatus(213) = SyncStatus.ssFailed), 30))
            Assert.True(Idle())
            Assert.Contains("Sync Time Out occured for BDE: ServiceOrderActivity.", Messages(iMessages))
        Finally
            File.Move(sData & ".off", sData)
            C.OnUi(Sub() TableList(213).SyncTimeout = 600)
        End Try
    End Sub

    'the Java server started at login stops and restarts from its menu; an exit of its own is
    'noticed and logged, and the log menu opens that log
    <Fact>
    Public Sub JavaServerStopRestartAndExit()
        Assert.True(C.OnUi(Function() g_bIsJavaServerStarted))
        C.OnUi(Sub() oConsole.MnuStopJavaServer.PerformClick())
        Assert.True(C.OnUi(Function() g_oJavaServerProcess.HasExited AndAlso Not g_bIsJavaServerStarted AndAlso oConsole.MnuStartJavaServer.Enabled))
        C.OnUi(Sub() oConsole.MnuRestartJavaServer.PerformClick())
        Assert.True(C.OnUi(Function() g_bIsJavaServerStarted AndAlso Not g_oJavaServerProcess.HasExited AndAlso oConsole.MnuStopJavaServer.Enabled))

        Dim iMessages As Integer = C.OnUi(Function() ReadMessageBox().Length)
        Dim dKill As Date = Now.AddSeconds(-1)
        g_oJavaServerProcess.Kill()
        Assert.True(WaitFor(Function() Messages(iMessages).Contains("Java Server has exited"), 20))
        Assert.True(C.OnUi(Function() oConsole.MnuStartJavaServer.Enabled))
        Assert.Contains(Directory.GetFiles(C.AppDir, "JavaServerLog.log", SearchOption.AllDirectories),
                        Function(s) File.GetLastWriteTime(s) >= dKill AndAlso File.ReadAllText(s).Contains("Error in ExecuteJavaServer"))
        C.OnUi(Sub() oConsole.JavaServerLogToolStripMenuItem.PerformClick())
        Dim sViewer As String = Nothing
        For i As Integer = 1 To 20
            sViewer = Array.Find(Directory.GetDirectories("/proc"), Function(d) File.Exists(d & "/cmdline") AndAlso
                                 File.ReadAllText(d & "/cmdline").Contains("Notepad.exe" & vbNullChar & C.AppDir & "\log\JavaServer\"))
            If sViewer IsNot Nothing Then Exit For
            Thread.Sleep(300)
        Next
        Assert.NotNull(sViewer)
        Diagnostics.Process.GetProcessById(CInt(Path.GetFileName(sViewer))).Kill()
        C.OnUi(Sub() oConsole.MnuStartJavaServer.PerformClick())
        Assert.True(C.OnUi(Function() g_bIsJavaServerStarted))
    End Sub
End Class
