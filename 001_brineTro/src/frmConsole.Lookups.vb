' Lookup and helper routines for the console form. They map table names or ERP table IDs to slots
' in the 1-based TableList array, convert product IDs to names and back, build the SQL that fills
' the table tree and the details grid, read and save the Bsscal parameter, and report record
' counts and sync object status for the current table. Background thread methods reach the labels
' through Invoke callbacks, so label updates run on the form's thread. Most routines read shared
' state (PC, TableList, g_lCurrRecord, g_Backend) rather than parameters, so that state must be
' loaded before they are called.
Option Compare Text
Option Strict Off
Option Explicit On
Imports SynchronizerDataCopyLN
Imports OpenWorld.Adapter.Boi
Imports Microsoft.VisualBasic


Partial Public Class frmConsole

	'***logo****
	

    Public Function GetTableIDByTableName(ByVal iTableName As String, ByRef iProductID As String) As Integer

        ' The scan covers slots 1 to 328 and never checks slot 0, so a return of 0 means no match.
        ' When several slots match, the first one wins.
        Dim ctr As Short
		For ctr = 1 To 328
			' Option Compare Text makes both comparisons ignore case, so "Orders" matches "ORDERS"
			' for the same product ID.
			If (TableList(ctr).TableName = iTableName And TableList(ctr).ProductID = iProductID) Then
				GetTableIDByTableName = ctr
				
				Exit Function
			End If
		Next 
		GetTableIDByTableName = 0
	End Function
	
    ''' <summary>
    ''' This works like GetTableIDByTableName but matches the ERPTableID column. It also returns 0
    ''' when nothing is found.
    ''' </summary>
    Public Function GetTableIDByERPTableID(ByVal sERPTableID As String, ByRef iProductID As String) As Integer
        Dim ctr As Short
		For ctr = 1 To 328
			If (TableList(ctr).ERPTableID = sERPTableID And TableList(ctr).ProductID = iProductID) Then
				GetTableIDByERPTableID = ctr
				
				Exit Function
			End If
		Next 
		GetTableIDByERPTableID = 0
	End Function
	''This fucntion will check whether DB connection is active or not
	
    Public Function ConnectionActive() As Boolean
        
        ' Resume Next lets a failed probe query fall through to the Err check below instead of
        ' raising.
        On Error Resume Next
        ConnectionActive = True
        ' Which probe query runs depends on ldbp. For any other ldbp value no query runs and the
        ' result stays True.
        If PC.ldbp = CStr(1) Then
            OdbcExecuteNonQuery("Select @@Version")
		ElseIf PC.ldbp = CStr(2) Then 
            OdbcExecuteNonQuery("Select count(*) from tstables")
        End If
		
        ' A failed probe leads to a call to open_connection, and the result becomes False only
        ' when that call returns True.
        If Err.Number Then
            If open_connection Then
                ConnectionActive = False
            End If
        End If
	End Function
	
    ''' <summary>
    ''' Each of the three known product names maps to a fixed ID string. Any other name returns the
    ''' localized text for a label key instead of an ID. The Case matches ignore case under Option
    ''' Compare Text.
    ''' </summary>
    Public Function GetProductID(ByRef iProductName As String) As String
        Select Case iProductName
            Case ProductName_EServiceRemote
                GetProductID = "4009"
            Case ProductName_EService
                GetProductID = "4010"
            Case ProductName_BSS
                GetProductID = "1028"
            Case Else
                GetProductID = GetI18NString("SLBL0466")
        End Select
	End Function
	
    Public Function GetProductName(ByRef iProductID As String) As String
        ' iProductID is passed ByRef, so trimming it here also strips the spaces from the caller's
        ' variable.
        iProductID = Trim(iProductID)
        ' This is the inverse of GetProductID. For example, " 4009 " is trimmed and returns
        ' ProductName_EServiceRemote.
        Select Case iProductID
            Case "4009"
                GetProductName = ProductName_EServiceRemote
            Case "4010"
                GetProductName = ProductName_EService
            Case "1028"
                GetProductName = ProductName_BSS
            Case Else
                GetProductName = GetI18NString("SLBL0466")
        End Select
	End Function
	
	
	''' <summary>
	''' Generates the SQL Statement for a specific product
	''' </summary>
	''' <param name="sProductID">The actual ProductID as a string</param>
	''' <param name="mode">1= for tree filling, 2 = for Grid info filling</param>
	''' <returns>Generated sql as string</returns>
	''' <remarks></remarks>
    Private Function GenerateSQL(ByVal sProductID As String, ByVal mode As Integer, Optional ByVal sParentNode As Object = Nothing) As String

        Dim sSQL As String = ""
        Dim sGroup As String
        Dim sProdNode As Object
        sGroup = ""
        GenerateSQL = ""
        ' The product ID chooses the group lookup. An unknown ID leaves sGroup empty.
        Select Case sProductID
            Case "4010"
                sGroup = modsatappintegration.GetESVGroup
                sProdNode = "SLBL0448"
            Case "4009"
                sGroup = modsatappintegration.GetESRGroup
                sProdNode = "SLBL0449"
            Case "1028"
                sGroup = modsatappintegration.GetBSSGroup
        End Select
        ' An empty group stops the build here, and GenerateSQL returns the empty string set above,
        ' after a message box.
        If sGroup.Length = 0 Then
            MsgBox("Unable to determine Product Group", MsgBoxStyle.Critical)
            Exit Function
        End If

        ' Mode 1 builds the tree query for the children of sParentNode. Mode 2 builds the grid
        ' query that joins table settings, tree nodes, localized text and schedules. Any other
        ' mode returns an empty string.
        Select Case mode
            Case 1
                sSQL = "SELECT tstreenodes.*, tsi18ntext.text FROM tstreenodes " & _
                " , tsi18ntext "
                ' A blank parent selects root nodes, whose parentnode is NULL or empty. Trim of
                ' Nothing gives an empty string, so an omitted parent counts as blank.
                If Len(Trim(sParentNode)) = 0 Then
                    sSQL = sSQL & " WHERE (tstreenodes.parentnode is NULL OR tstreenodes.parentnode =N'')"
                Else
                    sSQL = sSQL & " WHERE  tstreenodes.parentnode = " & QuotedString(sParentNode)
                End If

                sSQL = sSQL & " AND tstreenodes.productid = " & QuotedString(sProductID)
                sSQL = sSQL & " AND tstreenodes.label = tsi18ntext.label"
                sSQL = sSQL & " AND ("
                ' Nodes with no group are always included. Nodes of the product's group are added
                ' only when sGroup is not blank; for group G1 the clause reads AND ((groupid =
                ' quoted G1) OR (groupid IS NULL)).
                If Len(Trim(sGroup)) <> 0 Then
                    sSQL = sSQL & "(tstreenodes.groupid = " & QuotedString(sGroup) & ") OR "
                End If
                ' Ordering by tableid gives a fixed order for sibling nodes.
                sSQL = sSQL & " (tstreenodes.groupid IS NULL )) ORDER BY tstreenodes.tableid"
            Case 2
                ' The two ldbp branches select the same columns in slightly different order. This
                ' branch uses LEFT JOIN syntax, and the other uses comma joins with (+) outer-join
                ' markers.
                If PC.ldbp = CStr(1) Then
                    sSQL = "SELECT TSTABLES.ERPTABLEID, TSTABLES.ERPTABLEIDBOLBOR, TSTABLES.BDENAMEBOLBOR, TSTABLES.ERPTABLEIDBSTUDIO, TSTABLES.BDENAMEBSTUDIO, TSTABLES.TABLENAME, TSTABLES.IN_USE, TSTABLES.REQD, TSTABLES.CSCH, TSTABLES.LUTM, TSTABLES.FILTERFLAG, TSTABLES.TABLEID, TSTABLES.PRODUCTID, TSTABLES.UPD_SWITCH, TSTABLES.ERP_VER, TSTABLES.I_CNT, TSTABLES.U_CNT, TSTABLES.D_CNT, TSTABLES.E_CNT, TSTABLES.BATCHSIZE, TSTABLES.PCFLAG, TSTABLES.GROUPED, TSTABLES.LASTPL, TSTABLES.BDETYPE, TSTABLES.SYNCFLAG,TSTABLES.MinBatchSize,TSTABLES.MaxBatchSize,TSTABLES.DestinationTimeout,TSTABLES.SyncTimeout,tsi18ntext.text, tstreenodes.nodekey, tssyncschedule.* "
                    ''if backend is SQL then added Bcname and publisherBC
                    If g_Backend = BACKEND_LN And sProductID <> "4010" Then
                        sSQL = sSQL & ", S3bcdetails.BCname,  S3bcdetails.publisherBC "
                    End If
                    ' The group filter is part of the inner join's ON clause, so it limits which
                    ' tree nodes pair with a table before the outer joins run.
                    sSQL = sSQL & " FROM (tstables inner join tstreenodes "
                    sSQL = sSQL & " ON (tstables.tableid = tstreenodes.tableid)"
                    sSQL = sSQL & " AND (tstables.productid = " & QuotedString(sProductID) & ")"
                    sSQL = sSQL & " AND (tstreenodes.tableid IS NOT NULL)"

                    sSQL = sSQL & " AND (tstreenodes.groupid IS NULL"
                    If Len(Trim(sGroup)) <> 0 Then
                        sSQL = sSQL & " OR tstreenodes.groupid = " & QuotedString(sGroup)
                    End If
                    sSQL = sSQL & ")"
                    ' No space comes before LEFT JOIN. The ")" appended just before keeps the
                    ' tokens apart.
                    sSQL = sSQL & "LEFT JOIN tsi18ntext ON tstreenodes.label = tsi18ntext.label ) "
                    ' The left joins keep tables that have no label text or no schedule, and those
                    ' columns come back as NULL.
                    sSQL = sSQL & "LEFT JOIN tssyncschedule  ON tstables.csch = tssyncschedule.csch "
                    If g_Backend = BACKEND_LN And sProductID <> "4010" Then
                        sSQL = sSQL & "LEFT JOIN S3bcdetails on tstables.tableid = S3bcdetails.tableid"
                    End If
                ElseIf PC.ldbp = CStr(2) Then
                    sSQL = "SELECT TSTABLES.ERPTABLEID, TSTABLES.ERPTABLEIDBOLBOR, TSTABLES.BDENAMEBOLBOR, TSTABLES.ERPTABLEIDBSTUDIO, TSTABLES.BDENAMEBSTUDIO, TSTABLES.TABLENAME, TSTABLES.IN_USE, TSTABLES.REQD, TSTABLES.CSCH, TSTABLES.LUTM, TSTABLES.FILTERFLAG, TSTABLES.TABLEID, TSTABLES.PRODUCTID, TSTABLES.UPD_SWITCH, TSTABLES.ERP_VER, TSTABLES.I_CNT, TSTABLES.U_CNT, TSTABLES.D_CNT, TSTABLES.E_CNT, TSTABLES.BATCHSIZE, TSTABLES.PCFLAG, TSTABLES.SYNCFLAG, TSTABLES.GROUPED, TSTABLES.LASTPL, TSTABLES.BDETYPE,TSTABLES.MinBatchSize,TSTABLES.MaxBatchSize,TSTABLES.DestinationTimeout,TSTABLES.SyncTimeout, tstables.lastPL,tsi18ntext.text , tstreenodes.nodekey, tssyncschedule.* "

                    If g_Backend = BACKEND_LN And sProductID <> "4010" Then
                        sSQL = sSQL & ", S3bcdetails.BCname,  S3bcdetails.publisherBC "
                    End If


                    ' The comma joins are narrowed by the WHERE conditions below, and the (+)
                    ' markers make the label, schedule and S3bcdetails sides optional.
                    sSQL = sSQL & "FROM tstables, tstreenodes, tsi18ntext, tssyncschedule "

                    If g_Backend = BACKEND_LN And sProductID <> "4010" Then
                        sSQL = sSQL & ", s3bcdetails "
                    End If

                    sSQL = sSQL & "WHERE tstables.TableID = tstreenodes.TableID "
                    sSQL = sSQL & "AND tstables.productid = " & QuotedString(sProductID) & " AND tstreenodes.tableid IS NOT NULL "
                    ' Here, unlike the first branch, the group comparison is added even when
                    ' sGroup is blank.
                    sSQL = sSQL & "AND  (tstreenodes.groupid IS NULL OR tstreenodes.groupid = " & QuotedString(sGroup) & ") "
                    sSQL = sSQL & "AND tstreenodes.label = tsi18ntext.label(+) AND tstables.csch = tssyncschedule.csch(+) "
                    If g_Backend = BACKEND_LN And sProductID <> "4010" Then
                        sSQL = sSQL & "AND tstables.tableid = S3bcdetails.tableid(+)"
                    End If

                End If
        End Select
        GenerateSQL = sSQL
    End Function
	
	
	''usage    : This function is used to get the Bsscal value from tsparameters
	''argument : none
	''returns  : Bsscal value, 50 on error
    Private Function GetBssCalFilter() As Short
        
        ' Any failure jumps to ErrHnd, which logs the error and returns 50. This includes a value
        ' that CSng cannot convert or one outside the Short range.
        On Error GoTo ErrHnd
        Dim sSQL As String
        sSQL = "SELECT Bsscal FROM tsparameters"
        Dim strval As String
        strval = getOdbcExecuteScalarObject(sSQL)
        ' The Single result is narrowed to Short with rounding, so "75.6" returns 76.
        GetBssCalFilter = CSng(strval)
        Exit Function
