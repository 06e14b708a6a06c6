' Runs data-copy requests for the tables of the LN back end. Callers queue requests, a timer takes
' them one at a time, and HandleSynchronizing marks the table in use, flags its rows before a full
' list, builds a "||"-separated command line and runs it. DoUpdateEventsForLN later turns status
' events into timeout resets, completion and timestamps. Around this sit ODBC helpers on the
' shared connection g_oBssConn, console helpers for the bus-component combos, batch-size
' validation, XML wrapping for the web directory, and login settings kept in the registry. The
' queue and lCurrentRequestID are shared state, so a request must be dequeued before
' HandleSynchronizing runs it. Option Compare Text makes the string tests with = and Select Case
' here case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Data.Odbc

Imports System.Windows.Forms
Imports SynchronizerDataCopyLN.ClrCreateSQLFile
Imports System.Reflection


Module GeneralLN

#Region "Variables and Constants"

    ''' <summary>
    ''' Goes between the fields of the command line that GetRequestCommandLine builds.
    ''' </summary>
    Private Const sArgumentSeperator As String = "||"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Builds the command line that HandleSynchronizing hands to ExecuteBatch. The log subfolder
    ''' depends on the satellite application, and any other application leaves it empty. An
    ''' implementation type other than "0" or "1" gets an empty string back.
    ''' </summary>
    Public Function buildCommandLineForLN(ByVal iMethod As Integer, Optional ByVal tableid As Int32 = 0) As String
        On Error GoTo ErrHnd

        Dim iTableID As Integer : Dim sLogPath As String = ""
        Dim sBDEtype As String, sSpCommand As String = ""

        If PC.SatelliteAppln = "1028" Then sLogPath = PC.logdirectory & "\ServiceScheduler"
        If PC.SatelliteAppln = "4009" Then sLogPath = PC.logdirectory & "\MobileService"
        iTableID = tableid
        Dim sMethodLable As String = GeneralLN.getMethodLable(iMethod)

        ' The table's own BDE type is used only under implementation type "1"; type "0" passes the
        ' fixed class "BOLBOR" instead.
        sBDEtype = TableList(tableid).BDEType

        If PC.ImplimentationType = "0" Then
            ' Nothing, unlike an empty string, tells HandleSynchronizing to call
            ' BuildCommandLineForCalendar instead of ExecuteBatch.
            If tableid = 215 Then Return (Nothing) ' Exception of Coding for TstTransactionTypes
            sSpCommand = GeneralLN.GetRequestCommandLine("BOLBOR", tableid, iMethod, sLogPath)
        ElseIf PC.ImplimentationType = "1" Then

            sSpCommand = GeneralLN.GetRequestCommandLine(sBDEtype, tableid, iMethod, sLogPath)
        End If


        Return sSpCommand

ErrHnd:
    End Function


    ''' <summary>
    ''' Gives the label that HandleSynchronizing shows in its "requested for BDE" message; any
    ''' method outside 0 to 2 gets an empty label.
    ''' </summary>
    Public Function getMethodLable(ByVal iMeth As Integer) As String
        Dim sRetValue As String = ""
        If iMeth = 0 Then
            sRetValue = "UnPublish Changes"
        ElseIf iMeth = 1 Then
            sRetValue = "Publish List"
        ElseIf iMeth = 2 Then
            sRetValue = "Publish Changes"
        End If

        Return sRetValue

    End Function

    ''' <summary>
    ''' Reads e_cnt for one table. A NULL count comes back from getOdbcExecuteScalarObject as "",
    ''' Integer.Parse then raises, and the handler logs it and returns 1; any other failure also
    ''' returns 1.
    ''' </summary>
    Private Function getReturnValueFromTstables(ByVal sTblId As String) As Integer
        Dim sSql As String

        Try
            sSql = "select e_cnt from tstables where tableid=" & Integer.Parse(sTblId)

            Dim sCnt As String = getOdbcExecuteScalarObject(sSql)
            Return Integer.Parse(sCnt)

        Catch ex As Exception
            Dim currentMethod As MethodBase = MethodInfo.GetCurrentMethod()
            Dim sMsg As String = "Error at " & currentMethod.Name & " " & Err.Description
            WriteErrorToLogfile(sMsg, 5, False)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Walks table ids 1 to 328 and wraps each table's XML file, if present, for the company's web
    ''' directory. The source file is deleted only after its wrapped copy was written, so a failed
    ''' table keeps its file for the next run.
    ''' </summary>
    Public Sub GenerateXMLFileForSMS()
        On Error GoTo ErrHnd
        Dim i As Integer
        Dim sFileName As String, sTableName As String, sXMLFullPath As String
        For i = 1 To 328

            sTableName = TableList(i).TableName
            sXMLFullPath = My.Application.Info.DirectoryPath & "\JavaServer\XML\" & sTableName & ".xml"

            Dim sWebDirPath As String
            sWebDirPath = PC.webdirectory & "\" & BSS_ERPCompany
            ' The web directory is checked inside the loop, so a missing directory stops the whole
            ' run at the first table, before any file is touched.
            If Not System.IO.Directory.Exists(sWebDirPath) Then WriteToMessageBox(TimeOfDay, "ERROR in creating XML! web Directory invalid", MESSAGE_TYPE.FALUIRE_OR_ERROR) : Exit Sub

            If System.IO.File.Exists(sXMLFullPath) Then
                If MakeFileWithSMSTags(sXMLFullPath, sTableName) Then
                    System.IO.File.Delete(sXMLFullPath)
                Else
                    WriteToMessageBox(TimeOfDay, "XML generation for " & sTableName & " Failed!", MESSAGE_TYPE.FALUIRE_OR_ERROR)
                End If
            End If
        Next i

        Exit Sub
