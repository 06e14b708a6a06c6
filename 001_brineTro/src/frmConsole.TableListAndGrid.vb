' Loads per-table sync settings from a database query into modCommon.TableList and shows them in
' the GridInfo grid of the console form. Initialize_TableList fills one TableList entry for each
' returned row, indexed by that row's TableID, and PopulateGrid later reads those entries, so the
' grid shows real data only after a successful load. open_connection creates the shared g_oBssConn
' that InitializeInUseFlags writes through, so the connection must be open before that sub runs.
' ShowGridInfo builds the columns for the current g_Backend, then InsertRowInGrid walks the
' clicked tree node down to its leaves and PopulateGrid adds one row per leaf table.
' Initialize_TableList and open_connection report failure by returning False, while
' InitializeInUseFlags logs the error and raises it again.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Text
Imports System.Data.Odbc
Imports SynchronizerDataCopyLN.SynchronizerDataCopy
Imports OpenWorld.Adapter.Boi

Partial Public Class frmConsole


	'******************************************************************************
    '*******************************************************************************
    '* Procedure:
    '*
    '* Purpose: Initialize TableList() array in memory with static data.
    '*
    '* Inputs:  The Data comes from DBAudit table
    '* 			tinstables (TableName, TableID, ERPTableID when using BOL as ERP)
    '*			tsfiters (Filter_Description, FilterFlag)
    '*			tssoc205 (Last Sync Time)
    '*
    '* 			if DBAudit_ERP table load TableList with both info,
    '*			if DBAudit_BSS load the TableList based on information
    '*			Send Query to return Last Sync Time for each Table
    '* Outputs: Return Failure or Successfully loaded TableList() array
    '*
    '*******************************************************************************
	Public Function Initialize_TableList(ByVal sProductID As String) As Boolean
		' Any runtime error in the load, including a failed type conversion on a column, jumps to
		' the handler, which logs it, returns False and closes the reader if it is still open.
		On Error GoTo errorhandler
		
		Dim sSQL As String
		Dim rsTableList As OdbcDataReader
		Dim TableID As Object
		
		' An empty query string is treated as a failure: the raised error goes straight to the
		' handler, so the caller gets False and a log entry instead of an exception.
		sSQL = GenerateSQL(sProductID, 2, "")

		If Len(sSQL) = 0 Then
            Err.Raise(1234, , modCommon.GetI18NString("SLBL0231"))
		End If
		
		rsTableList = getOdbcDataReaderObject(sSQL)
		
		' An empty result counts as a failed load, and TableList is left exactly as it was before
		' the call.
		If Not rsTableList.HasRows Then
			Initialize_TableList = False
            rsTableList.Close()
			Exit Function
		End If
		
		Do While rsTableList.Read
			' Rows with a null Tableid are skipped entirely, so their TableList slots keep
			' whatever values they held before.
			If Not IsDBNull(rsTableList.Item("Tableid")) Then
                TableID = rsTableList.Item("TableID").ToString
				' The ERP table ID comes from a different column depending on the backend and, for
				' LN, on the implementation type, so the query must return the column that matches
				' the current settings.
				If g_Backend = BACKEND_LN Then
                    If iImplementationType = modCommon.IMPLEMENTATION_TYPE.BOLBOR Then
                        modCommon.TableList(TableID).ERPTableID = Trim(rsTableList.Item("ERPTableIDBOLBOR").ToString & "")
                    Else
                        modCommon.TableList(TableID).ERPTableID = Trim(rsTableList.Item("ERPTableIDBStudio").ToString & "")
                    End If
				Else
                    modCommon.TableList(TableID).ERPTableID = Trim(rsTableList.Item("ERPTableID").ToString & "")
                End If

                modCommon.TableList(TableID).TableName = Trim(rsTableList.Item("TableName").ToString)
                modCommon.TableList(TableID).Description = rsTableList.Item("Text").ToString
                ' NodeKey is first set from ToString, which gives an empty string for a null
                ' column; the check further down only overwrites it when the value is not null.
                modCommon.TableList(TableID).NodeKey = rsTableList.Item("NodeKey").ToString
                modCommon.TableList(TableID).AutoSync = rsTableList.Item("reqd")

				If IsDBNull(rsTableList.Item("FilterFlag")) Then
                    modCommon.TableList(TableID).FilterFlag = 0
				Else
                    modCommon.TableList(TableID).FilterFlag = rsTableList.Item("FilterFlag")
				End If
				
				' A null lutm is stored as the OLE Automation zero date, and PopulateGrid treats
				' that value as never synced.
				If Not IsDBNull(rsTableList.Item("lutm")) Then
                    modCommon.TableList(TableID).LastSyncDate = rsTableList.Item("lutm")
				Else
                    modCommon.TableList(TableID).LastSyncDate = Date.FromOADate(0)
				End If

				If Not IsDBNull(rsTableList.Item("NodeKey")) Then
                    modCommon.TableList(TableID).NodeKey = rsTableList.Item("NodeKey")
				End If
				
                modCommon.TableList(TableID).ExcludeFromSync = rsTableList.Item("SyncFlag")

				' These extra fields are read only for the LN backend; for any other backend they
				' keep their earlier values.
				If g_Backend = BACKEND_LN Then
					If Not IsDBNull(rsTableList.Item("lastPL")) Then
                        modCommon.TableList(TableID).LastPL = rsTableList.Item("lastPL")
					Else
                        modCommon.TableList(TableID).LastPL = Date.FromOADate(0)
					End If
                    modCommon.TableList(TableID).pcFlag = rsTableList.Item("pcFlag")
                    modCommon.TableList(TableID).clientBC = rsTableList.Item("BCname")
                    modCommon.TableList(TableID).publisherBC = rsTableList.Item("publisherBC")
                    modCommon.TableList(TableID).BatchSize = rsTableList.Item("BatchSize")
                    modCommon.TableList(TableID).BDEType = rsTableList.Item("BDEType")
                    modCommon.TableList(TableID).MinBatchSize = rsTableList.Item("MinBatchSize")
                    modCommon.TableList(TableID).MaxBatchSize = rsTableList.Item("MaxBatchSize")
                    modCommon.TableList(TableID).DestinationTimeout = rsTableList.Item("destinationtimeout")
                    modCommon.TableList(TableID).SyncTimeout = rsTableList.Item("SyncTimeout")

				End If
				
				' A schedule is loaded only when csch is present and not blank. Each field is then
				' converted from its text form, so a malformed value raises an error and the whole
				' load fails.
				If Not (IsDBNull(rsTableList.Item("csch"))) And (Len(rsTableList.Item("csch").ToString.Trim) > 0) Then

                    modCommon.TableList(TableID).SyncSchedule = rsTableList.Item("csch").ToString
                    modCommon.TableList(TableID).SchedInfo.SyncSchedule = rsTableList.Item("csch").ToString
                    modCommon.TableList(TableID).SchedInfo.SyncDescription = rsTableList.Item("dsca").ToString

                    modCommon.TableList(TableID).SchedInfo.ReccurType = CShort(rsTableList.Item("rtyp").ToString)
                    modCommon.TableList(TableID).SchedInfo.SyncStart = TimeValue(rsTableList.Item("sttm").ToString)
                    modCommon.TableList(TableID).SchedInfo.SyncStartMethod = CBool(rsTableList.Item("smet").ToString)
                    modCommon.TableList(TableID).SchedInfo.RepeatInterval = CInt(rsTableList.Item("rint").ToString)
                    modCommon.TableList(TableID).SchedInfo.RepeatUnit = CShort(rsTableList.Item("rinu").ToString)

                    ' RepeatInMinutes brings the interval to one unit. For example, rint 3 with
                    ' rinu 2 gives 3 * 60 = 180 minutes; any other rinu value is taken to be
                    ' minutes already.
                    If rsTableList.Item("rinu") = 2 Then	'hours
                        modCommon.TableList(TableID).SchedInfo.RepeatInMinutes = modCommon.TableList(TableID).SchedInfo.RepeatInterval * 60
                    Else 'minutes
                        modCommon.TableList(TableID).SchedInfo.RepeatInMinutes = modCommon.TableList(TableID).SchedInfo.RepeatInterval
                    End If

                    modCommon.TableList(TableID).SchedInfo.SyncRepeatMethod = CBool(rsTableList.Item("rmet").ToString)
                    modCommon.TableList(TableID).SchedInfo.SyncEnd = TimeValue(rsTableList.Item("entm").ToString)
                    modCommon.TableList(TableID).SchedInfo.SyncEndMethod = CBool(rsTableList.Item("emet").ToString)
				Else
                    ' Every schedule field is reset to an empty or zero value. Without this, a
                    ' table whose schedule was removed would keep the settings left from an
                    ' earlier load.
                    modCommon.TableList(TableID).SyncSchedule = vbNullString
                    modCommon.TableList(TableID).SchedInfo.SyncSchedule = vbNullString
                    modCommon.TableList(TableID).SchedInfo.SyncDescription = vbNullString

                    modCommon.TableList(TableID).SchedInfo.ReccurType = 0
                    modCommon.TableList(TableID).SchedInfo.SyncStart = Date.FromOADate(0)
                    modCommon.TableList(TableID).SchedInfo.SyncStartMethod = False
                    modCommon.TableList(TableID).SchedInfo.RepeatInterval = 0
                    modCommon.TableList(TableID).SchedInfo.RepeatUnit = 0
                    modCommon.TableList(TableID).SchedInfo.RepeatInMinutes = 0
                    modCommon.TableList(TableID).SchedInfo.SyncRepeatMethod = False
                    modCommon.TableList(TableID).SchedInfo.SyncEnd = Date.FromOADate(0)
                    modCommon.TableList(TableID).SchedInfo.SyncEndMethod = False

                End If

                modCommon.TableList(TableID).ProductID = sProductID
            End If

        Loop
        ' The SYNCHRONIZE_ALL_ESR_TABLES entry gets no row of its own, so it is stamped with the
        ' product ID here, and only after a load that returned rows.
        modCommon.TableList(SYNCHRONIZE_ALL_ESR_TABLES).ProductID = sProductID
        rsTableList.Close()
        Initialize_TableList = True
        Exit Function

