' Drives the console form's operator menus and its status pane. It keeps the calendar day-range
' filter in the tsparameters table, opens a chosen log in Notepad, and starts, stops and restarts
' the Java server. It appends to and scrolls the RTF message pane, flips the RetainXML and
' WriteSQL debug values in the registry, and deletes retained XML and SQL files. Java server state
' is shared through the globals g_oJavaServerProcess, g_bIsJavaServerStarted and
' g_bDidJavaServerExitInternally. Sync state is shared through TableList, indexed by table id, and
' iCurrentFullSyncTableID marks the table that is in a full sync.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmConsole

    ''' <summary>
    ''' Signature of a callback that receives a table id typed as Object.
    ''' </summary>
    Public Delegate Sub ShowSyncObjStatusCallback(ByVal tableid As Object)

    ''' <summary>
    ''' Writes both picker values as whole day counts into tsparameters. The UPDATE has no WHERE
    ''' clause, so every row of that table gets the same two values. Convert.ToInt32 rounds
    ''' fractional values to the nearest integer.
    ''' </summary>
    Private Function SaveCalFilterforLN() As Boolean
        On Error GoTo Err_Trap
        Dim iPastDays, iDaysAhead, n As Integer
        SaveCalFilterforLN = False
        Dim sSQL As String
        Dim temp As Decimal
        temp = DatePickerFrom.Value
        If temp.ToString.Length = 0 Then
            MsgBox(GetI18NString("SLBL0238"), MsgBoxStyle.Critical)
        End If
        iPastDays = Convert.ToInt32(DatePickerFrom.Value)
        iDaysAhead = Convert.ToInt32(DatePickerTo.Value)
        sSQL = "UPDATE tsparameters SET BSSCalFrom =" & iPastDays & ", BSSCalTo =" & iDaysAhead
        n = OdbcExecuteNonQuery(sSQL)
        ' Returning here keeps a successful run from falling through into Err_Trap. Falling
        ' through would raise an error even though the update succeeded.
        Return True
Err_Trap:
        SaveCalFilterforLN = False
        ' Any failure is re-raised with its number offset by 1005, so the caller sees an error
        ' instead of a False result.
        Err.Raise(Err.Number + 1005, "BSSCALFilter", "Could not get the Filter Flag")
        Exit Function
    End Function

    ''' <summary>
    ''' Reads only the first row of tsparameters into the two ByRef arguments. An empty table
    ''' returns False and leaves the caller's values untouched.
    ''' </summary>
    Private Function GetCalFilterforLN(ByRef iPastDays As Integer, ByRef iDaysAhead As Integer) As Boolean
        On Error GoTo Err_Trap
        Dim sSQL As String
        Dim datareader As Odbc.OdbcDataReader
        GetCalFilterforLN = False
        sSQL = "SELECT * FROM tsparameters"
        datareader = getOdbcDataReaderObject(sSQL)
        If Not datareader.HasRows Then datareader.Close() : Exit Function
        datareader.Read()
        ' The column values are late-bound Objects parsed as text. A null or non-numeric value
        ' makes the parse fail and jumps to Err_Trap.
        iPastDays = Integer.Parse(datareader("BSSCalFrom"))
        iDaysAhead = Integer.Parse(datareader("BSSCalTo"))
        datareader.Close()
        Return True