ErrHnd:
        MsgBox(Err.Description)

    End Sub

    ''' <summary>
    ''' Writes a copy of the file inside a VOMasterData root that carries the company and a compact
    ''' timestamp, and returns False on any I/O error. AppendAllText adds to an existing file, so
    ''' two runs for one table within the same second end up in one file.
    ''' </summary>
    Private Function MakeFileWithSMSTags(ByVal i_sFileName As String, ByVal sTblname As String) As Boolean

        On Error GoTo ErrHnd

        Dim sCurrFileName As String, sOriginalData As String, sFileData As String
        ' The name has the form table-date time.xml, with the time in getDate's "FileName" form,
        ' so each run makes a new file unless runs share a second.
        sCurrFileName = PC.webdirectory & "\" & BSS_ERPCompany & "\" & sTblname & "-" & getDate("FileName") & ".xml"
        sFileData = "<VOMasterData COMP=" & Chr(34) & BSS_ERPCompany & Chr(34) & " TIME=" & Chr(34) & getDate("Attribute") & Chr(34) & ">"

        sOriginalData = System.IO.File.ReadAllText(i_sFileName)
        sFileData = sFileData & sOriginalData & "</VOMasterData>"
        System.IO.File.AppendAllText(sCurrFileName, sFileData)

        Return True
ErrHnd:
        Return False

    End Function

    ''' <summary>
    ''' Builds the current local time with two-digit month, day, hour, minute and second; the
    ''' four-digit year is never padded. At 9:05:03 the "FileName" form ends in "09-05-03", while
    ''' any other argument gives one digit run ending in "090503". Each field reads Now on its own,
    ''' so a call that crosses a second boundary can mix two instants.
    ''' </summary>
    Private Function getDate(ByVal i_sForUseIn As String) As String
        Dim sRetVal As String = ""
        Dim sMonth As String = "", sDay As String = "", sYear As String = ""
        Dim sHour As String = "", sMinute As String = "", sSec As String = ""

        sDay = Now.Day
        If Len(sDay.ToString) = 1 Then sDay = "0" & Now.Day.ToString Else sDay = Now.Day.ToString

        sMonth = Now.Month
        If Len(sMonth.ToString) = 1 Then sMonth = "0" & Now.Month.ToString Else sMonth = Now.Month.ToString

        sYear = Now.Year
        If Len(sYear.ToString) = 1 Then sYear = "0" & Now.Year.ToString Else sYear = Now.Year.ToString

        sHour = Now.Hour
        If Len(sHour.ToString) = 1 Then sHour = "0" & Now.Hour.ToString Else sHour = Now.Hour.ToString

        sMinute = Now.Minute
        If Len(sMinute.ToString) = 1 Then sMinute = "0" & Now.Minute.ToString Else sMinute = Now.Minute.ToString

        sSec = Now.Second
        If Len(sSec.ToString) = 1 Then sSec = "0" & Now.Second.ToString Else sSec = Now.Second.ToString

        ' Option Compare Text makes this match "filename" in any case.
        If i_sForUseIn = "FileName" Then
            sRetVal = sYear & "-" & sMonth & "-" & sDay & " " & sHour & "-" & sMinute & "-" & sSec
        Else
            sRetVal = sYear & sMonth & sDay & sHour & sMinute & sSec
        End If

        Return sRetVal

    End Function

#End Region

#Region "Form control"

    ''' <summary>
    ''' Gives every child table of a tree node the bus component chosen in the console's
    ''' apply-to-all combo. It updates S3BCDETAILS with that name, the satellite application and
    ''' status 0, and copies the name into TableList so the console matches the database.
    ''' </summary>
    Public Sub AssignClientBCToChilds(ByVal sNodeKey As String)
        Dim myDataSet As New DataSet
        On Error GoTo ErrHnd
        Dim selectCommand As String = "Select tableid from tstreenodes where parentnode =N'" & Replace(sNodeKey, "'", "''") & "'"
        Dim myDataAdapter As New OdbcDataAdapter(selectCommand, g_oBssConn)
        ' The node's child ids are all loaded into memory first, so the updates below run while no
        ' reader is open on the shared connection.
        myDataAdapter.Fill(myDataSet)

        myDataAdapter = Nothing

        Dim readerObj As DataTableReader = myDataSet.CreateDataReader
        Dim itabID As Integer
        While (readerObj.Read())
            itabID = Integer.Parse(readerObj("tableid").ToString())
            ' A child row with table id 0 is skipped and gets no update.
            If itabID <> 0 Then
                selectCommand = "update S3BCDETAILS set BCname= " & QuotedString(oConsole.ComboBCApplyToAll.Text) & ",ProductID=" & QuotedString(PC.SatelliteAppln) & ",status= 0 where tableid =" & itabID
                OdbcExecuteNonQuery(selectCommand)
                TableList(itabID).clientBC = oConsole.ComboBCApplyToAll.Text
            End If
        End While
        readerObj.Close()
        Exit Sub