errorhandler:
        Dim currentMethod As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
        Dim sMsg As String = "Error at " + currentMethod.Name + " " + Err.Description()
        Call WriteErrorToLogfile(sMsg, 5, False)
        Initialize_TableList = False
        If rsTableList IsNot Nothing AndAlso Not rsTableList.IsClosed Then rsTableList.Close()

    End Function

	'*******************************************************************************
	'* Procedure:
	'*
	'* Purpose: Open connection to BSS Schema 
	'*
	'* Inputs:	
	'*
	'* Outputs: Return SUCCESS or FAILURE
	'*
	'*******************************************************************************
    Private Function open_connection() As Boolean
        'Variable Declarations
		Dim txtSQL As String
        ' The command is created before the handler is armed and is only used on the Oracle path
        ' below.
        Dim oComm As OdbcCommand = New OdbcCommand

        On Error GoTo errorhandler

        'Create Connection
        g_oBssConn = New OdbcConnection
        ' The new connection replaces the shared g_oBssConn that other methods in this class use,
        ' such as InitializeInUseFlags.
        g_oBssConn.ConnectionString = BSS_ConnectString
        g_oBssConn.Open()

		'Set DB Connection Properties
		If LocalDatabasePlatform = DATABASE_PLATFORM.MICROSOFT_SQL_SERVER Then
			' A blank BSS_Database leaves the connection on the default database or schema given
			' by the connection string.
			If Len(Trim(BSS_Database)) > 0 Then
                g_oBssConn.ChangeDatabase(BSS_Database)
			End If
		ElseIf LocalDatabasePlatform = DATABASE_PLATFORM.ORACLE Then
			If Len(Trim(BSS_Database)) > 0 Then
                ' The schema name is joined straight into the ALTER SESSION text, so it is first
                ' checked to be a plain identifier: a letter followed by letters, digits, _, $ or
                ' #. For example, BSS_01 passes, while 1abc or a;b raises error 5 and the function
                ' returns False.
                If Not System.Text.RegularExpressions.Regex.IsMatch(Trim(BSS_Database), "^[A-Za-z][A-Za-z0-9_$#]*$") Then
                    Err.Raise(5, "open_connection", "Invalid schema name")
                End If
                txtSQL = "Alter session set current_schema= "
                txtSQL = txtSQL & Trim(BSS_Database)
                oComm.CommandText = txtSQL
                oComm.Connection = g_oBssConn
                oComm.ExecuteNonQuery()

			End If
		End If
		
		' Returning False on any error lets the caller decide whether to go on without a usable
		' connection.
		open_connection = True
		Exit Function