ErrHnd:
        GetBssCalFilter = 50
        WriteErrorToLogfile("Error at " + System.Reflection.MethodBase.GetCurrentMethod().Name + " " & Err.Description, 5, False)
    End Function
	
	
	
	''usage    : This function is used to save the Cal parameter in tsparameters
	''argument : none
	''returns  : True or False. True it means Cal saved. False it meas Cal not saved
	
    Private Function SaveCalParameter() As Boolean
        
        On Error GoTo ErrHnd
        SaveCalParameter = False
        ' Validation comes before any database access. A rejected value shows a message and
        ' returns False without touching tsparameters.
        If Not IsNumeric(txtBsscal.Text) Then
            MsgBox(GetI18NString("SLBL0238"), MsgBoxStyle.Critical)
            Exit Function
        End If
        Dim CalVal As Integer
        ' Val reads the leading number and CInt rounds it. For example, "75.5" becomes 76 and
        ' passes, while "59.4" becomes 59 and is rejected because the minimum is 60.
        CalVal = CInt(Val(txtBsscal.Text))
        If CalVal < 60 Then
            MsgBox(GetI18NString("SLBL0517"), MsgBoxStyle.Information)
            Exit Function
        End If
        Dim sSQL As String
        ' The UPDATE has no WHERE clause, so Bsscal is set on every row of tsparameters.
        sSQL = "UPDATE tsparameters SET Bsscal =" & CStr(CalVal)
        OdbcExecuteNonQuery(sSQL)
        SaveCalParameter = True
        Exit Function