ErrHnd:

        Dim currentMethod As MethodBase = MethodInfo.GetCurrentMethod()
        Dim sMsg As String = "Error at " & currentMethod.Name & " " & Err.Description
        WriteErrorToLogfile(sMsg, 5, False)
        If Not readerObj Is Nothing Then readerObj.Close()

    End Sub
    ''' <summary>
    ''' Refills combo 1 with the client bus-component names or combo 2 with the publisher ones, and
    ''' skips blank entries. Any other value does nothing. The typed text is saved before
    ''' Items.Clear and put back afterwards, so a refill keeps the user's entry.
    ''' </summary>
    Public Sub PopulateBCCombo(ByVal iWhichCombo As Integer)
        Dim readerObj As OdbcDataReader
        On Error GoTo ErrHnd

        Dim strSql, lastItem As String

        If iWhichCombo = 1 Then
            lastItem = oConsole.txt_ClientBC.Text
            oConsole.txt_ClientBC.Items.Clear()

            strSql = "Select distinct BCname from S3BCDETAILS"
            readerObj = getOdbcDataReaderObject(strSql)

            Do While readerObj.Read()
                If Len(Trim(readerObj("BCname").ToString())) = 0 Then : GoTo NextRecClient
                Else : oConsole.txt_ClientBC.Items.Add(readerObj("BCname").ToString()) : End If
NextRecClient:
            Loop
            oConsole.txt_ClientBC.Text = lastItem
            readerObj.Close()

        ElseIf iWhichCombo = 2 Then
            lastItem = oConsole.txt_pubBC.Text
            oConsole.txt_pubBC.Items.Clear()

            strSql = "Select distinct publisherBC from S3BCDETAILS"
            readerObj = getOdbcDataReaderObject(strSql)

            Do While readerObj.Read()
                If Len(Trim(readerObj("publisherBC").ToString())) = 0 Then : GoTo NextRecPub
                Else : oConsole.txt_pubBC.Items.Add(readerObj("publisherBC").ToString()) : End If
NextRecPub:
            Loop
            oConsole.txt_pubBC.Text = lastItem
            readerObj.Close()

        End If

        Exit Sub
ErrHnd:
        Dim currentMethod As MethodBase = MethodInfo.GetCurrentMethod()
        Dim sMsg As String = "Error at " & currentMethod.Name & " " & Err.Description
        WriteErrorToLogfile(sMsg, 5, False)
        If Not readerObj Is Nothing Then readerObj.Close()
    End Sub

    ''' <summary>
    ''' Sets in_use to 1 or 0 for one table. HandleSynchronizing sets it before running a request;
    ''' SYNEND, an un-publish, or a failed request clears it.
    ''' </summary>
    Public Sub ToggleInUseFlag(ByVal iCurrRec As Integer, ByVal bSetUnset As Boolean)
        Dim dbCmd As OdbcCommand

        On Error GoTo ErrHnd

        Dim sSql As String
        If bSetUnset Then
            sSql = "UPDATE tstables SET in_use = 1 WHERE tableid = " & iCurrRec
        Else
            sSql = "UPDATE tstables SET in_use = 0 WHERE tableid = " & iCurrRec
        End If
        OdbcExecuteNonQuery(sSql)

        ' The related tables are marked for update by HandleSynchronizing, before a full list only.

        dbCmd = Nothing
        Exit Sub
ErrHnd:
        dbCmd = Nothing
        Dim currentMethod As MethodBase = MethodInfo.GetCurrentMethod()
        Dim sMsg As String = "Error at " & currentMethod.Name & " " & Err.Description
        WriteErrorToLogfile(sMsg, 5, False)

    End Sub
#End Region

#Region "Private Functions"


    ''' <summary>
    ''' Sets upd_Flag = 1 on every table whose BDE name matches, picking the BOLBOR or BStudio name
    ''' column by implementation type. All updates go to the database as one batch. Other platforms
    ''' separate them with newlines; Oracle separates them with ";" inside a begin ... end; block.
    ''' Tables A and B on Oracle give "begin UPDATE A SET upd_Flag = 1;UPDATE B SET upd_Flag = 1;
    ''' end;".
    ''' </summary>
    Private Sub SetUpdateFlags(ByVal sCurrentBDE As String)
        Dim sSql As String = ""
        Dim readerObj As OdbcDataReader
        Dim lReturnVal As Integer, sRetVal As String
        Dim sTblName As String
        Dim sColSep As String = System.Environment.NewLine
        On Error GoTo ErrHnd

        If PC.ldbp = DATABASE_PLATFORM.ORACLE Then sColSep = ";"
        Dim rows() As DataRow
        If iImplementationType = IMPLEMENTATION_TYPE.BOLBOR Then
            rows = odtTsTables.Select("BDENameBOLBOR = '" & sCurrentBDE & "'")
        Else
            rows = odtTsTables.Select("BDENameBStudio = '" & sCurrentBDE & "'")
        End If

        For Each currRow As DataRow In rows
            sTblName = currRow("tablename")
            sSql = sSql & "UPDATE " & sTblName & " SET upd_Flag = 1" & sColSep
        Next
        sRetVal = "Executing SQL " & sSql

        If PC.ldbp = DATABASE_PLATFORM.ORACLE Then
            sSql = "begin " & sSql & " end;"
        End If
        lReturnVal = OdbcExecuteNonQuery(sSql)

        Exit Sub