errorhandler: 
        Dim currentMethod As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
        Dim sMsg As String = "Error at " + currentMethod.Name + " " + Err.Description()
		Call WriteErrorToLogfile(sMsg, 5, False)
        open_connection = False
    End Function

	'******************************************************************************
	'* Procedure:      InitializeInUseFlags
	'* Description:    Set all the inuse flags in tstables to 0
	'*                 Set txtRefCount to 0
	'*                 This is called at startup and when stop synchronizer is executed.
	'******************************************************************************
    Private Sub InitializeInUseFlags()
        ' The update goes through g_oBssConn, so open_connection must have succeeded earlier or
        ' CreateCommand fails here and lands in the handler.
        On Error GoTo errorhandler
		
		'Variable Declarations
		Dim txtSQL As String
        Dim oComm As OdbcCommand
        oComm = g_oBssConn.CreateCommand
		
        ' Without a WHERE clause every tstables row has in_use set to 0, and the in-memory
        ' txtRefCount is reset with it so the two stay in step.
        txtSQL = "UPDATE tstables SET in_use = 0 "
        oComm.CommandText = txtSQL
        oComm.ExecuteNonQuery()
        txtRefCount = 0

        Exit Sub

errorhandler:
        Dim currentMethod As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
        Dim sMsg As String = "Error at " + currentMethod.Name + " " + Err.Description()
        Call WriteErrorToLogfile(sMsg, 5, False)
        ' After logging, the error is raised again with a localized message, so the caller must
        ' handle it. Unlike the functions above, this sub does not fail quietly.
        Err.Raise(100, "InitializeInUseFlags", GetI18NString("SLBL0138"))
    End Sub

	'******************************************************************************
	'* Procedure:      EmptyAuditTables
	'* Description:    Delete records from all the audit tables, this gets called at startup
	'*                 - BE IRRESPECTIVE OF USER CHOICE
	'*  - truncate the tables anyway iFix # 4641151
	'******************************************************************************
	Private Sub EmptyAuditTables()
		' Resume Next makes each DELETE run even if an earlier one fails, and any failure here is
		' neither logged nor reported to the caller.
		On Error Resume Next
		OdbcExecuteNonQuery("DELETE FROM tssoc200_audit")
		OdbcExecuteNonQuery("DELETE FROM tssoc210_audit")
		OdbcExecuteNonQuery("DELETE FROM tssoc206_audit")
		
	End Sub

	'******************************************************************************
	'* Function:    ShowGridInfo
	'*
	'* Description: This procedure is used to show GRID when a node(s) is clicked
	'*              on.
	'*
	'* Parameters:  CurrNode = Node that is clicked
	'* Returns:     Error code
	'*
	'******************************************************************************
	Public Function ShowGridInfo(ByRef CurrNode As System.Windows.Forms.TreeNode) As Int32
		Dim DummyStr As String
        DummyStr = "Enter ShowGridInfo ..."
		Call LogMessage(DummyStr)

        ' The grid stays hidden while its columns and rows are rebuilt, and is shown again only
        ' after all rows are added.
        GridInfo.Visible = False
        GridInfo.Columns.Clear()
        GridInfo.Rows.Clear()

        ' Both layouts have eight columns, and their order must match the order of the values
        ' passed to Rows.Add in PopulateGrid for the same backend. The LN layout shows client
        ' business component and publish-changes columns, while the other layout shows auto-sync
        ' and status columns.
        If (g_Backend = BACKEND_LN) Then
            GridInfo.Columns.Add("GCTable", "BDE Name")
            GridInfo.Columns.Add("GCTableName", GetI18NString("SLBL0301"))
            GridInfo.Columns.Add("GCSchd", GetI18NString("SLBL0283"))
            GridInfo.Columns.Add("GCLUTM", GetI18NString("SLBL0243"))
            GridInfo.Columns.Add("GCClinetBC", "Client Bus Component")
            GridInfo.Columns.Add("GCPCFlag", "Publish Changes")
            GridInfo.Columns.Add("GCApp", GetI18NString("SLBL0025"))
            GridInfo.Columns.Add("GCCount", GetI18NString("SLBL0534"))
        Else
            GridInfo.Columns.Add("GCTable", GetI18NString("SLBL0303"))
            GridInfo.Columns.Add("GCTableName", GetI18NString("SLBL0301"))
            GridInfo.Columns.Add("GCAsync", GetI18NString("SLBL0387"))
            GridInfo.Columns.Add("GCSchd", GetI18NString("SLBL0283"))
            GridInfo.Columns.Add("GCLUTM", GetI18NString("SLBL0243"))
            GridInfo.Columns.Add("GCStatus", GetI18NString("SLBL0295"))
            GridInfo.Columns.Add("GCApp", GetI18NString("SLBL0025"))
            GridInfo.Columns.Add("GCCount", GetI18NString("SLBL0534"))
        End If

		' Rows are added depth-first beneath the clicked node, one for each leaf table.
		Call InsertRowInGrid(CurrNode)

        GridInfo.Visible = True
        GridInfo.Dock = System.Windows.Forms.DockStyle.Fill


        ' Contents are resized only after the grid is docked to fill its holder, so the new size
        ' is taken into account.
        Call ResizePicHolderContents()

        DummyStr = "Exit ShowGridInfo ..."
		Call LogMessage(DummyStr)


	End Function

	'******************************************************************************
	'* Procedure:   InsertRowInGrid
	'* Purpose:     This procedure is used to add grid rows for a node
	'*              and, recursively, for all of its children
	'* Parameters:  PresentNode - Starting node
	'*
	'******************************************************************************
    Public Sub InsertRowInGrid(ByRef PresentNode As System.Windows.Forms.TreeNode)
        Dim CurrNode As System.Windows.Forms.TreeNode
        Dim i, iTableId As Int32

        ' Only leaf nodes stand for tables. A leaf's Name is looked up to get its TableID, and any
        ' node with children is walked in display order through FirstNode and NextNode.
        If PresentNode.Nodes.Count = 0 Then
            iTableId = GetTableIDByNodeKey((PresentNode.Name))
            ' CShort narrows the ID, so an ID beyond the Short range raises an overflow here
            ' rather than in PopulateGrid.
            Call PopulateGrid(CShort(iTableId))
        Else
            CurrNode = PresentNode.FirstNode
            For i = 1 To PresentNode.Nodes.Count
                Call InsertRowInGrid(CurrNode)
                CurrNode = CurrNode.NextNode
            Next i
        End If

    End Sub


	'******************************************************************************
	'* Function:    PopulateGrid
	'*
    '* Description: This function is used to fill the GridInfo with correct data.
    '*              Last Sync Time under SolBase FMT needs to convert from GMT to Local time.
    '*              Under SolBase IMT, it need both BSS and ESR DateFormat.
	'*
	'* Parameters:  NodeKey = TableID of the TableList to be shown in the grid.
    '*
    '* Notes:       the nodekey and TableID must NOT start with 0
	'******************************************************************************
	Public Sub PopulateGrid(ByRef TableID As Short)

		Dim strLUTM As String = ""


        On Error GoTo errorhandler

        Dim DummyStr As String

        ' A TableID of zero or less adds no row but still writes the exit log line.
        If (TableID > 0) Then

            DummyStr = "Enter PopulateGrid ..."
			Call LogMessage(DummyStr)

            ' A last sync date equal to OLE Automation date 0 is the never-synced marker stored by
            ' Initialize_TableList, and it is shown as a localized label instead of a date.
            If CLng(modCommon.TableList(TableID).LastSyncDate.ToOADate) = 0 Then
                strLUTM = GetI18NString("SLBL0253")
            Else
                ' Only the SatelliteAppln values "4009" and "4010" convert the time with
                ' GetLUTMInLocal, and only "1028" shows the stored value as is. For any other
                ' value strLUTM stays empty and the cell is blank.
                Select Case PC.SatelliteAppln

                    Case "4009", "4010"

                        strLUTM = CStr(GetLUTMInLocal(TableList(TableID).LastSyncDate))

                    Case "1028"

                        strLUTM = CStr(modCommon.TableList(TableID).LastSyncDate)
                End Select
            End If

            Dim sAsync As String
            ' For LN the yes/no column comes from pcFlag, otherwise from AutoSync; both use the
            ' same pair of localized labels.
            If g_Backend = BACKEND_LN Then
                If (modCommon.TableList(TableID).pcFlag) Then
                    sAsync = GetI18NString("SLBL0452")

                Else
                    sAsync = GetI18NString("SLBL0453")
                End If
                ' The record count is queried by table name for each row added, so showing a large
                ' subtree runs one such lookup per leaf table.
                GridInfo.Rows.Add(modCommon.TableList(TableID).ERPTableID _
                          , modCommon.TableList(TableID).Description _
                          , modCommon.TableList(TableID).SyncSchedule _
                          , strLUTM _
                          , modCommon.TableList(TableID).clientBC _
                          , sAsync _
                          , GetProductName(modCommon.TableList(TableID).ProductID) _
                          , GetRecordCount(modCommon.TableList(TableID).TableName))

            Else

                If (modCommon.TableList(TableID).AutoSync) Then
                    sAsync = GetI18NString("SLBL0452")

                Else
                    sAsync = GetI18NString("SLBL0453")
                End If
                GridInfo.Rows.Add(modCommon.TableList(TableID).ERPTableID _
                    , modCommon.TableList(TableID).Description _
                    , sAsync _
                    , modCommon.TableList(TableID).SyncSchedule _
                    , strLUTM _
                    , TABLE_STATUSString(modCommon.TableSyncStatus(TableID)) _
                    , GetProductName(modCommon.TableList(TableID).ProductID) _
                    , GetRecordCount(modCommon.TableList(TableID).TableName))
            End If
            
        End If
        DummyStr = "Exit PopulateGrid ..."
		Call LogMessage(DummyStr)

        Exit Sub

errorhandler:
        ' Errors are only logged, so the caller cannot tell that a row is missing and the exit log
        ' line is skipped.
        WriteErrorToLogfile("error in PopulateGrid: " & Err.Description, 5, False)
    End Sub

End Class
