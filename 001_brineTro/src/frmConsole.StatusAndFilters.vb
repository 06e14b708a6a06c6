' Decides and describes which weekdays a table's sync schedule covers, keeps the status bar and
' tree fonts in step with sync state, and tracks unsaved edits to the selected table. The selected
' table is the shared index g_lCurrRecord into TableList, which OnClickShowNode sets from a tree
' click through GetTableIDByNodeKey; the filter and change-tracking methods all read that entry.
' SetDataIsChangedFlag compares the controls with the hold values that FillHoldValues copies from
' TableList, so those copies have to be taken before edits begin. Filter values travel as
' integers: SumFilterFlags, GetObjectFilterValue and GetPriceBooksFilterValue encode the controls,
' and the Initialize...Filter methods decode the same numbers back into controls. Option Compare
' Text makes the string comparisons here case-insensitive, including StrComp without an explicit
' method and string Select Case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports SynchronizerDataCopyLN.Components.Common

Partial Public Class frmConsole
    ''' <summary>
    ''' Decides whether the table's schedule includes today. ReccurType 1 means every day, 5 Monday
    ''' to Friday; any other value is read by its absolute value as a day bit mask. A result of
    ''' False is the default when nothing matches.
    ''' </summary>
    Private Function ApplicableForTheDay(ByVal tIndex As Integer) As Boolean
        Dim DayNumOfWeek As Short
        Dim TableRecurinDays As Short
        With TableList(tIndex)
            If .SchedInfo.ReccurType = 1 Then
                ApplicableForTheDay = True
                Exit Function
            End If

            ' Weekday with a Sunday start yields 1 for Sunday through 7 for Saturday, so
            ' subtracting one below gives the bit position to test, and Monday to Friday are 2 to
            ' 6 here. Example: on a Thursday the value is 5, so Case 4 tests &H10.
            DayNumOfWeek = Weekday(Today(), FirstDayOfWeek.Sunday)
            If .SchedInfo.ReccurType = 5 Then
                If DayNumOfWeek >= 2 And DayNumOfWeek <= 6 Then ApplicableForTheDay = True
                Exit Function
            End If

            ' A negative type is read by its magnitude, so -10 and 10 give the same days. A type
            ' of 0 has no bits set, so every case leaves the result False.
            TableRecurinDays = System.Math.Abs(.SchedInfo.ReccurType)
            ' Bit layout: 1 is Sunday, 2 Monday, 4 Tuesday, 8 Wednesday, 16 Thursday, then
            ' 32 Friday and 64 Saturday. For example, 10 (2 + 8) is due
            ' on Monday and Wednesday only.
            Select Case (DayNumOfWeek - 1)
                Case 0 : If (TableRecurinDays And &H1S) = 1 Then ApplicableForTheDay = True
                Case 1 : If (TableRecurinDays And &H2S) = 2 Then ApplicableForTheDay = True
                Case 2 : If (TableRecurinDays And &H4S) = 4 Then ApplicableForTheDay = True
                Case 3 : If (TableRecurinDays And &H8S) = 8 Then ApplicableForTheDay = True
                Case 4 : If (TableRecurinDays And &H10S) = 16 Then ApplicableForTheDay = True
                Case 5 : If (TableRecurinDays And &H20S) = 32 Then ApplicableForTheDay = True
                Case 6 : If (TableRecurinDays And &H40S) = 64 Then ApplicableForTheDay = True
            End Select
        End With
    End Function
    ''' <summary>
    ''' Builds the readable label for a recurrence value, using the same codes as
    ''' ApplicableForTheDay. The values 1, 5 and 0 get fixed labels. Any other value is turned into
    ''' its magnitude, and each set day bit adds a localized day name: Monday (2) through Saturday
    ''' (64) first, then Sunday (1) last. Example: -6 becomes 6, which sets bits 2 and 4. The result
    ''' is the SLBL0273 text, a space, then two day names joined by a comma.
    ''' </summary>
    Private Function ConstructReccurString(ByVal lReccurValue As Integer) As String
        ' Set once a day name has been appended, so each later name is prefixed with a comma and a
        ' space. It starts False.
        Dim SEndOfWeek As Boolean
        If lReccurValue = 1 Then
            ConstructReccurString = GetI18NString("SLBL0272")
        ElseIf lReccurValue = 5 Then
            ConstructReccurString = GetI18NString("SLBL0274")
        ElseIf lReccurValue = 0 Then
            ConstructReccurString = GetI18NString("SLBL0252")
        Else
            ConstructReccurString = GetI18NString("SLBL0273") & " "
            lReccurValue = System.Math.Abs(lReccurValue)
            If (lReccurValue And &H2S) = 2 Then
                If SEndOfWeek = True Then ConstructReccurString = ConstructReccurString & ", "
                ConstructReccurString = ConstructReccurString & GetI18NString("SLBL0251")
                SEndOfWeek = True
            End If
            If (lReccurValue And &H4S) = 4 Then
                If SEndOfWeek = True Then ConstructReccurString = ConstructReccurString & ", "
                ConstructReccurString = ConstructReccurString & GetI18NString("SLBL0322")
                SEndOfWeek = True
            End If
            If (lReccurValue And &H8S) = 8 Then
                If SEndOfWeek = True Then ConstructReccurString = ConstructReccurString & ", "
                ConstructReccurString = ConstructReccurString & GetI18NString("SLBL0330")
                SEndOfWeek = True
            End If
            If (lReccurValue And &H10S) = 16 Then
                If SEndOfWeek = True Then ConstructReccurString = ConstructReccurString & ", "
                ConstructReccurString = ConstructReccurString & GetI18NString("SLBL0317")
                SEndOfWeek = True
            End If
            If (lReccurValue And &H20S) = 32 Then
                If SEndOfWeek = True Then ConstructReccurString = ConstructReccurString & ", "
                ConstructReccurString = ConstructReccurString & GetI18NString("SLBL0229")
                SEndOfWeek = True
            End If
            If (lReccurValue And &H40S) = 64 Then
                If SEndOfWeek = True Then ConstructReccurString = ConstructReccurString & ", "
                ConstructReccurString = ConstructReccurString & GetI18NString("SLBL0281")
                SEndOfWeek = True
            End If
            ' Sunday's bit is tested last, so Sunday is listed after Saturday even though it is
            ' the lowest bit.
            If (lReccurValue And &H1S) = 1 Then
                If SEndOfWeek = True Then ConstructReccurString = ConstructReccurString & ", "
                ConstructReccurString = ConstructReccurString & GetI18NString("SLBL0296")
                SEndOfWeek = True
            End If
        End If

        ' Falls back to the SLBL0271 label only when the built text is blank after trimming.
        If Len(Trim(ConstructReccurString)) > 0 Then Exit Function
        ConstructReccurString = GetI18NString("SLBL0271")
    End Function

    ''' <summary>
    ''' Maps the clicked node's Name to a table index and stores it in g_lCurrRecord. A result of 0
    ''' means no TableList entry has that key, and the grid and frame are then left as they were.
    ''' Errors are logged and raised again with code vbObjectError - 301 and the localized SLBL0220
    ''' message carrying the original description.
    ''' </summary>
    Public Function OnClickShowNode(ByRef CurrNode As System.Windows.Forms.TreeNode) As Integer
        On Error GoTo Err_Renamed
        LogMessage("Enter OnClickNode ...")
        ' The shared index is overwritten even when no match is found, so later readers of
        ' g_lCurrRecord see 0.
        g_lCurrRecord = GetTableIDByNodeKey(CurrNode.Name)
        If g_lCurrRecord > 0 Then
            GridInfo.Visible = False
            FrameDetails.Visible = True
            Dim retval = show_Framedetails_info()
        End If
        LogMessage("Exit OnClickShowNode ...")
        Exit Function