ErrHnd:
        Dim currentMethod As MethodBase = MethodInfo.GetCurrentMethod()
        Dim sMsg As String = "Error at " & currentMethod.Name & " " & Err.Description
        WriteErrorToLogfile(sMsg, 5, False)
    End Sub

    ''' <summary>
    ''' Joins 13 fields after the executable name with "||": application, table id, method, DSN,
    ''' platform, user, password, bus component, log path, instance number, implementation type,
    ''' class and the table's destination timeout. The order is fixed only by this concatenation, so
    ''' it must stay in step with the side that parses it.
    ''' </summary>
    Private Function GetRequestCommandLine(ByVal sBDEtype As String, ByVal iTableID As Integer, _
                                           ByVal iMethod As Integer, ByVal sLogPath As String) As String

        Dim i As Integer, iCfgLoaded As Integer, sCls As String, sDsn As String, sDbq As String, sSpString As String
        sCls = sBDEtype ' "BOL"
        sDsn = PC.dsn

        If Len(sCurrentApplnConf) Then
            iCfgLoaded = 1
        Else
            iCfgLoaded = 0
        End If

        sSpString = ""
        sSpString = "BDEDataCopyRequest.exe " & PC.SatelliteAppln & sArgumentSeperator & iTableID & sArgumentSeperator & _
                    iMethod & sArgumentSeperator & sDsn & sArgumentSeperator & PC.ldbp & sArgumentSeperator & _
                    PC.user & sArgumentSeperator & PC.password & sArgumentSeperator & PC.owbuscomponent & _
                    sArgumentSeperator & sLogPath & sArgumentSeperator & SrvSynInstanceNumber & _
                    sArgumentSeperator & PC.ImplimentationType & sArgumentSeperator & sCls & _
                    sArgumentSeperator & TableList(iTableID).DestinationTimeout

        Return sSpString
    End Function

    ' Return BDE type of TableList for this tableid
    Private Function getBDEType(ByVal tableid As Integer) As String
        ' Returns the BDEType column for the table id, or "" when no row matches or the query
        ' fails.
        Dim sRetval As String = ""
        On Error GoTo ErrHnd

        Dim sSql As String = "select BDEType from tstables where tableid = " & tableid
        Dim readerObj As OdbcDataReader = getOdbcDataReaderObject(sSql)
        If readerObj.Read() Then
            sRetval = readerObj("BDEType")
        End If
        readerObj.Close()

        Return sRetval