Err_Trap:
        datareader.Close()
        ' The 60-day defaults are set before the error is raised, so a caller that traps the error
        ' still holds usable day counts.
        iPastDays = 60
        iDaysAhead = 60
        GetCalFilterforLN = False
        Err.Raise(Err.Number + 1005, "BSSCALFilter", "Could not get the Filter Flag")
        Exit Function
    End Function

    ''' <summary>
    ''' Builds the full path of the requested log and opens it in Notepad. The base folder depends
    ''' on PC.SatelliteAppln. For example, "4009" with "DBLog" gives
    ''' logdirectory\MobileService\XMLToDBUpdate.log. A name not in the Select leaves sFolder
    ''' pointing at a folder, so File.Exists is False and the generic "Log file not Found" message
    ''' appears.
    ''' </summary>
    Private Sub OpenLogFile(ByVal sLogName As String)
        On Error GoTo ErrHandler
        Dim sLogFileName, sFolder As String
        Dim sType As String = "Log"
        If PC.SatelliteAppln = "1028" Then
            sFolder = PC.logdirectory & "\ServiceScheduler"
        ElseIf PC.SatelliteAppln = "4009" Then
            sFolder = PC.logdirectory & "\MobileService"
        Else
            sFolder = PC.logdirectory
        End If
        Select Case sLogName
            Case "S3AppLog"
                sType = "Application Log"
                sLogFileName = "S3AppLog.log"
                ' The application log always sits directly under logdirectory, whatever subfolder
                ' was chosen above.
                sFolder = PC.logdirectory & "\" & sLogFileName
            Case "BDERequestLog"
                sType = "Request Log"
                sLogFileName = "BDERequestLog.log"
                sFolder = sFolder & "\" & sLogFileName
            Case "DBLog"
                sType = "Database Log"
                sLogFileName = "XMLToDBUpdate.log"
                sFolder = sFolder & "\" & sLogFileName
            Case "JavaServerLog"
                sType = "JavaServer Log"
                sLogFileName = "JavaServerLog.log"
                ' Java server logs are grouped in a folder named by sJSStartedOnDate under the
                ' executable's own directory, not under logdirectory.
                sFolder = My.Application.Info.DirectoryPath & "\log\JavaServer\" & sJSStartedOnDate
                sFolder = sFolder & "\" & sLogFileName
        End Select

        If IO.File.Exists(sFolder) Then
            ' Style 1 opens Notepad in a normal, focused window.
            Shell("Notepad.exe " & sFolder, 1)
        Else
            MsgBox(sType & " file not Found!!", MsgBoxStyle.Information, "Service Synchronizer")
        End If
        Exit Sub
ErrHandler: MsgBox("Unable to show the log file." & Err.Description)
    End Sub

    ''' <summary>
    ''' Each log menu item carries the log name in its Tag, and that value must match one of the
    ''' Case labels in OpenLogFile.
    ''' </summary>
    Private Sub mnuApplicationLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuApplicationLog.Click
        OpenLogFile(mnuApplicationLog.Tag.ToString)
    End Sub

    Private Sub mnuRequestLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRequestLog.Click
        OpenLogFile(mnuRequestLog.Tag.ToString)
    End Sub

    Private Sub mnuDatabaseLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDatabaseLog.Click
        OpenLogFile(mnuDatabaseLog.Tag.ToString)
    End Sub
    Private Sub chkSyncFlag_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSyncFlag.CheckedChanged
        ' The flag is stored on the table record currently shown. While a table is excluded, its
        ' manual full and changed-only sync buttons stay disabled.
        TableList(g_lCurrRecord).ExcludeFromSync = chkSyncFlag.Checked
        cmdFullTable.Enabled = Not chkSyncFlag.Checked
        cmdOnlyChanged.Enabled = Not chkSyncFlag.Checked
    End Sub
    Private Sub MnuStartJavaServer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuStartJavaServer.Click
        WriteToMessageBox(TimeOfDay, "Java Server is starting...", MESSAGE_TYPE.INFORMATION)
        ' Lets the pane repaint the "starting" message before ExecuteJavaServer runs on the UI
        ' thread.
        Application.DoEvents()
        ExecuteJavaServer()
    End Sub
    Private Sub MnuStopJavaServer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuStopJavaServer.Click
        StopJavaServer()
    End Sub
    Private Sub StopJavaServer()
        Try
            ' Set before the shutdown begins, in both paths, so other code that reads this flag
            ' can tell the exit was requested from here.
            g_bDidJavaServerExitInternally = True
            WriteToMessageBox(TimeOfDay, "Java Server is stopping...", MESSAGE_TYPE.INFORMATION)
            Dim objJSStdInWriter As System.IO.StreamWriter
            If Not g_oJavaServerProcess Is Nothing Then
                ' StandardInput is only available when the process was started with redirected
                ' input. Otherwise it throws, and the Catch block kills the process.
                objJSStdInWriter = g_oJavaServerProcess.StandardInput
                objJSStdInWriter.AutoFlush = True
                ' Shutdown is driven purely through console input: an empty line, then "y".
                ' AutoFlush pushes each write to the process at once.
                objJSStdInWriter.Write(Environment.NewLine)
                objJSStdInWriter.Write("y" + Environment.NewLine)
                ' WaitForExit has no timeout, so the form stays blocked until the server process
                ' really ends.
                g_oJavaServerProcess.WaitForExit()
                g_bIsJavaServerStarted = False
                WriteToMessageBox(TimeOfDay, "Java Server is stopped", MESSAGE_TYPE.FALUIRE_OR_ERROR)
                MnuStartJavaServer.Enabled = True
                MnuStopJavaServer.Enabled = False
            End If
        Catch ex As Exception
            g_bDidJavaServerExitInternally = True
            ' Fallback path: the process is killed if it is still running, and the menus and flags
            ' end up in the same state as after a normal stop.
            If Not g_oJavaServerProcess.HasExited Then g_oJavaServerProcess.Kill()
            g_oJavaServerProcess.Close()
            g_bIsJavaServerStarted = False
            MnuStartJavaServer.Enabled = True
            MnuStopJavaServer.Enabled = False
            WriteToMessageBox(TimeOfDay, "Java Server is stopped", MESSAGE_TYPE.FALUIRE_OR_ERROR)
            WriteErrorToLogfile("Java Server process is being terminated as it could not be closed", 5, False)
        End Try
    End Sub
    Private Sub MnuRestartJavaServer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuRestartJavaServer.Click
        ' A stop is attempted only when the server is marked as started. Each DoEvents lets
        ' pending messages and repaints run between the blocking steps.
        If g_bIsJavaServerStarted Then
            StopJavaServer()
        End If
        Application.DoEvents()
        WriteToMessageBox(TimeOfDay, "Java Server is starting...", MESSAGE_TYPE.INFORMATION)
        Application.DoEvents()
        ExecuteJavaServer()
        Application.DoEvents()
    End Sub
    Private Sub JavaServerLogToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles JavaServerLogToolStripMenuItem.Click
        OpenLogFile(CStr(JavaServerLogToolStripMenuItem.Tag))
    End Sub
    ''' <summary>
    ''' Returns new RTF text with sText inserted before the document's closing brace, and leaves the
    ''' control unchanged. For example, the initial "...\fs18 }" is cut one character before its
    ''' last "}", giving "...\fs18". Then sText and " }" are appended. If anything fails, the error
    ''' is logged and the function returns Nothing.
    ''' </summary>
    Public Function AppendToRTF(ByVal sText As String) As String
        Try
            Dim sRTFContent As String
            sRTFContent = txtMessageBoxRTF.Rtf
            sRTFContent = sRTFContent.Substring(0, sRTFContent.LastIndexOf("}") - 1)
            sRTFContent = sRTFContent & sText & " }"
            Return sRTFContent
        Catch ex As Exception
            WriteErrorToLogfile("Error in AppendToRTF: " & ex.Message, 5, False)
        End Try
    End Function
    ''' <summary>
    ''' Starts the message pane with an empty RTF document whose colour table entries 1 to 5 are
    ''' the colours of MESSAGE_TYPE + 1: black, gray, green, red and blue.
    ''' </summary>
    Public Sub InitalizeRTFControl()
        txtMessageBoxRTF.Rtf = "{\rtf1\ansi\deff0{\fonttbl{\f0 Tahoma;}}{\colortbl ;\red0\green0\blue0;\red128\green128\blue128;\red0\green128\blue0;\red255\green0\blue0;\red0\green0\blue255;}\f0\fs18 }"
    End Sub
    ''' <summary>
    ''' Each control's Tag holds the key of its localised caption.
    ''' </summary>
    Public Sub SetI18NLabel_frmConsole()
        lblSchedule.Text = GetI18NString(lblSchedule.Tag)
        lblAutoSync.Text = GetI18NString(lblAutoSync.Tag)
        lblLUTM.Text = GetI18NString(lblLUTM.Tag)
        lblTable.Text = GetI18NString(lblTable.Tag)
        cmdSave.Text = GetI18NString(cmdSave.Tag)
        cmdOnlyChanged.Text = GetI18NString(cmdOnlyChanged.Tag)
        cmdFullTable.Text = GetI18NString(cmdFullTable.Tag)
        Label1.Text = GetI18NString(Label1.Tag)
        Label2.Text = GetI18NString(Label2.Tag)
    End Sub
    ''' <summary>
    ''' Starts the XML file watcher of the data-copy library, which runs on a background thread of
    ''' its own. It reads the login settings of BuildSSSFileCollection and reports each table's
    ''' sync events to UpdateSyncStatusLN.
    ''' </summary>
    Private Sub CreateDataCopyInstance()
        oXMLProcessor = New SynchronizerDataCopyLN.XMLFileWatcher(BuildSSSFileCollection(), AddressOf UpdateSyncStatusLN)
    End Sub
    Private Sub txtMessageBoxRTF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessageBoxRTF.TextChanged
        Try
            ' Moves the caret to the end and scrolls there, so the newest message is always
            ' visible.
            txtMessageBoxRTF.SelectionStart = txtMessageBoxRTF.Text.Length
            txtMessageBoxRTF.ScrollToCaret()
        Catch ex As Exception
            WriteErrorToLogfile("Error in txtMessageBoxRTF_TextChanged: " & ex.Message, 5, False)
        End Try
    End Sub
    Private Sub txtMessageBoxRTF_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles txtMessageBoxRTF.LinkClicked
        Try
            ' The link text is handed to the shell as is, so it opens with whatever program is
            ' registered for it.
            Process.Start(e.LinkText)
        Catch ex As Exception
            MsgBox("Unable to open the log fle!")
        End Try
    End Sub
    Private Sub NotifyAlert_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles NotifyAlert.DoubleClick
        ' Only a minimized window is restored, and then it is maximized. Any other window state is
        ' kept, and the form is brought to the front.
        If WindowState = FormWindowState.Minimized Then
            WindowState = FormWindowState.Maximized
        End If
        Activate()
    End Sub
    Private Sub MnuRetainDataXML_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuRetainDataXML.Click
        Try
            Dim DebugKey As Microsoft.Win32.RegistryKey
            Dim KeyName, sRetain As String
            KeyName = "SOFTWARE\SolraLio\CyraFen LN Service Synchronizer"
            ' The key is opened writable under HKEY_LOCAL_MACHINE. If it cannot be opened, the
            ' call that follows throws, and the empty Catch swallows that with no message.
            DebugKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)

            sRetain = DebugKey.GetValue("RetainXML", "")
            ' Flips the menu check and stores the new state in RetainXML as 1 or 0.
            If Not MnuRetainDataXML.Checked Then
                MnuRetainDataXML.Checked = True
                DebugKey.SetValue("RetainXML", 1)

            Else
                MnuRetainDataXML.Checked = False
                DebugKey.SetValue("RetainXML", 0)

            End If
            DebugKey.Close()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub InitalizeDebugMenu()
        Dim DebugKey As Microsoft.Win32.RegistryKey
        Dim KeyName, sRetain As String
        Try
            KeyName = "SOFTWARE\SolraLio\CyraFen LN Service Synchronizer"
            DebugKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)
            ' A value that does not exist yet is created as 0, so after the first run both
            ' RetainXML and WriteSQL are always present. Only a value that reads as "1" checks its
            ' menu item.
            sRetain = DebugKey.GetValue("RetainXML", "")
            If (sRetain = "") Then
                DebugKey.SetValue("RetainXML", 0)
                sRetain = "0"
            End If
            If (sRetain = "1") Then
                MnuRetainDataXML.Checked = True
            Else
                MnuRetainDataXML.Checked = False
            End If

            sRetain = DebugKey.GetValue("WriteSQL", "")
            If (sRetain = "") Then
                DebugKey.SetValue("WriteSQL", 0)
                sRetain = "0"
            End If
            If (sRetain = "1") Then
                mnuRetainDataSQL.Checked = True
            Else
                mnuRetainDataSQL.Checked = False
            End If
            DebugKey.Close()

        Catch ex As Exception
            WriteErrorToLogfile("InitalizeDebugMenu failed: Unable to Read the Retain XML value from registry!!!", 5, False)
        End Try
    End Sub
    Private Sub MnuClearDataXML_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuClearDataXML.Click
        Dim sPath As String
        Try
            ' Only the two SatelliteAppln values get a backup folder. For any other value sPath
            ' stays Nothing, Len returns 0, and nothing is deleted.
            If (PC.SatelliteAppln = "1028") Then
                sPath = My.Application.Info.DirectoryPath + "\JavaServer\Data\Scheduler\backup"
            ElseIf (PC.SatelliteAppln = "4009") Then
                sPath = My.Application.Info.DirectoryPath + "\JavaServer\Data\MobileService\backup"
            End If
            If (Len(sPath) > 0) Then
                ' Kill deletes every matching file. When no file matches, it throws, and the
                ' failure is only logged.
                Kill(sPath + "\*.xml")
                MsgBox("Files Deleted Successfully", MsgBoxStyle.Information, "Clear XML Data Files")
            End If
        Catch ex As Exception
            WriteErrorToLogfile("MnuClearDataXML_click(): Delete Operation failed. Reason:" + ex.Message, 5, False)
        End Try
    End Sub
    Private Sub mnuRetainDataSQL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRetainDataSQL.Click
        Try
            Dim DebugKey As Microsoft.Win32.RegistryKey
            Dim KeyName, sRetain As String
            KeyName = "SOFTWARE\SolraLio\CyraFen LN Service Synchronizer"
            DebugKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)

            sRetain = DebugKey.GetValue("WriteSQL", "")
            ' Same toggle as the XML menu, but stored in the WriteSQL value.
            If Not mnuRetainDataSQL.Checked Then
                mnuRetainDataSQL.Checked = True
                DebugKey.SetValue("WriteSQL", 1)

            Else
                mnuRetainDataSQL.Checked = False
                DebugKey.SetValue("WriteSQL", 0)

            End If
            DebugKey.Close()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub mnuClearDataSQL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClearDataSQL.Click
        Dim sPath As String
        Try
            ' Uses the same folder choice as OpenLogFile. Because sPath is always set, a delete of
            ' *.sql is always attempted.
            If (PC.SatelliteAppln = "1028") Then
                sPath = PC.logdirectory + "\ServiceScheduler"
            ElseIf (PC.SatelliteAppln = "4009") Then
                sPath = PC.logdirectory + "\MobileService"
            Else
                sPath = PC.logdirectory
            End If
            If (sPath.Length > 0) Then
                Kill(sPath + "\*.sql")
                MsgBox("Files Deleted Successfully", MsgBoxStyle.Information, "Clear SQL Data Files")
            End If
        Catch ex As Exception
            WriteErrorToLogfile("mnuClearDataSQL_Click(): Delete Operation failed. Reason:" + ex.Message, 5, False)
        End Try
    End Sub
    ''' <summary>
    ''' Counts timer ticks for the table in a full sync and fails that sync once the count passes
    ''' its SyncTimeout. For example, with SyncTimeout 3 and the counter starting at 0, ticks 1 to 4
    ''' raise the counter to 4, and tick 5 sees 4 &gt; 3 and times out.
    ''' </summary>
    Private Sub tmrFullSyncTimeout_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrFullSyncTimeout.Tick
        Dim TickCounter As Integer

        ' An id of 0 means no full sync is running.
        If Not iCurrentFullSyncTableID <> 0 Then Exit Sub
        ' A SyncTimeout of 0 turns the timeout off for that table.
        If (TableList(iCurrentFullSyncTableID).SyncTimeout = 0) Then Exit Sub

        TickCounter = TableList(iCurrentFullSyncTableID).TimeOutTickCounter
        ' The counter only advances while the sync is marked alive.
        If (TableList(iCurrentFullSyncTableID).IsSyncAlive = True) Then
            If (TickCounter > TableList(iCurrentFullSyncTableID).SyncTimeout) Then
                WriteToMessageBox(TimeOfDay, "Sync Time Out occured for BDE: " + TableList(iCurrentFullSyncTableID).ERPTableID + ".", MESSAGE_TYPE.FALUIRE_OR_ERROR)
                TableList(iCurrentFullSyncTableID).IsSyncAlive = False
                TableList(iCurrentFullSyncTableID).TimeOutTickCounter = 0
                TickCounter = 0
                ' Releases the table's in-use flag and marks it failed. Clearing the current id
                ' makes later ticks stop at the first check.
                ToggleInUseFlag(iCurrentFullSyncTableID, False)
                UpdateSyncStatus(iCurrentFullSyncTableID, SyncStatus.SYNCSTATUS_FAILED)
                iCurrentFullSyncTableID = 0
                Exit Sub
            Else
                TableList(iCurrentFullSyncTableID).TimeOutTickCounter = TableList(iCurrentFullSyncTableID).TimeOutTickCounter + 1
            End If
        End If
    End Sub
End Class
