Imports System.Data.Odbc
Imports System.Reflection

'The user's side of modal windows while oAction runs: each message box gets the next of aAnswers
'(then OK) and its text is kept; each other window on top goes to the next of aSteps.
Friend Module UiSteps
    ''' <summary>
    ''' The timer is created inside the UI call, so it belongs to the UI thread and keeps ticking
    ''' inside the nested message loops that message boxes and dialogs opened by oAction run. If
    ''' oAction opens no window, it just runs and an empty list comes back.
    ''' </summary>
    Friend Function Modal(ByVal C As ConsoleFixture, ByVal oAction As Action, ByVal aAnswers() As String, ByVal ParamArray aSteps() As Action(Of Form)) As List(Of String)
        Dim oTexts As New List(Of String)
        Dim iAnswer, iStep As Integer
        Dim oLast As Form = Nothing
        Dim bPending As Boolean
        C.OnUi(Sub()
            Dim oTimer As New Windows.Forms.Timer With {.Interval = 150}
            AddHandler oTimer.Tick,
                Sub()
                    ' The last visible modal form in OpenForms is taken as the window on top,
                    ' because a window opened from another one is added after it.
                    Dim oTop As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                    ' bPending stays set until the queued click or step has run, so a second tick
                    ' cannot answer the same box twice or start a step on a window already being
                    ' handled.
                    If oTop Is Nothing OrElse bPending Then Exit Sub
                    'the click runs from the window's queue, so that a window it opens gets its own turn
                    If oTop.GetType().Name = "MessageBoxForm" Then
                        ' The message box keeps its text in a non-public field. If that field is
                        ' not found, the window's title is recorded instead.
                        Dim oField As FieldInfo = oTop.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        oTexts.Add(If(oField Is Nothing, oTop.Text, CStr(oField.GetValue(oTop))))
                        ' Answers past the end of aAnswers become "OK". For example, {"Yes"}
                        ' answers the first box Yes and a second box OK.
                        Dim sAnswer As String = If(iAnswer < aAnswers.Length, aAnswers(iAnswer), "OK")
                        iAnswer += 1
                        ' Clearing oLast lets the window under a closed message box count as new,
                        ' so it can take the next step.
                        oLast = Nothing
                        bPending = True
                        oTop.BeginInvoke(Sub()
                            bPending = False
                            Press(oTop, sAnswer)
                        End Sub)
                    ElseIf oTop IsNot oLast AndAlso iStep < aSteps.Length Then
                        oLast = oTop
                        iStep += 1
                        Dim oStep As Action(Of Form) = aSteps(iStep - 1)
                        bPending = True
                        oTop.BeginInvoke(Sub()
                            bPending = False
                            oStep(oTop)
                        End Sub)
                    End If
                End Sub
            oTimer.Start()
            Try
                ' oAction runs inside the same UI call as the timer, so its modal windows are
                ' answered from the timer's ticks. The Finally block stops the timer even when
                ' oAction throws.
                oAction()
            Finally
                oTimer.Dispose()
            End Try
        End Sub)
        Return oTexts
    End Function

    ''' <summary>
    ''' The search is depth first through nested containers. The mnemonic ampersand is removed
    ''' before comparing, so a button captioned "&amp;Yes" matches "Yes".
    ''' </summary>
    Friend Sub Press(ByVal oParent As Control, ByVal sText As String)
        For Each oControl As Control In oParent.Controls
            If TypeOf oControl Is Button AndAlso oControl.Text.Replace("&", "") = sText Then
                DirectCast(oControl, Button).PerformClick()
                Exit Sub
            End If
            Press(oControl, sText)
        Next
    End Sub

    'calls a member the form keeps to itself, as its handlers do
    Friend Function Run(ByVal oTarget As Object, ByVal sName As String, ByVal ParamArray aArgs() As Object) As Object
        ' Reflection's Invoke copies ByRef results back into aArgs, which is how the tests read
        ' values that a method returns through its parameters. It also returns the method's own
        ' result.
        Return oTarget.GetType().GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(oTarget, aArgs)
    End Function

    ''' <summary>
    ''' ODBC binds "?" markers by position, so aValues must follow the order of the markers in sSql.
    ''' The command runs on the UI thread because it uses the console's own connection.
    ''' </summary>
    Friend Sub Exec(ByVal C As ConsoleFixture, ByVal sSql As String, ByVal ParamArray aValues() As Object)
        C.OnUi(Sub()
            Using oCommand As New OdbcCommand(sSql, g_oBssConn)
                For Each oValue As Object In aValues
                    oCommand.Parameters.AddWithValue("?", oValue)
                Next
                oCommand.ExecuteNonQuery()
            End Using
        End Sub)
    End Sub
End Module

'The console's own jobs as its user runs them.
<Collection("console")>
Public Class ConsoleJobTests
    Private ReadOnly C As ConsoleFixture
    ''' <summary>
    ''' Table 213's settings are put back after the tests that edit them, so later tests and the
    ''' status bar see these values.
    ''' </summary>
    Private Const SEED_213 As String = "UPDATE tstables SET csch = NULL, reqd = 0, batchsize = 100, synctimeout = 600, filterflag = NULL WHERE tableid = 213"

    Public Sub New(ByVal oFixture As ConsoleFixture)
        C = oFixture
    End Sub

    'the user's click on a node of the tree
    Private Function ClickNode(ByVal sNodeKey As String, Optional ByVal aAnswers() As String = Nothing) As List(Of String)
        ' Nodes.Find searches the whole tree, and taking (0) fails when no node has the key. The
        ' node is selected before the protected click handler is called, in the same order as a
        ' real click.
        Return Modal(C, Sub()
            Dim oNode As TreeNode = oConsole.TreeTables.Nodes.Find(sNodeKey, True)(0)
            oConsole.TreeTables.SelectedNode = oNode
            Run(oConsole.TreeTables, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(oNode, MouseButtons.Left, 1, 0, 0))
        End Sub, If(aAnswers, {}))
    End Function

    ''' <summary>
    ''' The scalar is turned into a string so tests can compare it with text. A database NULL fails
    ''' the CStr cast.
    ''' </summary>
    Private Function Db(ByVal sSql As String) As String
        Return CStr(C.Scalar(sSql))
    End Function

    <Fact>
    Public Sub GroupShowsItsTablesAndADoubleClickedRowItsDetails()
        ClickNode("N1.1")
        ' Column 0 holds the table name, 2 the schedule and 7 a record count. The expected counts
        ' come from the database's rows with upd_flag = 0, so the check does not depend on how
        ' many seed rows exist.
        Dim aRows As String() = C.OnUi(Function() oConsole.GridInfo.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value & "|" & r.Cells(2).Value & "|" & r.Cells(7).Value)).ToArray())
        Dim s200 As String = Db("SELECT COUNT(*) FROM tssoc200 WHERE upd_flag = 0"), s210 As String = Db("SELECT COUNT(*) FROM tssoc210 WHERE upd_flag = 0")
        Assert.Equal({"ServiceOrder_V3|HOURLY|" & s200, "ServiceOrderActivity||" & s210}, aRows)
        C.OnUi(Sub()
            ' Row 1 is ServiceOrderActivity, the second table of the group, as the row check above
            ' establishes.
            oConsole.GridInfo.Rows(1).Selected = True
            Run(oConsole.GridInfo, "OnDoubleClick", EventArgs.Empty)
        End Sub)
        Thread.Sleep(1000)
        ' The record count is shown wrapped as "( n )". For example, 4 rows would show "( 4 )".
        Assert.Equal({"ServiceOrderActivity", "( " & s210 & " )", "---", "True"},
                     C.OnUi(Function() {oConsole.lblTCode.Text, oConsole.lblRecords.Text, oConsole.lblSyncObjStatus.Text, CStr(oConsole.FrameDetails.Visible)}))
        'collapsing a group shows its grid again
        C.OnUi(Sub() oConsole.TreeTables.Nodes.Find("N1.1", True)(0).Collapse())
        ' Two rows matches the two tables that the first check found under N1.1.
        Assert.True(C.OnUi(Function() oConsole.GridInfo.Visible AndAlso oConsole.GridInfo.Rows.Count = 2))
    End Sub

    'on LN the calendar filter's days (BSSCalFrom/BSSCalTo) are saved with the table and read back
    <Fact>
    Public Sub SaveWritesTheTableSettings()
        ' CONCAT joins the two calendar days with '|'. The Finally block splits them back apart to
        ' restore tsparameters.
        Dim sCalendar As String = Db("SELECT CONCAT(BSSCalFrom, '|', BSSCalTo) FROM tsparameters")
        Try
            ClickNode("N1.1.2")
            C.OnUi(Sub()
                oConsole.DatePickerFrom.Value = 90
                oConsole.DatePickerTo.Value = 120
                oConsole.txtBatchSize.Text = "250"
                oConsole.txtSyncTimeout.Text = "900"
                oConsole.CheckAutoSync.Checked = True
                oConsole.ComboSchedule.Text = "HOURLY"
                oConsole.optionClosedOrders.Checked = True
                oConsole.txt_ClientBC.Text = "BSS2000"
                oConsole.txt_pubBC.Text = "LN200"
                oConsole.cmdSave.PerformClick()
            End Sub)
            ' The calendar days are read back through GetCalFilterforLN's two ByRef arguments
            ' rather than from the pickers.
            Assert.Equal("90|120", C.OnUi(Function()
                Dim aArgs As Object() = {0, 0}
                Run(oConsole, "GetCalFilterforLN", aArgs)
                Return aArgs(0) & "|" & aArgs(1)
            End Function))
            ' Each setting is traced to a control: CheckAutoSync gives reqd 1, and
            ' optionClosedOrders gives filterflag 79, which is &H4F, the mask the filter theory
            ' pairs with that option.
            Assert.Equal("HOURLY|1|250|900|79|BSS2000|LN200", Db("SELECT CONCAT_WS('|', t.csch, reqd, batchsize, synctimeout, filterflag, BCname, publisherBC) FROM tstables t JOIN S3BCDETAILS b ON b.tableid = t.tableid WHERE t.tableid = 213"))
            'a batch size outside the table's limits (10 to 1000) is refused and nothing is written
            Dim oTexts As List(Of String) = Modal(C, Sub()
                ' 5000 is above the 1000 limit, so the save stops at the message, and batchsize
                ' keeps the 250 written before.
                oConsole.txtBatchSize.Text = "5000"
                oConsole.cmdSave.PerformClick()
            End Sub, {"OK"})
            Assert.Equal({"Batch size for 'ServiceOrderActivity' BDE should be between 10 and 1000"}, oTexts)
            Assert.Equal("250", Db("SELECT batchsize FROM tstables WHERE tableid = 213"))
        Finally
            Exec(C, SEED_213)
            Exec(C, "UPDATE S3BCDETAILS SET BCname = ?, publisherBC = ? WHERE tableid = 213", "BSS1028", "LN100")
            Exec(C, "UPDATE tsparameters SET BSSCalFrom = ?, BSSCalTo = ?", sCalendar.Split("|"c)(0), sCalendar.Split("|"c)(1))
            ' Leaving the edited table asks whether to save. Answering No keeps the values
            ' restored above from being overwritten by what is still in the form.
            ClickNode("N1.1", {"No"})
        End Try
    End Sub

    'a table opened from the grid, its sync timeout edited, a click on another table: the console asks and saves
    <Fact>
    Public Sub ChangingTableAsksToSaveTheEdits()
        Try
            ClickNode("N1.1")
            C.OnUi(Sub()
                oConsole.GridInfo.Rows(1).Selected = True
                Run(oConsole.GridInfo, "OnDoubleClick", EventArgs.Empty)
                oConsole.txtSyncTimeout.Text = "700"
            End Sub)
            ' The only box is the save question. Answering Yes writes the edited timeout before
            ' the console moves to the clicked table.
            Assert.Equal({GetI18NString("SLBL0290")}, ClickNode("N1.1.1", {"Yes"}))
            Assert.Equal("700", Db("SELECT synctimeout FROM tstables WHERE tableid = 213"))
            ' After the save, the details show table N1.1.1.
            Assert.Equal("ServiceOrder_V3", C.OnUi(Function() oConsole.lblTCode.Text))
        Finally
            Exec(C, SEED_213)
            ClickNode("N1.1", {"No"})
        End Try
    End Sub

    'double-click on an expanded group, a client bus component, Save, Yes: every table of the group gets
    'it, the calendar outside the group keeps its own
    <Fact>
    Public Sub GroupDoubleClickAppliesOneClientBusComponentToItsTables()
        Try
            ClickNode("N1.1")
            Dim oTexts As List(Of String) = Modal(C, Sub()
                ' Collapsing and then expanding leaves the group expanded when the double click
                ' arrives.
                oConsole.TreeTables.Nodes.Find("N1.1", True)(0).Collapse()
                oConsole.TreeTables.Nodes.Find("N1.1", True)(0).Expand()
                Run(oConsole.TreeTables, "OnDoubleClick", EventArgs.Empty)
                oConsole.ComboBCApplyToAll.Text = "BSS2000"
                oConsole.cmdSave.PerformClick()
            End Sub, {"Yes"})
            Assert.Equal({"Assign the bus component to all the tables?"}, oTexts)
            ' Rows are ordered by tableid: the group's two tables take BSS2000, and the table
            ' outside the group keeps BSS1028.
            Assert.Equal("BSS2000|BSS2000|BSS1028", Db("SELECT GROUP_CONCAT(BCname ORDER BY tableid SEPARATOR '|') FROM S3BCDETAILS"))
            ' The in-memory table list is updated together with S3BCDETAILS.
            Assert.Equal("BSS2000", C.OnUi(Function() TableList(213).clientBC))
        Finally
            Exec(C, "UPDATE S3BCDETAILS SET BCname = ?, status = 1", "BSS1028")
            ' Refresh reloads the in-memory tables from the rows just reset.
            C.OnUi(Sub() oConsole.mRefresh.PerformClick())
        End Try
    End Sub

    'closing the window, answered No, keeps the in-use flags; Reset clears them
    <Fact>
    Public Sub ResetClearsTheInUseFlags()
        Exec(C, "UPDATE tstables SET in_use = 1")
        ' All three rows were set in use, so a sum of 3 after answering No shows that the
        ' cancelled close left the flags alone.
        Assert.Equal({GetI18NString("SLBL0358")}, Modal(C, Sub() oConsole.Close(), {"No"}))
        Assert.Equal("3", Db("SELECT SUM(in_use) FROM tstables"))
        ' Reset shows two boxes: the confirmation, answered Yes, and then the result, answered OK.
        Dim oTexts As List(Of String) = Modal(C, Sub() oConsole.mReset.PerformClick(), {"Yes", "OK"})
        Assert.Equal(2, oTexts.Count)
        Assert.Equal("0", Db("SELECT SUM(in_use) FROM tstables"))
    End Sub

    <Fact>
    Public Sub ClearAuditTablesEmptiesThem()
        ' One statement inserts two rows, and the two values fill its markers in order.
        Exec(C, "INSERT INTO tssoc200_audit (orno, upd_flag) VALUES (?, 1), (?, 1)", "SO0000001", "SO0000002")
        Exec(C, "INSERT INTO tssoc210_audit (orno, acln, upd_flag) VALUES (?, 10, 1)", "SO0000001")
        Modal(C, Sub() oConsole.mAudit.PerformClick(), {"Yes", "OK"})
        Assert.Equal("0", Db("SELECT (SELECT COUNT(*) FROM tssoc200_audit) + (SELECT COUNT(*) FROM tssoc210_audit)"))
    End Sub

    <Fact>
    Public Sub RefreshReloadsTheTablesFromTheDatabase()
        Try
            Exec(C, "UPDATE tstables SET reqd = 1 WHERE tableid = 213")
            C.OnUi(Sub() oConsole.mRefresh.PerformClick())
            ' reqd = 1 in the database becomes AutoSync in memory only through Refresh. The node
            ' check shows that the tree was rebuilt with the table still in it.
            Assert.True(C.OnUi(Function() TableList(213).AutoSync AndAlso oConsole.TreeTables.Nodes.Find("N1.1.2", True).Length = 1))
        Finally
            Exec(C, SEED_213)
            C.OnUi(Sub() oConsole.mRefresh.PerformClick())
        End Try
    End Sub

    'the check marks of Settings go into the .sss when the console closes (UpdatePC(UI_SETTINGS), SaveConfiguration)
    <Fact>
    Public Sub SettingsCheckMarksAreSavedToTheConfiguration()
        Dim sFile As String = C.AppDir & "/lib/bss.sss"
        ' Each run flips both menu items and writes the configuration, so running it a second time
        ' in Finally brings the file back to the fixture's autologin=1.
        Dim oToggleAndSave As Action = Sub()
                                           oConsole.mSync.PerformClick()
                                           oConsole.mLogin.PerformClick()
                                           UpdatePC(UI_SETTINGS)
                                           SaveConfiguration(LoginFileName)
                                       End Sub
        Try
            C.OnUi(oToggleAndSave)
            Dim aLines As String() = File.ReadAllLines(sFile)
            Assert.Contains("timer=1", aLines)
            Assert.Contains("autologin=0", aLines)
            'the grid's column widths, one value a column
            Assert.Equal(C.OnUi(Function() oConsole.GridInfo.Columns.Count), aLines.Single(Function(l) l.StartsWith("gridcols=")).Split(","c).Length)
            Assert.EndsWith(GetI18NString("SLBL0446"), C.OnUi(Function() oConsole.StatusBarBss.Items(5).Text))
        Finally
            C.OnUi(oToggleAndSave)
        End Try
        Assert.Contains("autologin=1", File.ReadAllLines(sFile))
    End Sub

    'Generate XML: each table's file in JavaServer\XML goes into the company's web folder wrapped in VOMasterData
    <Fact>
    Public Sub XmlOfEachTableGoesWrappedIntoTheWebFolder()
        Dim sWeb As String = Path.Combine(C.AppDir, "web"), sSource As String = Path.Combine(C.AppDir, "JavaServer", "XML", "tssoc200.xml")
        Directory.CreateDirectory(Path.GetDirectoryName(sSource))
        File.WriteAllText(sSource, "<tssoc200/>")
        Dim sCompany As String = C.OnUi(Function() CStr(BSS_ERPCompany))
        Directory.CreateDirectory(Path.Combine(sWeb, sCompany))
        ' PC is shared by every test, so the web folder is saved here and put back in Finally.
        Dim sSaved As String = C.OnUi(Function() PC.webdirectory)
        Try
            C.OnUi(Sub()
                       PC.webdirectory = sWeb
                       GeneralLN.GenerateXMLFileForSMS()
                   End Sub)
            ' Exactly one tssoc200-*.xml file is expected in the company folder. The check after
            ' it shows that the source file does not remain in JavaServer\XML.
            Dim aMade() As String = Directory.GetFiles(Path.Combine(sWeb, sCompany), "tssoc200-*.xml")
            Assert.Single(aMade)
            Assert.StartsWith("<VOMasterData COMP=""" & sCompany & """", File.ReadAllText(aMade(0)))
            Assert.False(File.Exists(sSource))
        Finally
            C.OnUi(Sub() PC.webdirectory = sSaved)
            Directory.Delete(sWeb, True)
        End Try
    End Sub

    'bolding every table passes over a table whose node key is not in the tree
    <Fact>
    Public Sub BoldingAllTablesPassesOverAKeyWithoutNode()
        Dim oBold As Func(Of Boolean) = Function() oConsole.TreeTables.Nodes.Find("N1.1.1", True)(0).NodeFont.Bold
        C.OnUi(Sub()
                   ' N9.9 matches no node. Bolding must go past it and still bold N1.1.1.
                   TableList(1).NodeKey = "N9.9"
                   oConsole.HandleBoldingOfBssTree(128, True)
               End Sub)
        Try
            Assert.True(C.OnUi(oBold))
        Finally
            C.OnUi(Sub()
                       TableList(1).NodeKey = Nothing
                       ' Calling the same routine with False must take the bold off again, which
                       ' the check after the Finally block confirms.
                       oConsole.HandleBoldingOfBssTree(128, False)
                   End Sub)
        End Try
        Assert.False(C.OnUi(oBold))
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgram()
        Dim sTitle As String = Nothing
        ' The About window is not a message box, so it receives the step, which records its type
        ' name and presses OK.
        Modal(C, Sub() oConsole.mBaaNSS.PerformClick(), {}, Sub(f)
            sTitle = f.GetType().Name
            Press(f, "OK")
        End Sub)
        Assert.Equal("frmAboutBSS", sTitle)
    End Sub

    'alerts go to the alert window (its tray menu item is off on LN); the tray menu's Exit asks first
    <Fact>
    Public Sub AlertWindowAndTrayIcon()
        ' The alert is written and then read back through the alert box routines on the UI thread.
        C.OnUi(Sub() WriteToAlertBox(Now, "Disk almost full"))
        Assert.Contains("Disk almost full", C.OnUi(Function() ReadAlertBox()))
        Assert.False(C.OnUi(Function() oConsole.ShowAlertsToolStripMenuItem.Enabled))
        Dim oTexts As List(Of String) = Modal(C, Sub() oConsole.ExitToolStripMenuItem.PerformClick(), {"No"})
        Assert.Equal({GetI18NString("SLBL0358")}, oTexts)
        ' Answering No to the exit question leaves the console visible.
        Assert.True(C.OnUi(Function() oConsole.Visible))
    End Sub

    'Tools > Logs: a log that exists opens in Notepad.exe (the stand-in), a missing one gives a message
    <Fact>
    Public Sub LogsOpenInTheViewerOrReportAMissingFile()
        Dim sFolder As String = C.AppDir & "/log/ServiceScheduler"
        Directory.CreateDirectory(sFolder)
        File.AppendAllText(sFolder & "/XMLToDBUpdate.log", "")
        ' An existing log opens without any message box, so the list of box texts is empty.
        Assert.Empty(Modal(C, Sub() oConsole.mnuDatabaseLog.PerformClick(), {}))
        Dim sViewer As String = Nothing
        ' /proc is polled up to 20 times at 200 ms, about four seconds. In cmdline the arguments
        ' are separated by NUL characters, so the program and the log path are joined by
        ' vbNullChar.
        For i As Integer = 1 To 20
            For Each sProc As String In Directory.GetDirectories("/proc")
                Try
                    If File.ReadAllText(sProc & "/cmdline").Contains("Notepad.exe" & vbNullChar & PC.logdirectory & "\ServiceScheduler\XMLToDBUpdate.log") Then sViewer = sProc
                Catch
                    'not a process, or it has ended
                End Try
            Next
            If sViewer IsNot Nothing Then Exit For
            Thread.Sleep(200)
        Next
        Assert.NotNull(sViewer)
        ' Substring(6) drops "/proc/", leaving the process id.
        Process.GetProcessById(CInt(sViewer.Substring(6))).Kill()
        Dim sRequestLog As String = sFolder & "/BDERequestLog.log"
        ' The request log is moved aside so that the menu finds it missing. Finally moves it back.
        If File.Exists(sRequestLog) Then File.Move(sRequestLog, sRequestLog & ".aside")
        Try
            Assert.Equal({"Request Log file not Found!!"}, Modal(C, Sub() oConsole.mnuRequestLog.PerformClick(), {"OK"}))
        Finally
            If File.Exists(sRequestLog & ".aside") Then File.Move(sRequestLog & ".aside", sRequestLog)
        End Try
    End Sub

    'Settings > Debug: Retain Data XML/SQL flip RetainXML/WriteSQL in the program's key; Clear deletes the kept files
    <Fact>
    Public Sub DebugMenuKeepsItsFlagsInTheRegistryAndClearsKeptFiles()
        Dim sKey As String = "SOFTWARE\SolraLio\CyraFen LN Service Synchronizer"
        ' Both values are read as "RetainXML|WriteSQL". The key must already exist, since
        ' OpenSubKey returns Nothing for a missing key.
        Dim Flags As Func(Of String) = Function()
            Dim oKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sKey)
            Return oKey.GetValue("RetainXML") & "|" & oKey.GetValue("WriteSQL")
        End Function
        Dim sBefore As String = Flags()
        C.OnUi(Sub()
            oConsole.MnuRetainDataXML.PerformClick()
            oConsole.mnuRetainDataSQL.PerformClick()
        End Sub)
        Dim sAfter As String = Flags()
        C.OnUi(Sub()
            oConsole.MnuRetainDataXML.PerformClick()
            oConsole.mnuRetainDataSQL.PerformClick()
        End Sub)
        ' Each pair of clicks flips both flags, so the check holds from either starting state. For
        ' example, "0|0" becomes "1|1", and the second pair of clicks returns it to sBefore.
        Assert.Equal(If(sBefore = "0|0", "1|1", "0|0"), sAfter)
        Assert.Equal(sBefore, Flags())
        Dim sXml As String = C.AppDir & "/JavaServer/Data/Scheduler/backup"
        Dim sSql As String = C.AppDir & "/log/ServiceScheduler"
        Directory.CreateDirectory(sXml)
        Directory.CreateDirectory(sSql)
        File.WriteAllText(sXml & "/kept1.xml", "<a/>")
        File.WriteAllText(sXml & "/kept2.xml", "<a/>")
        File.WriteAllText(sSql & "/kept.sql", "select 1;")
        Dim oTexts As List(Of String) = Modal(C, Sub()
            oConsole.MnuClearDataXML.PerformClick()
            oConsole.mnuClearDataSQL.PerformClick()
        End Sub, {"OK", "OK"})
        ' Each Clear shows one box, so two OK answers are needed.
        Assert.Equal({"Files Deleted Successfully", "Files Deleted Successfully"}, oTexts)
        Assert.Empty(Directory.GetFiles(sXml, "*.xml"))
        Assert.Empty(Directory.GetFiles(sSql, "*.sql"))
    End Sub

    <Fact>
    Public Sub StatusBarShowsTheConnection()
        ' Only the first five panels are read. Panel 0 shows the configuration file name and panel
        ' 1 the machine name, both in upper case.
        Dim aTexts As String() = C.OnUi(Function() oConsole.StatusBarBss.Items.Cast(Of ToolStripItem).Take(5).Select(Function(i) i.Text).ToArray())
        Assert.Equal("BSS.SSS", aTexts(0))
        Assert.Equal("LOCALHOST", aTexts(1))
        Assert.Contains(UCase(BSS_Database), aTexts(2))
        Assert.Contains("100", aTexts(4))
    End Sub

    'the order filter options and the masks stored in tstables.filterflag, both ways
    <Theory>
    <InlineData(&H7F, "optionAllOrders")>
    <InlineData(&H5F, "optionCostedOrders")>
    <InlineData(&H4F, "optionClosedOrders")>
    <InlineData(&H47, "optionCompletedOrders")>
    Public Sub OrderFilterOptionsAndMasks(ByVal iMask As Integer, ByVal sOption As String)
        Dim aResult As Object() = C.OnUi(Function()
            ' The filter routines work on the current record, so it is pointed at table 212 and
            ' restored before returning.
            Dim iKeep As Integer = g_lCurrRecord
            g_lCurrRecord = 212
            Run(oConsole, "InitializeFilterValues", iMask)
            Dim bChecked As Boolean = DirectCast(oConsole.GetType().GetProperty(sOption, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oConsole), RadioButton).Checked
            Dim oSum As Object = Run(oConsole, "SumFilterFlags")
            g_lCurrRecord = iKeep
            Return New Object() {bChecked, oSum}
        End Function)
        Assert.True(CBool(aResult(0)))
        ' Setting an option from the mask and summing it back must give the same mask. For
        ' example, &H4F checks optionClosedOrders and sums back to &H4F.
        Assert.Equal(iMask, CInt(aResult(1)))
    End Sub

    <Theory>
    <InlineData("", "Batch Size cannot be empty!")>
    <InlineData("ten", "value for the Batch size should be numeric")>
    <InlineData("0", "value for the Batch size should be greater than '0'")>
    <InlineData("9", "Batch size for 'X' BDE should be between 10 and 1000")>
    <InlineData("1001", "Batch size for 'X' BDE should be between 10 and 1000")>
    <InlineData("10", Nothing)>
    <InlineData("1000", Nothing)>
    Public Sub BatchSizeMustLieWithinTheTablesLimits(ByVal sBatch As String, ByVal sMessage As String)
        Dim sReturn As String = Nothing
        ' The current record is set to 213 because the limits checked are that table's 10 to 1000.
        ' "X" is the table name placed in the message.
        Dim bValid As Boolean = C.OnUi(Function()
            Dim iKeep As Integer = g_lCurrRecord
            g_lCurrRecord = 213
            Dim bResult As Boolean = HandleBatchSizeValidation(sBatch, "X", sReturn)
            g_lCurrRecord = iKeep
            Return bResult
        End Function)
        ' A Nothing message marks a valid size: the call returns True and leaves sReturn as
        ' Nothing. Both limits, 10 and 1000, are accepted, while 9 and 1001 are refused.
        Assert.Equal(sMessage Is Nothing, bValid)
        Assert.Equal(sMessage, sReturn)
    End Sub
End Class
