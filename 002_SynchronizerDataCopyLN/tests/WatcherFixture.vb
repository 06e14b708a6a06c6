'The library keeps its state in module globals: the tests run one at a time, against one watcher.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One XMLFileWatcher for application 1028 on a temporary application and log folder, against the
''' seeded database (DSN BSS), with a status callback that records the events.
''' </summary>
Public Class WatcherFixture
    Implements IDisposable

    Public Const RegistryKey As String = "SOFTWARE\SolraLio\CyraFen LN Service Synchronizer"
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "sdcln-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly InboxPath As String = Path.Combine(Root, "app", "JavaServer", "Data", "Scheduler")
    Public ReadOnly LogPath As String = Path.Combine(Root, "log", "ServiceScheduler")
    Public ReadOnly WebPath As String = Path.Combine(Root, "web")
    Private ReadOnly oEvents As New List(Of String)
    Private ReadOnly oSavedValues As New Dictionary(Of String, Object)
    Private oWatcher As SynchronizerDataCopyLN.XMLFileWatcher

    Public Sub New()
        Using oKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(RegistryKey)
            For Each sName As String In {"RetainXML", "WriteSQL"}
                oSavedValues(sName) = oKey.GetValue(sName)
            Next
        End Using
        oWatcher = New SynchronizerDataCopyLN.XMLFileWatcher(SSS("1028"), AddressOf OnStatus)
    End Sub

    'the collection frmConsole.BuildSSSFileCollection builds
    Public Function SSS(ByVal sAppln As String) As Collection
        Dim oColl As New Collection
        oColl.Add(sAppln, "SatelliteAppln")
        oColl.Add("1", "ldbp")
        oColl.Add("BSS", "dsn")
        oColl.Add("bss", "user")
        oColl.Add("bss", "password")
        oColl.Add("bss", "database")
        oColl.Add("127.0.0.1", "DBMachineName")
        oColl.Add(Path.Combine(Root, "log"), "logdirectory")
        oColl.Add(WebPath, "webdirectory")
        oColl.Add(Path.Combine(Root, "app"), "AppPath")
        oColl.Add("0", "implementationtype")
        Return oColl
    End Function

    Private Sub OnStatus(ByVal oColl As Hashtable)
        SyncLock oEvents
            For Each oEntry As DictionaryEntry In oColl
                oEvents.Add(oEntry.Key & "=" & oEntry.Value)
            Next
        End SyncLock
    End Sub

    'the events received since the last call, sorted (a Hashtable has no order)
    Public Function TakeEvents() As String()
        SyncLock oEvents
            Dim aEvents = oEvents.ToArray()
            oEvents.Clear()
            Array.Sort(aEvents, StringComparer.Ordinal)
            Return aEvents
        End SyncLock
    End Function

    Public Sub SetRegistry(ByVal sName As String, ByVal iValue As Integer)
        Using oKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(RegistryKey)
            oKey.SetValue(sName, iValue)
        End Using
    End Sub

    Public Function DataFile(ByVal sName As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", sName)
    End Function

    'publishes the file into the watched folder (renamed in, as a whole) and waits until the watcher has taken it
    Public Sub Drop(ByVal sName As String)
        Dim sTarget As String = Path.Combine(InboxPath, sName)
        File.Copy(DataFile(sName), sTarget & ".part")
        File.Move(sTarget & ".part", sTarget)
        Dim dUntil As Date = Now.AddSeconds(30)
        While File.Exists(sTarget)
            Assert.True(Now < dUntil, sName & " was not taken from " & InboxPath)
            Threading.Thread.Sleep(100)
        End While
    End Sub

    Public Function Execute(ByVal sSQL As String, ByVal ParamArray aValues() As Object) As Object
        Using oConn As New OdbcConnection("DSN=BSS;UID=bss;PWD=bss;")
            oConn.Open()
            Using oCmd = oConn.CreateCommand()
                oCmd.CommandText = sSQL
                For Each oValue In aValues
                    oCmd.Parameters.AddWithValue("?", oValue)
                Next
                Return oCmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Function Rows(ByVal sTable As String, ByVal sOrderNumber As String) As Integer
        Return CInt(Execute("SELECT COUNT(*) FROM " & sTable & " WHERE orno = ?", sOrderNumber))
    End Function

    'before each test: RetainXML and WriteSQL off, no test rows, no order filter, no events, no SQL file
    Public Sub Reset()
        SetRegistry("RetainXML", 0)
        SetRegistry("WriteSQL", 0)
        Execute("DELETE FROM tssoc200 WHERE orno LIKE 'TST%'")
        Execute("DELETE FROM tssoc210 WHERE orno LIKE 'TST%'")
        Execute("DELETE FROM tssoc206 WHERE orno LIKE 'TST%'")
        Execute("UPDATE tstables SET filterflag = 127 WHERE tableid = 212")
        File.Delete(Path.Combine(LogPath, "ServiceOrder_V3_SQLOutput.sql"))
        TakeEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
        Using oKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(RegistryKey)
            For Each oSaved In oSavedValues
                If oSaved.Value Is Nothing Then
                    oKey.DeleteValue(oSaved.Key, False)
                Else
                    oKey.SetValue(oSaved.Key, oSaved.Value)
                End If
            Next
        End Using
        Try
            Directory.Delete(Root, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