ErrHnd:
        Dim currentMethod As MethodBase = MethodInfo.GetCurrentMethod()
        Dim sMsg As String = "Error at " & currentMethod.Name & " " & Err.Description
        WriteErrorToLogfile(sMsg, 5, False)
        If Not readerObj Is Nothing Then readerObj.Close()
        Return ""
    End Function

    ''' <summary>
    ''' True only when the bus component's first S3BCDETAILS row has status 1. A missing row,
    ''' another status or a query error gives False, and HandleSynchronizing then drops the request.
    ''' </summary>
    Public Function CheckBusComponentStatus(ByVal sBusComponent As String) As Boolean
        Dim bRetVal As Boolean = False
        On Error GoTo ErrHnd

        Dim sSql As String = "SELECT status FROM S3BCDETAILS WHERE BCName = N'" & Replace(sBusComponent, "'", "''") & "'"
        Dim readerObj As OdbcDataReader = getOdbcDataReaderObject(sSql)
        If readerObj.Read() Then
            If readerObj("status") = 1 Then
                bRetVal = True
            End If
        End If
        readerObj.Close()

        Return bRetVal
ErrHnd:
        Dim currentMethod As MethodBase = MethodInfo.GetCurrentMethod()
        Dim sMsg As String = "Error at " & currentMethod.Name & " " & Err.Description
        WriteErrorToLogfile(sMsg, 5, False)
        If Not readerObj Is Nothing Then readerObj.Close()
        Return bRetVal
    End Function

#End Region

    ''' <summary>
    ''' Checks are made in order: empty, non-numeric, not above zero, then outside the inclusive
    ''' range of the table at g_lCurrRecord. Each failure sets sReturnMsg and returns False.
    ''' sBDEName is used only in the message. With a minimum of 100 and a maximum of 5000, "50"
    ''' gives "between 100 and 5000", while "100" and "5000" pass.
    ''' </summary>
    Public Function HandleBatchSizeValidation(ByVal sBatchSize As String, ByVal sBDEName As String, ByRef sReturnMsg As String) As Boolean
        Dim lTemp As Integer, lMin As Integer, lMax As Integer
        Dim bRetVal As Boolean = False
        Dim sMsg As String

        On Error GoTo ErrHnd

        If sBatchSize.Length = 0 Then
            sReturnMsg = "Batch Size cannot be empty!"
            Return bRetVal
        End If

        If Not IsNumeric(sBatchSize) Then
            sReturnMsg = "value for the Batch size should be numeric"
            Return bRetVal
        End If

        ' A value such as "1.5" passes IsNumeric but makes Integer.Parse raise. The handler then
        ' logs it and returns False without setting sReturnMsg.
        lTemp = Integer.Parse(sBatchSize)
        If lTemp <= 0 Then
            sReturnMsg = "value for the Batch size should be greater than '0'"
            Return bRetVal
        End If

        lMin = TableList(g_lCurrRecord).MinBatchSize
        lMax = TableList(g_lCurrRecord).MaxBatchSize
        'verify whether batchsize is within range assigned as per table attributes for this table
        If lTemp > lMax Or lTemp < lMin Then
            sReturnMsg = "Batch size for '" & sBDEName & "' BDE should be between " & lMin & " and " & lMax
            Return bRetVal
        End If

        Return True
ErrHnd:
        Dim currentMethod As MethodBase = MethodInfo.GetCurrentMethod()
        Dim sMsg2 As String = "Error at " & currentMethod.Name & " " & Err.Description
        WriteErrorToLogfile(sMsg2, 5, False)
        Return bRetVal
    End Function