Err_Renamed:
        Dim which = System.Reflection.MethodInfo.GetCurrentMethod()
        WriteErrorToLogfile("Error at " & which.Name & " " & Err.Description)
        Err.Raise(vbObjectError - 301, "OnClickShowNode", Replace(GetI18NString("SLBL0220"), "%1", Err.Description))
    End Function


    ''' <summary>
    ''' Fills status panels 0 to 6 with fixed widths. They show the login file name, the database
    ''' machine, the database, a label chosen by PC.ldbp, the ERP company, and the on or off state
    ''' of the two sync timers. Any error, such as fewer than seven panels, is logged, and the
    ''' panels not yet reached keep their old text.
    ''' </summary>
    Private Sub InitializeStatusBar()
        On Error GoTo ErrorHandler

        With StatusBarBss.Items.Item(0)
            .Width = 200
            Dim strarray() As String
            ' Only the part after the last backslash is shown; a name without a backslash is shown
            ' whole, uppercased.
            strarray = Split(LoginFileName, "\")
            .Text = UCase(strarray(UBound(strarray)))
        End With

        With StatusBarBss.Items.Item(1)
            .Width = 150
            .Text = UCase(BSS_DBMachineName)
        End With

        With StatusBarBss.Items.Item(2)
            .Width = 150
            .Text = Replace(GetI18NString("SLBL0045"), "%1", UCase(BSS_Database))
        End With

        With StatusBarBss.Items.Item(3)
            .Width = 200
            ' PC.ldbp equal to 1 puts SLBL0464 into the %1 slot; any other value puts in SLBL0259.
            If PC.ldbp = 1 Then
                .Text = Replace(GetI18NString("SLBL0516"), "%1", GetI18NString("SLBL0464"))
            Else
                .Text = Replace(GetI18NString("SLBL0516"), "%1", GetI18NString("SLBL0259"))
            End If
        End With

        With StatusBarBss.Items.Item(4)
            .Width = 150
            .Text = Replace(GetI18NString("SLBL0046"), "%1", CType(BSS_ERPCompany, String))
        End With

        With StatusBarBss.Items.Item(5)
            .Width = 200
            .Text = GetI18NString("SLBL0387") & ":"
            If tmrSyncScheduleMonitor.Enabled = True Then
                .Text = .Text & " " & GetI18NString("SLBL0446")
            Else
                .Text = .Text & " " & GetI18NString("SLBL0447")
            End If
        End With

        With StatusBarBss.Items.Item(6)
            .Width = 150
            .Text = GetI18NString("SLBL0286") & ":"
            If tmrSerialSyncMonitor.Enabled = True Then
                .Text = .Text & " " & GetI18NString("SLBL0446")
            Else
                .Text = .Text & " " & GetI18NString("SLBL0447")
            End If
        End With

        Exit Sub
ErrorHandler:
        WriteErrorToLogfile("error in InitializeStatusBar: " & Err.Description)
    End Sub

    ''' <summary>
    ''' Rebuilds only panels 5 and 6 from the current Enabled state of the two timers and copies
    ''' each text into its tooltip. The other panels keep what InitializeStatusBar set.
    ''' </summary>
    Private Sub RefreshStatusBar()
        On Error GoTo ErrorHandler

        With StatusBarBss.Items.Item(5)
            .Text = GetI18NString("SLBL0387") & ":"
            If tmrSyncScheduleMonitor.Enabled = True Then
                .Text = .Text & GetI18NString("SLBL0446")
            Else
                .Text = .Text & GetI18NString("SLBL0447")
            End If
            .ToolTipText = .Text
        End With

        With StatusBarBss.Items.Item(6)
            .Text = GetI18NString("SLBL0286") & ":"
            If tmrSerialSyncMonitor.Enabled = True Then
                .Text = .Text & GetI18NString("SLBL0446")
            Else
                .Text = .Text & GetI18NString("SLBL0447")
            End If
            .ToolTipText = .Text
        End With

        Exit Sub
ErrorHandler:
        WriteErrorToLogfile("error in RefreshStatusBar: " & Err.Description)
    End Sub

    Private Sub InitializePicHolderContents()
    End Sub

    Private Sub ResizePicHolderContents()
    End Sub

    ''' <summary>
    ''' Resets the per-table sync tracking arrays for slots 1 to 328, the same bound
    ''' GetTableIDByNodeKey scans. Slot 0 is not touched.
    ''' </summary>
    Private Sub InitializeSyncMonitor()
        Dim iCounter As Integer
        For iCounter = 1 To 328
            Start_Due(iCounter) = True
            End_Due(iCounter) = False
            Sync_Is_Past(iCounter) = 0
        Next iCounter
    End Sub

    Private Sub InitializeTABLE_STATUS()
        Dim iCounter As Integer

        For iCounter = 1 To 328
            TableSyncStatus(iCounter) = SyncStatus.ssNotApp
        Next iCounter
    End Sub

    ''' <summary>
    ''' Any status other than started, completed or failed, ssNotApp included, is shown as dashes.
    ''' </summary>
    Private Function TABLE_STATUSString(ByVal iStatVal As SyncStatus) As String
        If iStatVal = SyncStatus.ssStarted Then
            TABLE_STATUSString = "Started"
        ElseIf iStatVal = SyncStatus.ssCompleted Then
            TABLE_STATUSString = "Completed"
        ElseIf iStatVal = SyncStatus.ssFailed Then
            TABLE_STATUSString = "Failed"
        Else
            TABLE_STATUSString = "------"
        End If
    End Function

    ''' <summary>
    ''' Runs the change check first, so DataIsChanged reflects the current controls. Yes saves
    ''' through the same handler as the Save button. No restores the filter controls from the stored
    ''' FilterFlag of the current table. The flag is cleared in both cases, so the question is not
    ''' asked again for the same edits.
    ''' </summary>
    Private Sub HandleSaveDataQuestion()
        SetDataIsChangedFlag()
        If DataIsChanged = True Then
            If MsgBox(GetI18NString("SLBL0290"), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                cmdSave_Click(cmdSave, New System.EventArgs())
            Else
                InitializeFilterValues(TableList(g_lCurrRecord).FilterFlag)
            End If
            DataIsChanged = False
        End If
    End Sub

    ''' <summary>
    ''' Compares the edit controls with the hold values taken by FillHoldValues, and clears the flag
    ''' when no table is selected (index 0). In the table-node branches the flag is only ever set,
    ''' never cleared, so a True from earlier stays until HandleSaveDataQuestion clears it.
    ''' LastNodeWasTableNode is reset after each check, so the control comparison runs once per
    ''' table visit.
    ''' </summary>
    Private Sub SetDataIsChangedFlag()
        If g_lCurrRecord = 0 Then
            DataIsChanged = False
            Exit Sub
        End If

        ' Backend 6 also compares batch size, timeouts, client and publisher components and the
        ' exclude flag, and skips the filter checks below.
        If g_Backend = BACKEND_LN Then
            If LastNodeWasTableNode = True Then
                ' StrComp here follows Option Compare Text, so a change only in letter case does
                ' not count as an edit.
                If CheckAutoSync.Checked <> holdCheckAutoSync Or StrComp(holdComboScheduleText, ComboSchedule.Text) <> 0 Or StrComp(holdClientBuscomponent, txt_ClientBC.Text) <> 0 Or StrComp(holdpublisher, txt_pubBC.Text) <> 0 Or StrComp(holdBatchsize, txtBatchSize.Text) <> 0 Or StrComp(holdDestTimeout, txtDestinationTimeout.Text) <> 0 Or StrComp(holdSyncTimeout, txtSyncTimeout.Text) <> 0 Or holdSyncFlag <> chkSyncFlag.Checked Then
                    DataIsChanged = True
                End If
                LastNodeWasTableNode = False
            Else
                DataIsChanged = False
            End If
        Else
            If LastNodeWasTableNode = True Then
                ' The two Or terms on the check box amount to a plain inequality with the held
                ' value.
                If (CheckAutoSync.Checked = True And holdCheckAutoSync = False) Or (CheckAutoSync.Checked = False And holdCheckAutoSync = True) Or StrComp(holdComboScheduleText, ComboSchedule.Text) <> 0 Then
                    DataIsChanged = True
                End If
                LastNodeWasTableNode = False
            Else
                DataIsChanged = False
            End If

            ' These filter checks run whatever LastNodeWasTableNode is, and only for the named
            ' tables. Under product 1028 they cover the order options of tssoc200 and tssoc210 and
            ' the object filter of tscfg200. Under 4009 they cover the OBJECTS and PRICEBOOKS
            ' filters. Each check compares the held FilterFlag with the value encoded from the
            ' controls.
            If StrComp(TableList(g_lCurrRecord).ProductID, "1028", CompareMethod.Text) = 0 Then
                If StrComp(TableList(g_lCurrRecord).TableName, "tssoc200", CompareMethod.Text) = 0 Or StrComp(TableList(g_lCurrRecord).TableName, "tssoc210", CompareMethod.Text) = 0 Then
                    If holdFilterFlag <> SumFilterFlags() Then
                        DataIsChanged = True
                    End If
                End If
                If StrComp(TableList(g_lCurrRecord).TableName, "tscfg200", CompareMethod.Text) = 0 Then
                    If holdFilterFlag <> GetObjectFilterValue() Then
                        DataIsChanged = True
                    End If
                End If
            Else
                If StrComp(TableList(g_lCurrRecord).ProductID, "4009", CompareMethod.Text) = 0 Then
                    If StrComp(TableList(g_lCurrRecord).TableName, "OBJECTS", CompareMethod.Text) = 0 Then
                        If holdFilterFlag <> GetObjectFilterValue() Then
                            DataIsChanged = True
                        End If
                    End If
                    If StrComp(TableList(g_lCurrRecord).TableName, "PRICEBOOKS", CompareMethod.Text) = 0 Then
                        If holdFilterFlag <> GetPriceBooksFilterValue() Then
                            DataIsChanged = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current table's settings into the hold fields that SetDataIsChangedFlag compares
    ''' against, so g_lCurrRecord must already point at a TableList entry. Batch size, timeouts and
    ''' business components are captured only for BACKEND_LN, which is the only branch that compares
    ''' them.
    ''' </summary>
    Private Sub FillHoldValues()
        If TableList(g_lCurrRecord).AutoSync = True Then
            holdCheckAutoSync = True
        Else
            holdCheckAutoSync = False
        End If

        If TableList(g_lCurrRecord).ExcludeFromSync = True Then
            holdSyncFlag = True
        Else
            holdSyncFlag = False
        End If

        holdComboScheduleText = TableList(g_lCurrRecord).SyncSchedule

        holdFilterFlag = TableList(g_lCurrRecord).FilterFlag

        If TableList(g_lCurrRecord).ExcludeFromSync = True Then
            TableList(g_lCurrRecord).ExcludeFromSync = True
        Else
            TableList(g_lCurrRecord).ExcludeFromSync = False
        End If

        If g_Backend = BACKEND_LN Then
            holdBatchsize = TableList(g_lCurrRecord).BatchSize
            holdDestTimeout = TableList(g_lCurrRecord).DestinationTimeout
            holdSyncTimeout = TableList(g_lCurrRecord).SyncTimeout
            holdClientBuscomponent = TableList(g_lCurrRecord).clientBC
            holdpublisher = TableList(g_lCurrRecord).publisherBC
        End If


    End Sub

    ''' <summary>
    ''' Counts the rows of tstables that have in_use = 1, using a scalar query. The result starts as
    ''' True and turns False only when the scalar comes back as the text "0". Any other value, or an
    ''' error, reports busy.
    ''' </summary>
    Private Function AnCopyProcessIsBusy() As Boolean
        On Error GoTo AnCopyProcessIsBusy_err
        AnCopyProcessIsBusy = True
        LogMessage("Enter AnCopyProcessIsBusy ...")
        Dim sCmd As String = "SELECT COUNT(in_use) FROM tstables WHERE in_use  = 1"
        Dim Retval As String = getOdbcExecuteScalarObject(sCmd)
        If Retval = "0" Then
            AnCopyProcessIsBusy = False
        End If
        LogMessage("Exit AnCopyProcessIsBusy ...")
        Exit Function
AnCopyProcessIsBusy_err:
        AnCopyProcessIsBusy = True
        Dim which = System.Reflection.MethodInfo.GetCurrentMethod()
        WriteErrorToLogfile("Error at " & which.Name & " " & Err.Description)
    End Function

    ''' <summary>
    ''' Sets bold or regular on the tree node for one table, or for every table with a node key when
    ''' given SYNCHRONIZE_ALL_ESR_TABLES. HandleBoldingOfParentNodes then adjusts the two levels
    ''' above each node. Under satellite region 1028, table 99 is skipped.
    ''' </summary>
    Public Sub HandleBoldingOfBssTree(ByVal iTableid As Short, ByRef iBold As Boolean)
        On Error GoTo ErrorHandler
        Dim j As Integer
        Dim sTmpNodeKey As String

        Dim mCurrRegion = PC.SatelliteAppln
        If mCurrRegion = "1028" Then
            If iTableid = 99 Then Exit Sub
        End If

        Dim ThisNode As TreeNode
        ' A single table id must be 1 to 327. Find(...)(0) raises when no node has that key, which
        ' ends in the handler with only a log entry. The loop below uses FirstOrDefault and skips
        ' missing nodes instead.
        If iTableid > 0 And iTableid < 328 And iTableid <> SYNCHRONIZE_ALL_ESR_TABLES Then
            ThisNode = TreeTables.Nodes.Item(0).Nodes.Find(TableList(iTableid).NodeKey, True)(0)
            If iBold = True Then
                ThisNode.NodeFont = New System.Drawing.Font(ThisNode.NodeFont, System.Drawing.FontStyle.Bold)
            Else
                ThisNode.NodeFont = New System.Drawing.Font(ThisNode.NodeFont, System.Drawing.FontStyle.Regular)
            End If
            HandleBoldingOfParentNodes(ThisNode)
        ElseIf iTableid = SYNCHRONIZE_ALL_ESR_TABLES Then
            ' Runs from 1 to UBound(TableList) - 1, so the last array slot is not visited.
            For j = 1 To UBound(TableList) - 1
                sTmpNodeKey = Trim(TableList(j).NodeKey)
                If Len(sTmpNodeKey) > 0 Then
                    ThisNode = TreeTables.Nodes.Find(TableList(j).NodeKey, True).FirstOrDefault()
                    If Not ThisNode Is Nothing Then
                        If iBold = True Then
                            ThisNode.NodeFont = New System.Drawing.Font(ThisNode.NodeFont, System.Drawing.FontStyle.Bold)
                        Else
                            ThisNode.NodeFont = New System.Drawing.Font(ThisNode.NodeFont, System.Drawing.FontStyle.Regular)
                        End If
                        HandleBoldingOfParentNodes(ThisNode)
                    End If
                End If
            Next j
        End If

        Exit Sub
ErrorHandler:
        WriteErrorToLogfile("error in HandleBoldingOfBssTree: " & Err.Description)
    End Sub

    ''' <summary>
    ''' Keeps ancestors in step with a node. A bold node makes its parent and grandparent bold. A
    ''' regular node clears its parent's bold only when no sibling is bold, and clears the
    ''' grandparent's only when none of the parent's siblings is bold either. Example: unbolding one
    ''' of three sibling tables while another stays bold leaves the parent bold.
    ''' </summary>
    Private Sub HandleBoldingOfParentNodes(ByRef SelNode As System.Windows.Forms.TreeNode)
        On Error GoTo ErrorHandler
        If SelNode.NodeFont.Bold = True Then
            If Not SelNode.Parent Is Nothing Then
                SelNode.Parent.NodeFont = New System.Drawing.Font(SelNode.Parent.NodeFont, System.Drawing.FontStyle.Bold)
                If Not SelNode.Parent.Parent Is Nothing Then
                    SelNode.Parent.Parent.NodeFont = New System.Drawing.Font(SelNode.Parent.Parent.NodeFont, System.Drawing.FontStyle.Bold)
                End If
            End If
        Else
            ' Unbolding reads both the parent and the grandparent; if either is Nothing, the
            ' access goes to the handler and is only logged.
            Dim CheckNode As TreeNode
            CheckNode = SelNode.Parent.FirstNode
            ' The loop ends at the first sibling whose Text equals the last sibling's Text, so
            ' that node's own font is tested after the loop.
            Do Until CheckNode.Text = SelNode.Parent.LastNode.Text
                If CheckNode.NodeFont.Bold = True Then Exit Sub
                CheckNode = CheckNode.NextNode
            Loop
            If CheckNode.NodeFont.Bold = False Then
                If Not CheckNode.Parent Is Nothing Then
                    CheckNode.Parent.NodeFont = New System.Drawing.Font(CheckNode.Parent.NodeFont, System.Drawing.FontStyle.Regular)
                End If
                CheckNode = SelNode.Parent.Parent.FirstNode
                Do Until CheckNode.Text = SelNode.Parent.Parent.LastNode.Text
                    If CheckNode.NodeFont.Bold = True Then Exit Sub
                    CheckNode = CheckNode.NextNode
                Loop
                If CheckNode.NodeFont.Bold = True Then Exit Sub
                SelNode.Parent.Parent.NodeFont = New System.Drawing.Font(SelNode.Parent.Parent.NodeFont, System.Drawing.FontStyle.Regular)
            End If
        End If

        Exit Sub
ErrorHandler:
        WriteErrorToLogfile("error in HandleBoldingOfParentNodes: " & Err.Description)
    End Sub

    Private Sub TSConfig_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        If TSConfig.SelectedIndex = 1 Then
            Exit Sub
        ElseIf TSConfig.SelectedIndex = 2 Then
        End If
    End Sub

    ''' <summary>
    ''' Decodes a stored filter flag back into controls. For tscfg200 the flag is the bare
    ''' object-type code: 99, 5, 10, 15 or 20, written as strings converted to integers, so "05" is
    ''' 5. Any other value there leaves the combo text as it is. For other tables the four order
    ''' options use the numbers SumFilterFlags produces: &amp;H7F is 127, &amp;H5F is 95, &amp;H4F
    ''' is 79 and &amp;H47 is 71. Any other value unchecks all four options.
    ''' </summary>
    Private Sub InitializeFilterValues(ByRef FilterFlag As Integer)
        If StrComp(TableList(g_lCurrRecord).TableName, "tscfg200", CompareMethod.Text) = 0 Then

            Select Case FilterFlag
                Case System.Convert.ToInt32("99")
                    cmbObjectType.Text = GetI18NString("SLBL0522")

                Case System.Convert.ToInt32("05")
                    cmbObjectType.Text = GetI18NString("SLBL0523")

                Case System.Convert.ToInt32("10")
                    cmbObjectType.Text = GetI18NString("SLBL0524")

                Case System.Convert.ToInt32("15")
                    cmbObjectType.Text = GetI18NString("SLBL0525")

                Case System.Convert.ToInt32("20")
                    cmbObjectType.Text = GetI18NString("SLBL0526")

            End Select

        Else

            Select Case FilterFlag
                Case &H7F
                    optionAllOrders.Checked = True

                Case &H5F
                    optionCostedOrders.Checked = True

                Case &H4F
                    optionClosedOrders.Checked = True

                Case &H47
                    optionCompletedOrders.Checked = True

                Case Else
                    optionAllOrders.Checked = False
                    optionCostedOrders.Checked = False
                    optionClosedOrders.Checked = False
                    optionCompletedOrders.Checked = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Encodes the checked order option as its matching hex code. The first checked option in this
    ''' order wins. None checked gives 0, which InitializeFilterValues decodes to all options
    ''' cleared. The return type is Object, since none is declared.
    ''' </summary>
    Private Function SumFilterFlags()
        With Me
            If optionAllOrders.Checked = True Then
                SumFilterFlags = &H7F
            ElseIf optionCostedOrders.Checked = True Then
                SumFilterFlags = &H5F
            ElseIf optionClosedOrders.Checked = True Then
                SumFilterFlags = &H4F
            ElseIf optionCompletedOrders.Checked = True Then
                SumFilterFlags = &H47
            Else
                SumFilterFlags = 0
            End If
        End With
    End Function

    ''' <summary>
    ''' Decodes an OBJECTS filter written by GetObjectFilterValue as LeftPart * 1000 + object code.
    ''' The first digit picks the scope option and the last two digits pick the object type.
    ''' Example: 2010 gives "2" and "10", so only-top objects and the Product label. A flag below
    ''' 1000 has no scope digit: 99 sets neither option and shows All, while 5 yields "5" and leaves
    ''' the combo text unchanged.
    ''' </summary>
    Private Sub InitializeObjectsFilter(ByRef FilterFlag As Integer)
        Dim aFilter As String

        ' Under Option Strict Off, the one-character string is converted to a number for the
        ' comparison with 1 and 2.
        If Strings.Left(CStr(FilterFlag), 1) = 1 Then
            optionAllobjects.Checked = True

        ElseIf Strings.Left(CStr(FilterFlag), 1) = 2 Then
            optionOnlyTopobjects.Checked = True
        Else
            optionOnlyTopobjects.Checked = False
            optionAllobjects.Checked = False
        End If

        aFilter = Strings.Right(CStr(FilterFlag), 2)

        If StrComp(aFilter, "99") = 0 Then 'All
            cmbObjectType.Text = GetI18NString("SLBL0522")
        ElseIf StrComp(aFilter, "05") = 0 Then 'Structure
            cmbObjectType.Text = GetI18NString("SLBL0523")
        ElseIf StrComp(aFilter, "10") = 0 Then 'Product
            cmbObjectType.Text = GetI18NString("SLBL0524")
        ElseIf StrComp(aFilter, "15") = 0 Then 'Component
            cmbObjectType.Text = GetI18NString("SLBL0525")
        ElseIf StrComp(aFilter, "20") = 0 Then 'Consumeable
            cmbObjectType.Text = GetI18NString("SLBL0526")
        End If

    End Sub
    ''' <summary>
    ''' The three price book choices are added only while the combo holds fewer than three items, so
    ''' repeat calls do not duplicate them; the last choice is preselected. Flag 0 shows the third
    ''' item, 1 the first and 2 the second, the inverse of GetPriceBooksFilterValue. Other values
    ''' keep the current text.
    ''' </summary>
    Private Sub InitializePriceBooksFilter(ByRef FilterFlag As Integer)
        If cmbFilterESRPriceBook.Items.Count < 3 Then
            cmbFilterESRPriceBook.Items.Add(GetI18NString("SLBL0491"))
            cmbFilterESRPriceBook.Items.Add(GetI18NString("SLBL0492"))
            cmbFilterESRPriceBook.Items.Add(GetI18NString("SLBL0493"))
            cmbFilterESRPriceBook.SelectedIndex = cmbFilterESRPriceBook.Items.Count - 1
        End If
        If FilterFlag = 0 Then 'both
            cmbFilterESRPriceBook.Text = GetI18NString("SLBL0493")
        ElseIf FilterFlag = 1 Then
            cmbFilterESRPriceBook.Text = GetI18NString("SLBL0491")
        ElseIf FilterFlag = 2 Then
            cmbFilterESRPriceBook.Text = GetI18NString("SLBL0492")
        End If
    End Sub
    ''' <summary>
    ''' Encodes the object filter so it can be compared with the stored flag. The combo text is
    ''' matched against the English names without regard to case, and text matching none of them
    ''' gives a code of 0. The scope digit is added only for OBJECTS of product 4009, so tscfg200
    ''' yields the bare code. Example: Product with only-top objects gives 2 * 1000 + 10 = 2010.
    ''' </summary>
    Private Function GetObjectFilterValue() As Integer
        Dim sFilter As Short
        Select Case cmbObjectType.Text
            Case "All" : sFilter = 99
            Case "Structure" : sFilter = 5
            Case "Product" : sFilter = 10
            Case "Component" : sFilter = 15
            Case "Consumable" : sFilter = 20
        End Select

        Dim LeftPart As Integer
        LeftPart = 0
        If StrComp(TableList(g_lCurrRecord).ProductID, "4009") = 0 And StrComp(TableList(g_lCurrRecord).TableName, "OBJECTS") = 0 Then
            If optionAllobjects.Checked = True Then
                LeftPart = 1
            ElseIf optionOnlyTopobjects.Checked = True Then
                LeftPart = 2
            End If
        End If
        GetObjectFilterValue = LeftPart * 1000 + sFilter
    End Function
    ''' <summary>
    ''' Gives 1, 2 or 0 for combo positions 0, 1 and 2. Any other table, or no selection (index -1),
    ''' gives 0.
    ''' </summary>
    Private Function GetPriceBooksFilterValue() As Integer
        GetPriceBooksFilterValue = 0
        If StrComp(TableList(g_lCurrRecord).ProductID, "4009") = 0 And StrComp(TableList(g_lCurrRecord).TableName, "PRICEBOOKS") = 0 Then
            If cmbFilterESRPriceBook.SelectedIndex = 0 Then
                GetPriceBooksFilterValue = 1
            ElseIf cmbFilterESRPriceBook.SelectedIndex = 1 Then
                GetPriceBooksFilterValue = 2
            ElseIf cmbFilterESRPriceBook.SelectedIndex = 2 Then
                GetPriceBooksFilterValue = 0
            End If
        End If
    End Function
    ''' <summary>
    ''' Reverse of GetTableIDByNodeKey: returns the NodeKey stored at the given TableList index.
    ''' </summary>
    Public Function GetNodeKeyByTableID(ByRef iTableid As Short) As String
        GetNodeKeyByTableID = TableList(iTableid).NodeKey
    End Function

    ''' <summary>
    ''' Scans slots 1 to 328 in order and returns the first index whose NodeKey matches, compared
    ''' without regard to case. A result of 0 means no match, which OnClickShowNode treats as no
    ''' selection.
    ''' </summary>
    Public Function GetTableIDByNodeKey(ByRef NodeKey As String) As Short
        Dim iCounter As Short
        For iCounter = 1 To 328
            If StrComp(TableList(iCounter).NodeKey, NodeKey) = 0 Then
                GetTableIDByNodeKey = iCounter
                Exit Function
            End If
        Next iCounter
        Return 0
    End Function

    ''' <summary>
    ''' Asks tstables for the count of rows with this id. It reports True only when a row is read
    ''' and the count is non-zero. Str puts a leading space before a non-negative number, so id 12
    ''' adds " 12" after the equals sign. On any error the handler logs it, and the function returns
    ''' its default, False.
    ''' </summary>
    Public Function IsTableValid(ByVal i_Table_id As Integer) As Boolean
        On Error GoTo ErrorHandler

        Dim sCmd As String = "SELECT count(tableid) FROM tstables WHERE tableid = "
        sCmd &= Str(i_Table_id)

        Dim aRdr As OdbcDataReader = getOdbcDataReaderObject(sCmd)

        If aRdr Is Nothing Then
            IsTableValid = False
        Else
            If aRdr.Read() = False OrElse aRdr.Item(0) = 0 Then
                IsTableValid = False
            Else
                IsTableValid = True
            End If
        End If

        aRdr.Close()
        Exit Function
ErrorHandler:
        WriteErrorToLogfile("error in IsTableValid: " & Err.Description)
    End Function
End Class
