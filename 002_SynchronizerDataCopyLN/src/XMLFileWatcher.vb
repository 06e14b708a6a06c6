''' <summary>
''' Takes the XML files that the Java server publishes into &lt;AppPath&gt;\JavaServer\Data\Scheduler (1028) or
''' \MobileService (4009) one at a time through XMLToDBUpdate, then moves each to backup\ (registry RetainXML = 1)
''' or deletes it. Runs on a background thread, so it stops with the program.
''' </summary>
Public Class XMLFileWatcher
    Private oXMLToDBUpdate As New XMLToDBUpdate
    Private sWatchPath As String

    Public Sub New(ByVal oSSSFile As Collection, ByVal oStatusCallBack As StatusCallBack)
        Dim sLogDirectory As String = oSSSFile.Item("logdirectory")
        Dim sAppln As String = oSSSFile.Item("SatelliteAppln")
        Select Case sAppln
            Case "1028"
                g_LOGPATH = Path.Combine(sLogDirectory, "ServiceScheduler")
            Case "4009"
                g_LOGPATH = Path.Combine(sLogDirectory, "MobileService")
            Case Else
                g_LOGPATH = sLogDirectory
        End Select
        Directory.CreateDirectory(g_LOGPATH)
        g_oStatusCallBack = oStatusCallBack
        sWatchPath = Path.Combine(oSSSFile.Item("AppPath"), "JavaServer", "Data", If(sAppln = "4009", "MobileService", "Scheduler"))
        Directory.CreateDirectory(Path.Combine(sWatchPath, "backup"))

        If oXMLToDBUpdate.Initalize(oSSSFile) Then
            Dim oThread As New Threading.Thread(AddressOf WatchFolder)
            oThread.IsBackground = True
            oThread.Start()
        End If
    End Sub

    Private Sub WatchFolder()
        Dim aFiles() As FileInfo
        Do
            Try
                'oldest first, so that batches and events are applied in the order they were published
                aFiles = New DirectoryInfo(sWatchPath).GetFiles("*.xml")
                Array.Sort(aFiles, Function(a As FileInfo, b As FileInfo) If(a.LastWriteTimeUtc = b.LastWriteTimeUtc, String.CompareOrdinal(a.Name, b.Name), a.LastWriteTimeUtc.CompareTo(b.LastWriteTimeUtc)))
                For Each oFile As FileInfo In aFiles
                    ProcessFile(oFile.FullName)
                Next
            Catch ex As Exception
                WriteToLogFile("Error in XMLFileWatcher reading " & sWatchPath & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            End Try
            Threading.Thread.Sleep(1000)
        Loop
    End Sub

    Private Sub ProcessFile(ByVal sFile As String)
        Dim oXML As New Xml.XmlDocument
        Try
            oXML.Load(sFile)
            oXMLToDBUpdate.UpdateDatabseFromXML(oXML)
        Catch ex As Exception
            WriteToLogFile("Error in XMLFileWatcher reading " & sFile & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try
        Try
            If RetainXML() Then
                File.Copy(sFile, Path.Combine(sWatchPath, "backup", Path.GetFileName(sFile)), True)
            End If
            File.Delete(sFile)
        Catch ex As Exception
            WriteToLogFile("Error in XMLFileWatcher removing " & sFile & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try
    End Sub

    'the console's Retain XML menu (frmConsole InitalizeDebugMenu) keeps the value under this key
    Private Function RetainXML() As Boolean
        Using oKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\SolraLio\CyraFen LN Service Synchronizer")
            Return oKey IsNot Nothing AndAlso CStr(oKey.GetValue("RetainXML", "")) = "1"
        End Using
    End Function
End Class