#Region "Database"

    ''' <summary>
    ''' The reader holds the shared connection until the caller closes it, which each caller here
    ''' does, also in its error handler.
    ''' </summary>
    Public Function getOdbcDataReaderObject(ByVal sSql As String) As OdbcDataReader
        Dim oCmd As New OdbcCommand(sSql, g_oBssConn)
        Return oCmd.ExecuteReader()
    End Function

    ' A NULL or missing value gives "".
    Public Function getOdbcExecuteScalarObject(ByVal sSql As String) As String
        Dim oCmd As New OdbcCommand(sSql, g_oBssConn)
        Return Convert.ToString(oCmd.ExecuteScalar())
    End Function

    ' Raises on failure: ConnectionActive reads Err.Number after it.
    Public Function OdbcExecuteNonQuery(ByVal sSql As String) As Integer
        Dim oCmd As New OdbcCommand(sSql, g_oBssConn)
        Return oCmd.ExecuteNonQuery()
    End Function

    ''' <summary>
    ''' Doubles each single quote and adds the N prefix for a Unicode literal, so it's becomes
    ''' N'it''s'.
    ''' </summary>
    Public Function QuotedString(ByVal sValue As String) As String
        Return "N'" & Replace(sValue, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' The table name goes into the SQL as given, and every row and column of the table is loaded.
    ''' </summary>
    Public Function GetTableData(ByVal sTableName As String) As DataTable
        Dim oTable As New DataTable
        Dim oAdapter As New OdbcDataAdapter("SELECT * FROM " & sTableName, g_oBssConn)
        oAdapter.Fill(oTable)
        Return oTable
    End Function

#End Region

#Region "Login and settings"

    ''' <summary>
    ''' Keeps the connection of this login under the program's HKLM key, where the other programs
    ''' of the satellite (bssref.exe) read it. The password is not stored.
    ''' </summary>
    Public Sub SaveParameters(ByVal cn As OdbcConnection)
        Try
            ' CreateSubKey opens the key, or creates it if missing; the whole block is under Try,
            ' so a registry failure is only logged.
            Dim oKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\SolraLio\CyraFen LN Service Synchronizer")
            oKey.SetValue("dsn", PC.dsn)
            oKey.SetValue("user", PC.user)
            oKey.SetValue("database", cn.Database)
            oKey.SetValue("ldbp", PC.ldbp)
            oKey.SetValue("DBMachineName", PC.DBMachineName)
            oKey.Close()
        Catch ex As Exception
            WriteErrorToLogfile("Error at SaveParameters " & ex.Message, 5, False)
        End Try
    End Sub

    ''' <summary>
    ''' The company that the OpenWorld directory holds for the bus component ("cn=..., ..."). An
    ''' unknown component raises, which IsProperBowLink reports.
    ''' </summary>
    Public Function GetCompanyNumberFromOWDirectory(ByVal sBusComponent As String) As Integer
        ' The call is late bound through COM, so the method is resolved only at run time.
        Dim oDirectory As Object = CreateObject("OpenWorld.Directory")
        Return oDirectory.GetCompanyNumber(sBusComponent)
    End Function

    ' Only these applications run the Java server.
    Public Function IsLNApplication(ByVal sSatelliteAppln As String) As Boolean
        Return sSatelliteAppln = "1028" Or sSatelliteAppln = "4009"
    End Function

    ' This program carries the LN back end only.
    Public Function GetERPBackendVersion() As Integer
        Return BACKEND_LN
    End Function

    ' Oracle only: the ODBC data source's server name is the TNS name that the Java server takes.
    Public Function getTNSName(ByVal sDsn As String, ByVal sUser As String, ByVal sPwd As String) As String
        ' Opens its own connection with the given credentials rather than g_oBssConn, and a
        ' failure to open raises to the caller.
        Dim cn As New OdbcConnection("DSN=" & sDsn & ";UID=" & sUser & ";PWD=" & sPwd & ";")
        cn.Open()
        getTNSName = cn.DataSource
        cn.Close()
    End Function

    ' lutm is stored in UTC for 4009 and 4010.
    Public Function GetLUTMInLocal(ByVal dLUTM As Date) As Date
        ' SpecifyKind marks the value as UTC without shifting it, and ToLocalTime then adds the
        ' local offset. Stored 12:00 becomes 14:00 where local time is UTC+2.
        Return Date.SpecifyKind(dLUTM, DateTimeKind.Utc).ToLocalTime()
    End Function

#End Region

#Region "Data copy"

    ''' <summary>
    ''' One queued copy request; being a structure, each Enqueue stores its own copy.
    ''' </summary>
    Private Structure TableRequest
        Dim sKey As String
        Dim iMethod As Integer
        Dim iTableID As Integer
        Dim lRequestID As Integer
    End Structure

    ' Filled by console, schedule and remote callers; the serial timer takes one request a tick.
    Private oTableRequestQueue As New System.Collections.Generic.Queue(Of TableRequest)
    ' The remote request of the request last taken from the queue (0: none).
    Private lCurrentRequestID As Integer

    ''' <summary>
    ''' Queues a copy request. iMethod: 0 un-publish changes, 1 publish list, 2 publish changes.
    ''' iTableID 128 stands for all tables. lRequestID: -1 console or schedule, 0 synchronize all,
    ''' above 0 a remote request, whose table is marked Started when this job runs.
    ''' </summary>
    Public Sub TriggerDataCopyJob(ByVal iTableID As Integer, ByVal iMethod As Integer, ByVal lRequestID As Integer, ByVal sKey As String)
        Dim oRequest As TableRequest

        ' An empty key reads as an empty queue, so a request without one is keyed by its table.
        If Len(sKey) = 0 Then sKey = CStr(iTableID)
        oRequest.sKey = sKey : oRequest.iMethod = iMethod : oRequest.iTableID = iTableID : oRequest.lRequestID = lRequestID
        SyncLock oTableRequestQueue
            oTableRequestQueue.Enqueue(oRequest)
        End SyncLock
    End Sub

    ' The table whose sync a request's table id runs as: a remote calendar request (98, or 99 for an
    ' employee's calendar) runs as the calendar table, 215.
    Public Function SyncTableOf(ByVal iTableID As Integer) As Integer
        ' 98 and 99 give 215, and any other id such as 40 gives itself.
        Return IIf(iTableID = 98 Or iTableID = 99, 215, iTableID)
    End Function

    ' sKey comes back empty when no request waits.
    Public Sub GetNextRequestFromTableRequestQueue(ByRef sKey As String, ByRef iMethod As Integer, ByRef iTableID As Integer)
        ' iMethod and iTableID are left unchanged when the queue is empty. The dequeued request id
        ' is kept in lCurrentRequestID for HandleSynchronizing to read.
        SyncLock oTableRequestQueue
            sKey = ""
            If oTableRequestQueue.Count = 0 Then Exit Sub
            ' The lock makes the count check and the dequeue one step, so two callers can't take
            ' the same request.
            Dim oRequest As TableRequest = oTableRequestQueue.Dequeue()
            sKey = oRequest.sKey : iMethod = oRequest.iMethod : iTableID = oRequest.iTableID : lCurrentRequestID = oRequest.lRequestID
        End SyncLock
    End Sub

    Public Sub ClearTableRequestQueue()
        SyncLock oTableRequestQueue
            oTableRequestQueue.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs one queued request: marks the table in use (the serial timer waits for it), flags its
    ''' rows before a full list only, calls the publish tool and starts the timeout. Un-publish
    ''' sends no data back, so its in-use flag is cleared when the tool returns.
    ''' </summary>
    Public Sub HandleSynchronizing(ByVal sKey As String, ByVal iMethod As Integer, ByVal iTableID As Integer)
        On Error GoTo ErrHnd
        Dim sCmd As String
        Dim sErr As String = ""

        ' The remote status is set with the table id as requested, such as 98, before SyncTableOf
        ' maps it to the table that actually syncs.
        If lCurrentRequestID > 0 Then UpdateStatusByTable(lCurrentRequestID, iTableID, clsMessHandler.TABLE_STATUS.Started, sErr)
        iTableID = SyncTableOf(iTableID)
        ' An inactive bus component ends the request before in_use is set, so it holds nothing for
        ' the serial timer.
        If Not CheckBusComponentStatus(TableList(iTableID).clientBC) Then
            WriteToMessageBox(TimeOfDay, "Client bus component " & TableList(iTableID).clientBC & " of BDE " & TableList(iTableID).ERPTableID & " is not active.", MESSAGE_TYPE.FALUIRE_OR_ERROR)
            Exit Sub
        End If
        ' in_use is set before the row flags and the command, so the serial timer waits from here
        ' until SYNEND, the un-publish return, or the error handler clears it.
        ToggleInUseFlag(iTableID, True)
        ' Rows still flagged when the list ends are deleted, so only a full list may flag them.
        If iMethod = 1 Then SetUpdateFlags(TableList(iTableID).ERPTableID)

        sCmd = buildCommandLineForLN(iMethod, iTableID)
        If sCmd Is Nothing Then
            BuildCommandLineForCalendar()
        Else
            ExecuteBatch(sCmd)
        End If
        WriteToMessageBox(TimeOfDay, getMethodLable(iMethod) & " requested for BDE: " & TableList(iTableID).ERPTableID & ".", MESSAGE_TYPE.INFORMATION)

        If iMethod = 0 Then
            ToggleInUseFlag(iTableID, False)
            Exit Sub
        End If
        ' The timeout counter starts at zero here and is reset to zero by each batch event in
        ' DoUpdateEventsForLN.
        UpdateSyncStatus(iTableID, SyncStatus.ssStarted)
        iCurrentFullSyncTableID = iTableID
        TableList(iTableID).IsSyncAlive = True
        TableList(iTableID).TimeOutTickCounter = 0
        Exit Sub
ErrHnd:
        WriteErrorToLogfile("Error at HandleSynchronizing " & Err.Description, 5, False)
        ' Nothing comes back from a request that did not run: free the serial queue.
        ToggleInUseFlag(iTableID, False)
    End Sub

    ' Table 215 under implementation type "0" gets no command line from buildCommandLineForLN:
    ' its calendar list is requested here.
    Public Sub BuildCommandLineForCalendar()
        Dim sLogPath As String = ""
        If PC.SatelliteAppln = "1028" Then sLogPath = PC.logdirectory & "\ServiceScheduler"
        If PC.SatelliteAppln = "4009" Then sLogPath = PC.logdirectory & "\MobileService"
        ExecuteBatch(GetRequestCommandLine("BOLBOR", 215, 1, sLogPath))
    End Sub

    ''' <summary>
    ''' Status events of XMLToDBUpdate for a BDE, handled on the UI thread: PBEVENT a list batch with
    ''' more to come, PLLASTBATCH its last batch, SYNEND the end of the copy, UPDTM lutm written,
    ''' WTMB LastPL written (lists only).
    ''' </summary>
    Public Sub DoUpdateEventsForLN(ByVal sBDE As String, ByVal sEvent As String)
        ' Invoke runs this same method again on the UI thread with the same arguments, and this
        ' call then returns.
        If oConsole.InvokeRequired Then
            oConsole.Invoke(New Action(Of String, String)(AddressOf DoUpdateEventsForLN), sBDE, sEvent)
            Exit Sub
        End If
        Dim iTableID As Integer = oConsole.GetTableIDByERPTableID(sBDE, PC.SatelliteAppln)
        ' An event for a BDE the console can't map to a table is ignored.
        If iTableID = 0 Then Exit Sub

        Select Case sEvent
            Case "PBEVENT", "PLLASTBATCH"
                ' A batch arrived: the sync is alive.
                TableList(iTableID).TimeOutTickCounter = 0
                If sEvent = "PLLASTBATCH" Then WriteToMessageBox(TimeOfDay, "Last batch received for BDE: " & sBDE & ".", MESSAGE_TYPE.INFORMATION)
            Case "SYNEND"
                ' UpdateSyncStatus also ends the timeout of this table.
                ToggleInUseFlag(iTableID, False)
                UpdateSyncStatus(iTableID, SyncStatus.ssCompleted)
                WriteToMessageBox(TimeOfDay, "Sync completed for BDE: " & sBDE & ".", MESSAGE_TYPE.SUCESS_GREEN)
            Case "UPDTM"
                ' The time XMLToDBUpdate writes to lutm (UTC for 4009).
                If PC.SatelliteAppln = "4009" Then TableList(iTableID).LastSyncDate = Date.UtcNow Else TableList(iTableID).LastSyncDate = Now
            Case "WTMB"
                TableList(iTableID).LastPL = Now
        End Select

        ' A table shows its details, a group node the grid of its tables.
        If g_lCurrRecord = iTableID Then oConsole.show_Framedetails_info()
        ' The console refreshes after every handled event.
        Dim oNode As TreeNode = oConsole.TreeTables.SelectedNode
        If g_lCurrRecord = 0 And oNode IsNot Nothing Then oConsole.ShowGridInfo(oNode)
    End Sub

#End Region

End Module
