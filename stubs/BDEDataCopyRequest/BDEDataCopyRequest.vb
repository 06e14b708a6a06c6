' Stand-in for the ERP back end's publish tool BDEDataCopyRequest.exe, with the back end and the
' Java server behind it. brineTro runs it (ShellProcess.ExecuteBatch) with 13 fields joined by "||"
' (GeneralLN.GetRequestCommandLine): product, table id, method, dsn, ldbp, user, password, bus
' component, log path, instance, implementation type, BDE type, destination timeout.
' Each request is logged to BDERequestLog.log in the log path. Publish list (method 1) and publish
' changes (2) write the table's entity as ControlArea/DataArea XML into the folder that the
' console's file watcher reads: <working directory>\JavaServer\Data\Scheduler (1028) or
' \MobileService (4009). Un-publish (0) writes none. The entity of the table comes from tstables;
' the records from the back end's data, ERPData\<entity>.csv next to this program. Publishing
' changes starts the sync object's server run, un-publishing stops it (ERPData\serverruns.txt,
' shown by the SyncObjStatus.ServerRunsManager stand-in).
Module BDEDataCopyRequest
    Private ReadOnly sDataPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ERPData")

    ' One entity's records: the header holds the field names, "_change" (the change the back end has
    ' not sent as an event yet: create, change, delete or empty) and "<parent entity>.<field>" for a
    ' component's link to its parent record.
    Private Class Table
        Public Name As String
        Public Header() As String
        Public Rows As New List(Of String())

        Public Function Value(ByVal aRow() As String, ByVal sColumn As String) As String
            Dim i As Integer = Array.IndexOf(Header, sColumn)
            Return If(i < 0, "", aRow(i))
        End Function
    End Class

    Private oTables As New List(Of Table)

    Function Main(ByVal aArgs() As String) As Integer
        Dim aField() As String = Split(String.Join(" ", aArgs), "||")
        If aField.Length <> 13 Then
            Console.Error.WriteLine("BDEDataCopyRequest: 13 fields joined by || expected, got " & aField.Length)
            Return 1
        End If
        Dim sLog As String = Path.Combine(aField(8), "BDERequestLog.log")
        Dim aLogged() As String = CType(aField.Clone(), String())
        aLogged(6) = "****"
        Log(sLog, "Request " & String.Join("||", aLogged))
        Try
            Dim sSyncObject As String = "", sEntity As String = ""
            LookUpTable(aField, sSyncObject, sEntity)
            Select Case aField(2)
                Case "0"
                    SetServerRun(sSyncObject, 3)
                    Log(sLog, sEntity & ": changes un-published, nothing sent")
                Case "1"
                    Publish(sLog, aField(0), sEntity, False)
                Case "2"
                    SetServerRun(sSyncObject, 2)
                    Publish(sLog, aField(0), sEntity, True)
                Case Else
                    Throw New ArgumentException("unknown method " & aField(2))
            End Select
            Return 0
        Catch ex As Exception
            Log(sLog, "Request failed: " & ex.Message)
            Return 2
        End Try
    End Function

    Private Sub Log(ByVal sFile As String, ByVal sText As String)
        File.AppendAllText(sFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sText & Environment.NewLine)
    End Sub

    ' The table's sync object (ERP table id) and entity, as the console's database lists them.
    Private Sub LookUpTable(ByVal aField() As String, ByRef sSyncObject As String, ByRef sEntity As String)
        Dim sColumns As String = If(aField(11) = "BStudio", "ERPTableIDBStudio, BDENameBStudio", "ERPTableIDBOLBOR, BDENameBOLBOR")
        Using oConnection As New OdbcConnection("DSN=" & aField(3) & ";UID=" & aField(5) & ";PWD=" & aField(6) & ";")
            oConnection.Open()
            Using oCommand As New OdbcCommand("SELECT " & sColumns & " FROM tstables WHERE tableid = ?", oConnection)
                oCommand.Parameters.AddWithValue("@tableid", CInt(aField(1)))
                Using oReader As OdbcDataReader = oCommand.ExecuteReader()
                    If Not oReader.Read() Then Throw New ArgumentException("table " & aField(1) & " is not in tstables")
                    sSyncObject = Trim(oReader(0).ToString())
                    sEntity = Trim(oReader(1).ToString())
                End Using
            End Using
        End Using
    End Sub

    Private Sub SetServerRun(ByVal sSyncObject As String, ByVal iStatus As Integer)
        Dim sFile As String = Path.Combine(sDataPath, "serverruns.txt")
        Dim oLines As New List(Of String)
        If File.Exists(sFile) Then oLines.AddRange(File.ReadAllLines(sFile))
        oLines.RemoveAll(Function(s) s.StartsWith(sSyncObject & "=", StringComparison.OrdinalIgnoreCase))
        oLines.Add(sSyncObject & "=" & iStatus)
        File.WriteAllLines(sFile, oLines)
    End Sub

    ' Publishing the list writes all records but the deleted as one list event. Publishing changes
    ' writes the changed records as create, delete and change events, one file each (an empty
    ' change event when nothing changed), so that every record takes its event's action. Each file
    ' is the last and only batch; the request log gets a line per file.
    Private Sub Publish(ByVal sLog As String, ByVal sAppln As String, ByVal sEntity As String, ByVal bChanges As Boolean)
        For Each sFile As String In Directory.GetFiles(sDataPath, "*.csv")
            oTables.Add(ReadTable(sFile))
        Next
        Dim oTable As Table = oTables.Find(Function(t) t.Name = sEntity)
        If oTable Is Nothing Then Throw New ArgumentException("the back end has no entity " & sEntity)

        Dim sFolder As String = Path.Combine(Directory.GetCurrentDirectory(), "JavaServer", "Data", If(sAppln = "4009", "MobileService", "Scheduler"))
        Directory.CreateDirectory(sFolder)
        Dim sStamp As String = Now.ToString("yyyyMMddHHmmssfff")
        Dim iFiles As Integer
        For Each sAction As String In If(bChanges, {"create", "delete", "change"}, {"list"})
            Dim oRows As List(Of String()) = oTable.Rows.FindAll(Function(r) If(bChanges, ChangeOf(oTable, r) = sAction, oTable.Value(r, "_change") <> "delete"))
            If bChanges AndAlso oRows.Count = 0 AndAlso Not (sAction = "change" AndAlso iFiles = 0) Then Continue For
            iFiles += 1
            ' a calendar's list comes as a create event: the console replaces its window's days
            Dim sEvent As String = If(sAction = "list" And sEntity = "Calendar_v3", "create", sAction)
            Dim sXMLFile As String = Path.Combine(sFolder, sEntity & "_" & sStamp & "_" & iFiles & ".xml")
            Using oWriter As XmlWriter = XmlWriter.Create(sXMLFile & ".tmp", New XmlWriterSettings With {.Indent = True})
                oWriter.WriteStartElement("BDEEvent")
                oWriter.WriteStartElement("ControlArea")
                oWriter.WriteElementString("eventEntity", sEntity)
                oWriter.WriteElementString("eventAction", sEvent)
                oWriter.WriteElementString("eventHasMoreBatches", "")
                oWriter.WriteEndElement()
                oWriter.WriteStartElement("DataArea")
                For Each aRow As String() In oRows
                    WriteRecord(oWriter, oTable, aRow, sAction, False)
                Next
                oWriter.WriteEndDocument()
            End Using
            ' renamed when complete, so the watcher never reads half a file
            File.Move(sXMLFile & ".tmp", sXMLFile)
            Log(sLog, sEntity & ": " & oRows.Count & " record(s) published as " & sEvent & " event to " & sXMLFile)
        Next
    End Sub

    Private Function ReadTable(ByVal sFile As String) As Table
        Dim oTable As New Table With {.Name = Path.GetFileNameWithoutExtension(sFile)}
        For Each sLine As String In File.ReadAllLines(sFile)
            If sLine.StartsWith("#") OrElse sLine.Trim() = "" Then Continue For
            If oTable.Header Is Nothing Then oTable.Header = sLine.Split(","c) Else oTable.Rows.Add(sLine.Split(","c))
        Next
        Return oTable
    End Function

    ' The components of a record: the records of other entities whose link column
    ' "<entity>.<field>" holds the record's value of that field.
    Private Function Components(ByVal oTable As Table, ByVal aRow() As String) As List(Of KeyValuePair(Of Table, String()))
        Dim oComponents As New List(Of KeyValuePair(Of Table, String()))
        For Each oChild As Table In oTables
            For Each sLink As String In Array.FindAll(oChild.Header, Function(s) s.StartsWith(oTable.Name & "."))
                Dim sKey As String = oTable.Value(aRow, sLink.Substring(oTable.Name.Length + 1))
                For Each aChildRow As String() In oChild.Rows.FindAll(Function(r) oChild.Value(r, sLink) = sKey)
                    oComponents.Add(New KeyValuePair(Of Table, String())(oChild, aChildRow))
                Next
            Next
        Next
        Return oComponents
    End Function

    ' The change that publishing changes sends for a record: its own, "change" when only its
    ' components changed, "" when none.
    Private Function ChangeOf(ByVal oTable As Table, ByVal aRow() As String) As String
        Dim sChange As String = oTable.Value(aRow, "_change")
        If sChange = "" AndAlso Components(oTable, aRow).Exists(Function(c) c.Key.Value(c.Value, "_change") <> "") Then sChange = "change"
        Return sChange
    End Function

    ' Writes one record with its components: in a list those not deleted, in a delete event all
    ' (they go with their parent), in a create or change event the changed ones.
    Private Sub WriteRecord(ByVal oWriter As XmlWriter, ByVal oTable As Table, ByVal aRow() As String, ByVal sAction As String, ByVal bNested As Boolean)
        oWriter.WriteStartElement(oTable.Name)
        For i As Integer = 0 To oTable.Header.Length - 1
            Dim sColumn As String = oTable.Header(i)
            If sColumn = "_change" OrElse aRow(i) = "" Then Continue For
            If sColumn.Contains(".") Then
                ' a component's link: the console takes the key from the enclosing parent record
                If bNested Then Continue For
                sColumn = sColumn.Substring(sColumn.IndexOf("."c) + 1)
            End If
            oWriter.WriteElementString(sColumn, aRow(i))
        Next
        For Each oComponent As KeyValuePair(Of Table, String()) In Components(oTable, aRow)
            Dim sChange As String = oComponent.Key.Value(oComponent.Value, "_change")
            If If(sAction = "list", sChange <> "delete", sAction = "delete" OrElse sChange <> "") Then
                WriteRecord(oWriter, oComponent.Key, oComponent.Value, sAction, True)
            End If
        Next
        oWriter.WriteEndElement()
    End Sub
End Module