ErrHnd:
        ' Failures are raised again with the error number shifted by 1005 rather than returned as
        ' False, so callers must trap the error.
        Err.Raise(Err.Number + 1005, "BssCALFilter", "Could not get the Filter Flag")
        Exit Function
    End Function
	
	''usage    : This function is used to set the ObjectTypeFilter
	''argument : none
	''returns  : 99 or 5 or 10 or 15 or 20
    Private Function GetBSSObjectFilter() As Object
        ' Text outside the five cases leaves iFilter at its default of 0. The matches ignore case,
        ' so "product" gives 10.
        Dim iFilter As Short
        Select Case cmbObjectType.Text
            Case "All"
                iFilter = 99
            Case "Structure"
                iFilter = 5
            Case "Product"
                iFilter = 10
            Case "Component"
                iFilter = 15
            Case "Consumable"
                iFilter = 20
        End Select
        GetBSSObjectFilter = iFilter
	End Function
	
    ''' <summary>
    ''' When the details frame is visible, the splitter follows its height. Otherwise the splitter
    ''' allows 40 per grid row, clamped to the range 100 to 460. For example, 2 rows give 80, which
    ''' is raised to 100; 5 rows give 200; 12 rows give 480, which is capped at 460.
    ''' </summary>
    Private Sub ResizeSplitContainer()
		If FrameDetails.Visible Then
			SplitContainerDetails.SplitterDistance = FrameDetails.Height + 10
		Else
			If (GridInfo.Rows.Count * 40) > 100 Then
				If (GridInfo.Rows.Count * 40) > 460 Then
					SplitContainerDetails.SplitterDistance = 460
				Else
					SplitContainerDetails.SplitterDistance = GridInfo.Rows.Count * 40
				End If
			Else
				SplitContainerDetails.SplitterDistance = 100
			End If
		End If
	End Sub
	
    ''' <summary>
    ''' Whether to query at all is decided from the table in slot g_lCurrRecord. sSyncObject is only
    ''' the name passed to the status query.
    ''' </summary>
    Public Function GetSyncObjectStatus(ByVal sSyncObject As String) As String
        
        ' Any error, such as g_lCurrRecord falling outside TableList, returns "---".
        On Error GoTo L0
        ' Tables without pcFlag never reach the server. Slots 215, 210 and 237 (when
        ' ImplimentationType is "0") and BStudio tables (otherwise) show "NA", and all other
        ' tables show "---".
        If Not TableList(g_lCurrRecord).pcFlag Then
            If PC.ImplimentationType = "0" Then
                If g_lCurrRecord = 215 Or g_lCurrRecord = 210 Or g_lCurrRecord = 237 Then
                    GetSyncObjectStatus = "NA"
                Else
                    GetSyncObjectStatus = "---"
                End If
            Else
                If TableList(g_lCurrRecord).BDEType = "BStudio" Then
                    GetSyncObjectStatus = "NA"
                Else
                    GetSyncObjectStatus = "---"
                End If
            End If
            Exit Function
        End If
		
        ' With pcFlag set, the same exclusions give "NA", and every other table gets its live run
        ' status.
        If PC.ImplimentationType = "0" Then
            If g_lCurrRecord = 215 Or g_lCurrRecord = 210 Or g_lCurrRecord = 237 Then
                GetSyncObjectStatus = "NA"
            Else
                GetSyncObjectStatus = GetSyncObjectStatusBOLBOR(sSyncObject)
            End If
        Else
            If TableList(g_lCurrRecord).BDEType = "BStudio" Then
                GetSyncObjectStatus = "NA"
            Else
                GetSyncObjectStatus = GetSyncObjectStatusBOLBOR(sSyncObject)
            End If
        End If
        Exit Function
L0:
        GetSyncObjectStatus = "---"
    End Function
	
	
	
    ''' <summary>
    ''' The COM object is late-bound, which Option Strict Off allows. If CreateObject or any member
    ''' call fails, the Catch block returns "---".
    ''' </summary>
    Private Function GetSyncObjectStatusBOLBOR(ByVal sSyncObject As String) As String
        Dim oRM As Object
        Dim oRunStatus As Object
        Dim status As String
        
        Try
            oRM = CreateObject("SyncObjStatus.ServerRunsManager")
            oRM.initialize(BSS_BusComponent)
            ' Timeout is set after initialize and before show, so it applies to the status query.
            oRM.Timeout = 10000
            oRunStatus = oRM.show(sSyncObject, 2)
            
            Select Case oRunStatus.getRunStatus
                Case 1
                    status = "Idle"
                Case 2
                    status = "Running"
                Case 3
                    status = "Stopped"
                Case 4
                    status = "Interrupted"
                Case Else
                    status = "---"
            End Select
            
            GetSyncObjectStatusBOLBOR = status
            
            oRunStatus = Nothing
            
        Catch ex As Exception
            GetSyncObjectStatusBOLBOR = "---"
        Finally
            ' The manager is released whether the status was read or not.
            If Not oRM Is Nothing Then
                ' releaseAll runs before close. An exception thrown by either call inside Finally
                ' leaves this function.
                oRM.releaseAll()
                oRM.close()
            End If
        End Try
        
    End Function
	
    Private Sub mnu_XML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GeneralLN.GenerateXMLFileForSMS()
    End Sub
	
    ''' <summary>
    ''' This acts only when no table record is current and the selected node is an expanded node
    ''' that has a parent. In that case the config tabs are replaced by the single tab that applies
    ''' one client bus component to all tables under that node.
    ''' </summary>
    Private Sub TreeTables_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeTables.DoubleClick
        If g_lCurrRecord = 0 Then
            If Not TreeTables.SelectedNode Is Nothing Then
                If Not TreeTables.SelectedNode.Parent Is Nothing Then
                    If TreeTables.SelectedNode.IsExpanded Then
                        TSConfig.TabPages.Clear()
                        TSConfig.TabPages.Insert(0, tabMultyApplyClientBC)
                        lblClientBCMessage.Text = "Please enter the client bus component name and click save to apply it to all the Tables under " + TreeTables.SelectedNode.Text
                    End If
                End If
            End If

        End If
    End Sub
	
    ''' <summary>
    ''' The ERP table ID in the first cell of the first selected row is mapped back to a TableList
    ''' slot for the current satellite application. The matching tree node is then selected and
    ''' shown.
    ''' </summary>
    Private Sub GridInfo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridInfo.DoubleClick
        On Error GoTo ErrHnd
        Dim objNodeToSelect As TreeNode
        Dim curTableID As Short
        curTableID = GetTableIDByERPTableID(CStr(GridInfo.SelectedRows(0).Cells(0).Value), PC.SatelliteAppln)
        ' Find searches every level by node key and takes the first hit. If there is no hit, or
        ' the node is less than two levels deep, the error goes to ErrHnd, which only logs it.
        objNodeToSelect = TreeTables.Nodes.Find(GetNodeKeyByTableID(curTableID), True)(0)
        'To Expand the Corresponding Node.
        objNodeToSelect.Parent.Parent.Expand()
        objNodeToSelect.Parent.Expand()
        TreeTables.SelectedNode = objNodeToSelect
        ' The flag is set before OnClickShowNode runs. ResizeSplitContainer comes after, so sizing
        ' uses the panels as that call leaves them.
        LastNodeWasTableNode = True
        OnClickShowNode(objNodeToSelect)
        ResizeSplitContainer()
        Exit Sub
ErrHnd:

        WriteErrorToLogfile("error in GridInfo_DoubleClick" & Err.Description, 5, False)
    End Sub
	
    Private Sub txtAlerts_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
	End Sub
	
    Private Sub NotifyAlert_BalloonTipClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
	End Sub
	
    Private Sub ShowAlertsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAlertsToolStripMenuItem.Click
        oAlert.Show()
    End Sub
	
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        mExit_Click(sender, e)
    End Sub
	
    ''' <summary>
    ''' The tray icon's context menu is opened here only for a right click.
    ''' </summary>
    Private Sub NotifyAlert_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyAlert.MouseClick
        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            NotifyAlert.ContextMenuStrip.Show()
        End If
    End Sub

    Private Sub TreeTables_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub
	
    ''' <summary>
    ''' This delegate signature lets ShowRecordCount re-enter itself on the UI thread through
    ''' Invoke.
    ''' </summary>
    Public Delegate Sub ShowRecordCountCallback(ByVal TblName As Object)
	
    ''' <summary>
    ''' The method counts the rows with upd_flag=0 in the named table, and TblName is joined
    ''' straight into the SQL. A scalar that does not parse gives 0. Return exits before L0, so the
    ''' -1 path runs only when a statement raises.
    ''' </summary>
    Private Function GetRecordCount(ByVal TblName As String) As Integer
        
        On Error GoTo L0
        Dim RecCount As Integer = 0
        Dim sCount As Integer = 0
        Dim sSQL As String = "select count(*) as RecCount from " & TblName.ToString & " where upd_flag=0"
        Dim ResultString As String
        ResultString = getOdbcExecuteScalarObject(sSQL)

        Integer.TryParse(ResultString, sCount)
        RecCount = sCount
        Return RecCount
L0:
        GetRecordCount = -1
        WriteErrorToLogfile("Error at " & System.Reflection.MethodBase.GetCurrentMethod().Name & " " & Err.Description, 5, False)

    End Function
	
    Private Sub ShowRecordCountThread()
        ' g_lCurrRecord is read when this thread runs, not when it is started. The label update
        ' itself is handed to the UI thread by ShowRecordCount.
        System.Threading.Thread.BeginThreadAffinity()
        LogMessage("Executing Record Count Thread")
        ShowRecordCount(TableList(g_lCurrRecord).TableName)
        System.Threading.Thread.EndThreadAffinity()
    End Sub

    Private Sub ShowRecordCount(ByVal TblName As Object)
        
        On Error GoTo ErrHnd
        ' Off the UI thread, Invoke blocks until the UI thread runs the Else branch, so the count
        ' query itself runs on the UI thread.
        If lblRecords.InvokeRequired Then
            Dim d As New ShowRecordCountCallback(AddressOf ShowRecordCount)
            Me.Invoke(d, New Object() {TblName})
        Else
            Dim sRecCount As String
            ' For example, 42 pending rows show "( 42 )" and a failed count shows "( -1 )".
            sRecCount = "( " & CStr(GetRecordCount(TblName.ToString)) & " )"
            lblRecords.Text = sRecCount
        End If
        Exit Sub
ErrHnd:
        WriteErrorToLogfile("Error at " & System.Reflection.MethodBase.GetCurrentMethod().Name & " " & Err.Description, 5, False)
        Exit Sub
    End Sub
	
	
    Private Sub ShowSyncObjStatusThread()
        System.Threading.Thread.BeginThreadAffinity()
        LogMessage("Executing Show Sync Object Status Thread")
        ' The ERP table ID is taken from the slot that is current when this thread runs.
        ShowSyncObjStatus(TableList(g_lCurrRecord).ERPTableID)
        System.Threading.Thread.EndThreadAffinity()
    End Sub
    Private Sub ShowSyncObjStatus(ByVal sERPTableID As Object)
        
        On Error GoTo ErrHnd
        ' This uses the same marshalling as ShowRecordCount, so the COM status lookup also runs on
        ' the UI thread.
        If lblSyncObjStatus.InvokeRequired Then
            Dim d As New ShowSyncObjStatusCallback(AddressOf ShowSyncObjStatus)
            Me.Invoke(d, New Object() {sERPTableID})
        Else
            lblSyncObjStatus.Text = GetSyncObjectStatus(CStr(sERPTableID))
        End If
        Exit Sub
ErrHnd:
        WriteErrorToLogfile("Error at " & System.Reflection.MethodBase.GetCurrentMethod().Name & " " & Err.Description, 5, False)
        Exit Sub
    End Sub
	
    ''' <summary>
    ''' Connection and path settings from PC are packed into a Collection keyed by name. The
    ''' collection becomes the return value before it is filled, so if an Add fails (for example on
    ''' a duplicate key), the entries added so far are still returned.
    ''' </summary>
    Private Function BuildSSSFileCollection() As Collection
        
        Dim oColl As New Collection
        BuildSSSFileCollection = oColl
        Try
            oColl.Add(PC.SatelliteAppln, "SatelliteAppln")
            oColl.Add(PC.ldbp, "ldbp")
            oColl.Add(PC.dsn, "dsn")
            oColl.Add(PC.user, "user")
            oColl.Add(PC.password, "password")
            oColl.Add(PC.database, "database")
            oColl.Add(PC.DBMachineName, "DBMachineName")
            oColl.Add(PC.logdirectory, "logdirectory")
            oColl.Add(PC.webdirectory, "webdirectory")
            ' AppPath is the process working directory at the time of the call, which may differ
            ' from the executable's folder.
            oColl.Add(System.IO.Directory.GetCurrentDirectory, "AppPath")
            oColl.Add(PC.ImplimentationType, "implementationtype")
            BuildSSSFileCollection = oColl
        Catch ex As Exception
            WriteErrorToLogfile("Error at " & System.Reflection.MethodBase.GetCurrentMethod().Name & " " & Err.Description, 5, False)
        End Try
    End Function
	
	
    ''' <summary>
    ''' Both updates run for slot TblID. Errors inside either call are logged by that call, so a
    ''' failure in the record count does not stop the status update.
    ''' </summary>
    Private Sub ThreadEvents(ByVal TblID As Object)
        ShowRecordCount(TableList(TblID).TableName)
        'routine will check record count or status in LN
        ShowSyncObjStatus(TableList(TblID).ERPTableID)
        'show sync status
    End Sub
	
    ''' <summary>
    ''' The method is Shared, so it uses no form instance state. Each key is passed as the table and
    ''' its value goes through CStr. Hashtable key order is unspecified, so tables are processed in
    ''' no fixed order.
    ''' </summary>
    Public Shared Sub UpdateSyncStatusLN(ByVal oColl As Hashtable)
        
        Dim s As String = ""
        
        Dim tbl As String
        For Each tbl In oColl.Keys
            s = CStr(oColl.Item(tbl))
            DoUpdateEventsForLN(s, tbl)
        Next tbl
    End Sub
	
    ''' <summary>
    ''' The object type combo only matters for the OBJECTS table. It is enabled exactly while the
    ''' all-objects option is checked.
    ''' </summary>
    Private Sub optionAllobjects_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optionAllobjects.CheckedChanged
        If TableList(g_lCurrRecord).TableName = "OBJECTS" Then
            cmbObjectType.Enabled = optionAllobjects.Checked
        End If
        
    End Sub
	
    ''' <summary>
    ''' A copy job (TriggerDataCopyJob with 1, 0 and "") is queued for each table whose ERP table ID
    ''' equals its BDE name, in tableid order.
    ''' </summary>
    Private Sub HandleSynchAllForLN()
        On Error GoTo ErrHnd
        Dim sdstemp As New DataSet
        Dim adp As Odbc.OdbcDataAdapter
        Dim rdr As DataTableReader
        Dim SQLstring As String
        ' The column pair depends on iImplementationType and is aliased to shared names, so the
        ' loop reads the same fields in both cases.
        If iImplementationType = IMPLEMENTATION_TYPE.BOLBOR Then
            SQLstring = "SELECT ERPTableidBOLBOR as ERPTableid, BDENameBOLBOR as BDEName,tableid FROM tstables WHERE ERPTableidBOLBOR = BDEnameBOLBOR order by tableid"
        Else
            SQLstring = "SELECT ERPTableidBStudio as ERPTableid, BDENameBStudio as BDEName,tableid FROM tstables WHERE ERPtableidBStudio = BDEnameBStudio order by tableid"
        End If
        adp = New Odbc.OdbcDataAdapter(SQLstring, g_oBssConn)
        adp.Fill(sdstemp)
        rdr = sdstemp.CreateDataReader
        While rdr.Read
            'changes in condition schedule
            If rdr.Item("tableid") = 215 And PC.ImplimentationType = "0" Then
                'code continues to fix the issue iB-4076..console should be idle after full copy completes for condition schedule for 1-Way implementation
            Else
                ' Slot 215 is skipped when ImplimentationType is "0", so no job is queued for it
                ' in that case.
                TriggerDataCopyJob(rdr.Item("tableid"), 1, 0, "")
            End If
            rdr.NextResult()
        End While
        rdr.Close()
        Exit Sub
ErrHnd:
        WriteErrorToLogfile("Error at " & System.Reflection.MethodBase.GetCurrentMethod().Name & " " & Err.Description, 5, False)
        ' rdr is still Nothing if the failure came before CreateDataReader, so it is checked
        ' before Close.
        If Not rdr Is Nothing Then rdr.Close()
    End Sub

End Class
