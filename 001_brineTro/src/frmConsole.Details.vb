' Shows, edits and saves the sync settings of one table: the entry at g_lCurrRecord in TableList,
' read from the tssyncschedule, tstables and S3BCDetails tables over ODBC. show_Framedetails_info
' copies the entry into the form's controls, rebuilds the tab pages for the backend and table,
' loads the schedule combo and starts background threads. UpdateCurrRecordInTableList copies the
' controls back into the entry. UpdateCurrRecordInDB then writes the entry to the database, so it
' must run second, because it reads SyncSchedule, FilterFlag and ExcludeFromSync from the entry.
' Most failures are logged and raised again as error 100, and Option Compare Text makes every
' string comparison here, table names included, ignore case.
Option Compare Text

Imports System.Data.Odbc
Imports System.Threading

Partial Public Class frmConsole
#Region "Obsolete functions section"
#Region "Functions removed to move to new GUI"

    ''' <summary>
    ''' Fills the detail panel for the entry at g_lCurrRecord. The backend (LN or SX), the
    ''' implementation type and the table name decide which controls are visible and which tab pages
    ''' exist, so this must run again each time the selected record changes.
    ''' </summary>
    Function show_Framedetails_info() As Integer

        Dim sFuncName As String = "Enter show_Framedetails_info ..."
        Call LogMessage(sFuncName)
        ' Any runtime error below jumps to Err_BSSError, so callers never see the raw error, only
        ' error 100 with the localized text.
        On Error GoTo Err_BSSError

        Dim lCurrRecord As Integer
        Dim iFromDate As Integer
        Dim iToDate As Integer
        ' lCurrRecord and g_lCurrRecord are both used below as the index and point to the same
        ' entry.
        lCurrRecord = g_lCurrRecord
        lblTCode.Text = TableList(lCurrRecord).ERPTableID
        lblTDesc.Text = TableList(lCurrRecord).Description

        If TableList(lCurrRecord).AutoSync = True Then
            CheckAutoSync.Checked = True
        Else
            CheckAutoSync.Checked = False
        End If

        ' This block only turns the LN-only controls on. On other backends their visibility is
        ' left as it already was.
        If g_Backend = BACKEND_LN Then
            lblTCode.Visible = True
            lblTable.Visible = True
            lblTDesc.Visible = True
            lblLUTM.Visible = True
            lblDate.Visible = True
            lblRecords.Visible = True
            lblSeprator.Visible = True
            chkSyncFlag.Visible = True
            cmdFullTable.Enabled = True
            cmdOnlyChanged.Enabled = True
            ' pcFlag picks the caption, so the same button reads as publish or un-publish
            ' depending on the stored state.
            If TableList(lCurrRecord).pcFlag = True Then
                cmdOnlyChanged.Text = "Un-publish Changes from ERP"
            Else
                cmdOnlyChanged.Text = "Publish Changes from ERP"
            End If
        End If
        If TableList(lCurrRecord).ExcludeFromSync = True Then
            chkSyncFlag.Checked = True
        Else
            chkSyncFlag.Checked = False
        End If
        ' The tab pages are cleared and inserted again on every call, so no filter tab from the
        ' previously selected table stays behind. The fixed insert indexes below depend on this
        ' base layout: settings at 0 on SX, general at 0 and settings at 1 on LN.
        TSConfig.TabPages.Clear()
        If g_Backend = BACKEND_SX Then
            TSConfig.TabPages.Insert(0, tabSettings)
        Else
            TSConfig.TabPages.Insert(0, tabLNGeneral)
            TSConfig.TabPages.Insert(1, tabSettings)
            'PC.ImplimentationType = 0 is LN Synergy
            If TableList(g_lCurrRecord).BDEType = "BOLBOR" Or PC.ImplimentationType = eLSImpType.eInforLSSynergyImp Then
                Me.txtDestinationTimeout.Visible = False
                Me.lblTimeout.Visible = False
                If g_lCurrRecord = 215 Then '215 is Item master table raw
                    Me.cmdOnlyChanged.Enabled = False
                End If
            Else
                Me.txtDestinationTimeout.Visible = True
                Me.lblTimeout.Visible = True
            End If

        End If

        ' Only these four table names get the shared filter setup, seeded from the entry's stored
        ' FilterFlag. Because of Option Compare Text, "TSSOC200" also matches.
        If TableList(g_lCurrRecord).TableName = "tssoc200" Or TableList(g_lCurrRecord).TableName = "tssoc210" _
        Or TableList(g_lCurrRecord).TableName = "tcccp030" Or TableList(g_lCurrRecord).TableName = "tscfg200" Then
            Call InitializeFilterValues((TableList(lCurrRecord).FilterFlag))
            Select Case TableList(g_lCurrRecord).TableName
                Case "tssoc200"
                    If g_Backend = BACKEND_LN Then
                        ' On LN, tssoc200 goes after both base tabs at index 2. tssoc210 below
                        ' always uses index 1, which on LN places it between the general and
                        ' settings tabs.
                        TSConfig.TabPages.Insert(2, tabSOFilter)
                    Else
                        TSConfig.TabPages.Insert(1, tabSOFilter)
                    End If
                    optionAllOrders.Text = GetI18NString("SLBL0023")
                    optionCostedOrders.Text = GetI18NString("SLBL0205")
                    optionClosedOrders.Text = GetI18NString("SLBL0465")
                Case "tssoc210"
                    TSConfig.TabPages.Insert(1, tabSOFilter)
                    optionAllOrders.Text = GetI18NString("SLBL0021")
                    optionCostedOrders.Text = GetI18NString("SLBL0204")
                    optionClosedOrders.Text = GetI18NString("SLBL0206")
                Case "tcccp030"
                    If g_Backend = BACKEND_SX Then
                        TSConfig.TabPages.Insert(1, tabCalendar)
                        'this is called when the record changes, if backend is SX Syn, then dont call of Calendar filters for LN
                        lblBssCal.Visible = True
                        lblBssCal.Text = GetI18NString("SLBL0518")
                        txtBsscal.Visible = True
                        txtBsscal.Text = CStr(GetBssCalFilter())
                    End If

                    ' The LN calendar tab needs both the LN backend and an implementation type
                    ' other than Synergy. So tcccp030 on LN Synergy gets no calendar tab.
                    If g_Backend = BACKEND_LN And PC.ImplimentationType <> eLSImpType.eInforLSSynergyImp Then
                        TSConfig.TabPages.Insert(1, tabCalendarforLN)
                        lblDateFrom.Visible = True
                        lblDateTo.Visible = True
                        DatePickerFrom.Visible = True
                        DatePickerTo.Visible = True
                        Call GetCalFilterforLN(iToDate, iFromDate)
                        DatePickerFrom.Value = iToDate
                        DatePickerTo.Value = iFromDate
                    End If
                Case "tscfg200"
                    If g_Backend = BACKEND_SX Then
                        TSConfig.TabPages.Insert(1, tabObjectsFilter)
                        optionAllobjects.Visible = False
                        optionOnlyTopobjects.Visible = False
                    End If
            End Select
            ' Called directly after the tabs change, with a new empty EventArgs, so the same
            ' handler that runs on a click adjusts the tabs that were just inserted.
            TSConfig_ClickEvent(TSConfig, New System.EventArgs) 'hide tabs corresponding to invisible table column
        End If
        ' The OBJECTS and PRICEBOOKS checks are separate from the block above and apply only on
        ' SX. Each puts its filter tab at index 1, right after the settings tab.
        If TableList(g_lCurrRecord).TableName = "OBJECTS" And g_Backend = BACKEND_SX Then
            Call InitializeObjectsFilter((TableList(lCurrRecord).FilterFlag))
            'following lines are added on Sept 12 to visualise the Use settings of issue reference No 80760
            optionAllobjects.Text = GetI18NString("SLBL0022")
            optionOnlyTopobjects.Text = GetI18NString("SLBL0256")
            TSConfig.TabPages.Insert(1, tabObjectsFilter)
            ' The object-type combo follows the filter state that InitializeObjectsFilter just
            ' loaded. It can be used only when "all objects" is checked.
            cmbObjectType.Enabled = optionAllobjects.Checked
            TSConfig_ClickEvent(TSConfig, New System.EventArgs)
        End If

        If TableList(g_lCurrRecord).TableName = "PRICEBOOKS" And g_Backend = BACKEND_SX Then
            Call InitializePriceBooksFilter((TableList(lCurrRecord).FilterFlag))
            TSConfig.TabPages.Insert(1, tabPriceBooks)
            TSConfig_ClickEvent(TSConfig, New System.EventArgs)
        End If

        ' The schedule names are read again from the database on every call. FindStringExact
        ' ignores case and returns -1 when the stored name is not in the list, and that index
        ' leaves the combo with nothing selected.
        FillComboListWithSchedules(ComboSchedule)
        If Len(Trim(TableList(lCurrRecord).SyncSchedule)) > 0 Then
            ComboSchedule.SelectedIndex = ComboSchedule.FindStringExact(TableList(lCurrRecord).SyncSchedule)
        Else
            ComboSchedule.Text = ""
        End If
        ' FillInfoStringForCurrentRecord may overwrite this description, or clear it when the
        ' entry has no schedule.
        lblSchedDesc.Text = TableList(lCurrRecord).SchedInfo.SyncDescription
        FillInfoStringForCurrentRecord()
        Dim sSatelliteApplnCode As String
        Dim dLastSyncDate As Date
        ' An unset Date has ToOADate 0, so it is shown as never synced. CLng rounds, so any value
        ' within half a day of OA day 0 also counts as never synced.
        If CLng(TableList(lCurrRecord).LastSyncDate.ToOADate) = 0 Then
            lblDate.Text = GetI18NString("SLBL0253")
            lblDate.ForeColor = Color.Red
        Else

            dLastSyncDate = TableList(lCurrRecord).LastSyncDate
            sSatelliteApplnCode = PC.SatelliteAppln

            ' Only these satellite codes set the date text: 4009 converts it with GetLUTMInLocal,
            ' while 1028 and 4010 show it as stored. Any other code keeps the text and colour left
            ' from the previous record.
            Select Case sSatelliteApplnCode
                Case "4009"
                    lblDate.Text = GetLUTMInLocal(dLastSyncDate)
                    lblDate.ForeColor = Color.Black
                Case "1028", "4010"
                    lblDate.Text = CStr(dLastSyncDate)
                    lblDate.ForeColor = Color.Black
            End Select

        End If

        ' These LN values are shown as text. UpdateCurrRecordInTableList and UpdateCurrRecordInDB
        ' convert them back with CInt.
        If g_Backend = BACKEND_LN Then
            lbl_BidName.Text = TableList(lCurrRecord).Description
            If CLng(TableList(lCurrRecord).LastPL.ToOADate) = 0 Then
                lblLastPL.Text = GetI18NString("SLBL0253")
            Else
                lblLastPL.Text = CStr(TableList(lCurrRecord).LastPL)
            End If
            txt_ClientBC.Text = TableList(lCurrRecord).clientBC
            txt_pubBC.Text = TableList(lCurrRecord).publisherBC
            txtBatchSize.Text = CStr(TableList(lCurrRecord).BatchSize)
            txtDestinationTimeout.Text = CStr(TableList(lCurrRecord).DestinationTimeout)
            txtSyncTimeout.Text = CStr(TableList(lCurrRecord).SyncTimeout)
        End If

        'Added for ticket 636647 to set back the Use settings of the table on sync (Start)
        FillHoldValues()
        ResizePicHolderContents()
        ' A new thread is created on every call and stored in the same field. The earlier thread
        ' is not waited for here.
        tRecords = New Thread(AddressOf ShowRecordCountThread)
        tRecords.Start()
        If g_Backend = BACKEND_LN Then
            tSyncObjStatus = New Thread(AddressOf ShowSyncObjStatusThread)
            tSyncObjStatus.Start()
        End If
        'Added for ticket 636647 to set back the Use settings of the table on sync (End)
        sFuncName = "Exit show_Framedetails_info ..."
        Call LogMessage(sFuncName)
        Exit Function
' Every failure comes out as error number 100 with SLBL0220, and %1 is replaced by
' the original description.
Err_BSSError:
        ' The method name comes from reflection, so the log line names this method even though the
        ' raised source string is hard-coded.
        Dim tmpMethodBase As Reflection.MethodBase
        tmpMethodBase = Reflection.MethodBase.GetCurrentMethod
        Dim sErrSource As String
        sErrSource = "Error at " & tmpMethodBase.Name & " " & Err.Description
        Call WriteErrorToLogfile(sErrSource, 5, False)
        Err.Raise(100, _
                "show_Framedetails_info", Replace(GetI18NString("SLBL0220"), "%1", Err.Description))
    End Function


    ''' <summary>
    ''' Lists every schedule name in csch order, with an empty first entry that stands for "no
    ''' schedule". Choosing it later stores an empty SyncSchedule, and ReadSchedule then resets the
    ''' SchedInfo.
    ''' </summary>
    Private Sub FillComboListWithSchedules(ByRef iCombo As ComboBox)
        Dim sFuncName As String = GetI18NString("SLBL0155")
        Call LogMessage(sFuncName)

        On Error GoTo ErrorHandler
        Dim sSqlString As String
        Dim oSyncScheduleReader As OdbcDataReader
        sSqlString = "SELECT csch FROM tssyncschedule order by csch"
        oSyncScheduleReader = getOdbcDataReaderObject(sSqlString)
        ' The combo is cleared before the rows are added, so calling this again does not pile up
        ' duplicate names.
        iCombo.Items.Clear()
        iCombo.Items.Add("")
        Do While oSyncScheduleReader.Read
            iCombo.Items.Add(oSyncScheduleReader.Item("csch").ToString)
        Loop
        oSyncScheduleReader.Close()

        sFuncName = "Exit FillComboListWithSchedules ..."        ' logging
        Call LogMessage(sFuncName)
        Exit Sub
ErrorHandler:
        Dim tmpMethodBase As Reflection.MethodBase
        tmpMethodBase = Reflection.MethodBase.GetCurrentMethod
        Dim sErrSource As String
        sErrSource = "Error at " & tmpMethodBase.Name & " " & Err.Description
        Call WriteErrorToLogfile(sErrSource, 5, False)
        ' The reader is closed before the error is raised again, with a fixed localized message
        ' rather than the original description.
        oSyncScheduleReader.Close()
        Err.Raise(100, "FillComboListWithSchedules", GetI18NString("SLBL0121"))
    End Sub

    ''' <summary>
    ''' Uses the SchedInfo cached in the entry and does not query the database. A blank or
    ''' whitespace-only schedule name clears the value labels instead.
    ''' </summary>
    Private Sub FillInfoStringForCurrentRecord()
        SetInfoLabels()
        If Len(Trim(TableList(g_lCurrRecord).SyncSchedule)) > 0 Then
            PopulateInfoStringsForSchedule(TableList(g_lCurrRecord).SchedInfo)
        Else
            ClearInfoStrings()
        End If
    End Sub

    ''' <summary>
    ''' A message appears when ReadSchedule fails with an error, or when a non-blank name has no
    ''' row; the info labels then show the reset defaults. A blank name gets no message.
    ''' </summary>
    Private Sub FillInfoStringsForSchedule(ByVal iSchedule As String)
        On Error GoTo ErrorHandler
        Dim tBssSchedule As BSS_Schedule
        SetInfoLabels()
        ' A False result with Err.Number zero means the name was blank or had no row. A non-zero
        ' Err.Number adds the error text to the message.
        If Not ReadSchedule(iSchedule, tBssSchedule) Then
            If Err.Number Then
                MsgBox(Replace(GetI18NString("SLBL0224"), "%1", iSchedule) & vbCrLf & Err.Description)
            Else
                If Len(Trim(iSchedule)) > 0 Then
                    MsgBox(Replace(GetI18NString("SLBL0224"), "%1", iSchedule))
                End If
            End If
        End If
        ' A non-blank name fills the labels even when no row was found. ReadSchedule has already
        ' reset most fields, so the labels show those defaults.
        If Len(Trim(iSchedule)) > 0 Then
            PopulateInfoStringsForSchedule(tBssSchedule)
        Else
            ClearInfoStrings()
        End If

        Exit Sub

ErrorHandler:
        Dim tmpMethodBase As Reflection.MethodBase
        tmpMethodBase = Reflection.MethodBase.GetCurrentMethod
        Dim sErrSource As String
        sErrSource = "Error at " & tmpMethodBase.Name & " " & Err.Description
        Call WriteErrorToLogfile(sErrSource, 5, False)
        Err.Raise(100, "FillInfoStringsForSchedule", _
                  Replace(GetI18NString("SLBL0220"), "%1", Err.Description))
    End Sub

    ''' <summary>
    ''' Returns False for a blank name after resetting every field. For any other name it resets
    ''' most fields, queries the row and returns False if none exists or True once a row is read. On
    ''' that no-row path SyncSchedule, SyncDescription, RepeatUnit and RepeatInMinutes keep whatever
    ''' the caller passed in.
    ''' </summary>
    Private Function ReadSchedule( _
                    ByVal iSchedule As String, ByRef iBssSchedule As BSS_Schedule) As Boolean

        'Opens the tssyncschedule table and gets the Schedule info.
        On Error GoTo ErrorHandler
        If Len(Trim(iSchedule)) <= 0 Then
            iBssSchedule.SyncSchedule = Nothing
            iBssSchedule.SyncDescription = Nothing
            iBssSchedule.ReccurType = eBSSScheduleReccurType.eNone
            iBssSchedule.SyncStart = Date.FromOADate(0)
            iBssSchedule.SyncStartMethod = False
            iBssSchedule.RepeatInterval = Nothing
            iBssSchedule.SyncRepeatMethod = False
            iBssSchedule.SyncEnd = Date.FromOADate(0)
            iBssSchedule.SyncEndMethod = False
            iBssSchedule.RepeatInMinutes = 0
            Return False
        End If


        Dim sSqlStr As String
        sSqlStr = "SELECT * FROM tssyncschedule WHERE csch =" & QuotedString(iSchedule)
        Dim oScheduleReader As OdbcDataReader
        oScheduleReader = getOdbcDataReaderObject(sSqlStr)
        iBssSchedule.ReccurType = eBSSScheduleReccurType.eNone
        iBssSchedule.SyncStart = Date.FromOADate(0)
        iBssSchedule.SyncStartMethod = False
        iBssSchedule.RepeatInterval = 0
        iBssSchedule.SyncRepeatMethod = False
        iBssSchedule.SyncEnd = Date.FromOADate(0)
        iBssSchedule.SyncEndMethod = False

        If Not oScheduleReader.Read Then
            ReadSchedule = False
            oScheduleReader.Close()
            Exit Function
        End If
        ' A row whose csch is DBNull leaves the reset values in place, yet the method still
        ' returns True.
        If Not IsDBNull(oScheduleReader.Item("csch")) Then
            iBssSchedule.SyncSchedule = CStr(oScheduleReader.Item("csch"))
            iBssSchedule.SyncDescription = CStr(oScheduleReader.Item("dsca"))
            iBssSchedule.ReccurType = CShort(oScheduleReader.Item("rtyp"))
            ' TimeValue keeps only the time of day, so only the time parts of SyncStart and
            ' SyncEnd carry meaning. PopulateInfoStringsForSchedule shows them in short-time
            ' format.
            iBssSchedule.SyncStart = TimeValue(CStr(oScheduleReader.Item("sttm")))
            iBssSchedule.SyncStartMethod = CBool(oScheduleReader.Item("smet"))
            iBssSchedule.RepeatInterval = CInt(oScheduleReader.Item("rint"))
            iBssSchedule.RepeatUnit = CShort(oScheduleReader.Item("rinu"))
            ' Example: rint 2 with rinu in hours gives 120 minutes. rint 15 with any other unit
            ' stays 15.
            If iBssSchedule.RepeatUnit = eTimeType.eHours Then
                iBssSchedule.RepeatInMinutes = iBssSchedule.RepeatInterval * 60
            Else
                iBssSchedule.RepeatInMinutes = iBssSchedule.RepeatInterval
            End If
            iBssSchedule.SyncRepeatMethod = CBool(oScheduleReader.Item("rmet"))
            iBssSchedule.SyncEnd = TimeValue(CStr(oScheduleReader.Item("entm")))
            iBssSchedule.SyncEndMethod = CBool(oScheduleReader.Item("emet"))
        End If
        oScheduleReader.Close()
        Return True

ErrorHandler:
        Dim tmpMethodBase As Reflection.MethodBase
        tmpMethodBase = Reflection.MethodBase.GetCurrentMethod
        Dim sErrSource As String
        sErrSource = "Error at " & tmpMethodBase.Name & " " & Err.Description
        Call WriteErrorToLogfile(sErrSource, 5, False)
        ' The user sees the raw description before the error is raised again. Callers therefore
        ' get error 100 rather than a False result from this path.
        MsgBox(Err.Description)
        ReadSchedule = False
        oScheduleReader.Close()
        Err.Raise(100, "ReadSchedule", Replace(GetI18NString("SLBL0220"), "%1", Err.Description))


    End Function

    ''' <summary>
    ''' Resets the fixed captions of the first label column. The value columns are filled by
    ''' PopulateInfoStringsForSchedule or blanked by ClearInfoStrings.
    ''' </summary>
    Private Sub SetInfoLabels()

        'Since translations may be altered, an initialisation of the Info Labels is needed if called more than once
        Me.lblInfo11.Text = INFO_BA
        Me.lblInfo21.Text = INFO_RE
        Me.lblInfo31.Text = INFO_EA

    End Sub

    ''' <summary>
    ''' Fills the value labels from a schedule. Each method flag picks INFO_CD when true and INFO_FT
    ''' when false. An error here is only logged and not raised, so the labels set before the
    ''' failure keep their new text.
    ''' </summary>
    Private Sub PopulateInfoStringsForSchedule(ByRef iScheduleInfo As BSS_Schedule)

        On Error GoTo ErrorHandler
        Dim RepeatUnitString As String

        Me.lblSchedDesc.Text = iScheduleInfo.SyncDescription

        Me.lblInfo12.Text = FormatDateTime(iScheduleInfo.SyncStart, DateFormat.ShortTime)
        If Not iScheduleInfo.SyncStartMethod Then
            Me.lblInfo13.Text = INFO_FT
        Else
            Me.lblInfo13.Text = INFO_CD
        End If
        If iScheduleInfo.RepeatUnit = eTimeType.eHours Then
            RepeatUnitString = GetI18NString("SLBL0363")
        Else
            RepeatUnitString = GetI18NString("SLBL0362")
        End If

        ' Example: an interval of 5 formats as "5" plus a trailing space, then another space and
        ' the unit text follow.
        Me.lblInfo22.Text = Format(iScheduleInfo.RepeatInterval, "##0 ") & " " & RepeatUnitString

        If Not iScheduleInfo.SyncRepeatMethod Then
            Me.lblInfo23.Text = INFO_FT
        Else
            Me.lblInfo23.Text = INFO_CD
        End If
        Me.lblInfo32.Text = FormatDateTime(iScheduleInfo.SyncEnd, DateFormat.ShortTime)
        If Not iScheduleInfo.SyncEndMethod Then
            Me.lblInfo33.Text = INFO_FT
        Else
            Me.lblInfo33.Text = INFO_CD
        End If
        Me.lblInfo4.Text = ConstructReccurString(iScheduleInfo.ReccurType)

        Exit Sub
ErrorHandler:
        WriteErrorToLogfile("error in PopulateInfoStringsForSchedule: " & Err.Description, 5, False)
    End Sub

    ''' <summary>
    ''' Blanks only the value labels and the description, so the captions set by SetInfoLabels stay.
    ''' </summary>
    Private Sub ClearInfoStrings()
        Me.lblInfo12.Text = Nothing
        Me.lblInfo13.Text = Nothing
        Me.lblInfo22.Text = Nothing
        Me.lblInfo23.Text = Nothing
        Me.lblInfo32.Text = Nothing
        Me.lblInfo33.Text = Nothing
        Me.lblInfo4.Text = Nothing
        Me.lblSchedDesc.Text = Nothing
    End Sub

    ''' <summary>
    ''' Copies the control values back into the current entry. The LN text boxes go through CInt
    ''' first: "12.5" becomes 12, and text that is not a number raises error 100 before the
    ''' checkboxes, schedule and filter are copied.
    ''' </summary>
    Private Sub UpdateCurrRecordInTableList()
        Dim lCurrRecord As Integer
        On Error GoTo Err_BSSError

        If g_Backend = BACKEND_LN Then
            TableList(g_lCurrRecord).clientBC = txt_ClientBC.Text
            TableList(g_lCurrRecord).publisherBC = txt_pubBC.Text
            TableList(g_lCurrRecord).BatchSize = CInt(txtBatchSize.Text)
            TableList(g_lCurrRecord).DestinationTimeout = CInt(txtDestinationTimeout.Text)
            TableList(g_lCurrRecord).SyncTimeout = CInt(txtSyncTimeout.Text)
        End If


        lCurrRecord = g_lCurrRecord

        If CheckAutoSync.Checked Then
            TableList(lCurrRecord).AutoSync = True
        Else
            TableList(lCurrRecord).AutoSync = False
        End If

        If chkSyncFlag.Checked Then
            TableList(lCurrRecord).ExcludeFromSync = True
        Else
            TableList(lCurrRecord).ExcludeFromSync = False
        End If
        ' Under Option Compare Text, a name that differs only in case does not count as a change.
        ' ReadSchedule gets the entry's own SchedInfo, so its fields are refreshed, or reset when
        ' the text is blank.
        If TableList(lCurrRecord).SyncSchedule <> ComboSchedule.Text Then
            'The schedule has changed!
            TableList(lCurrRecord).SyncSchedule = ComboSchedule.Text
            ReadSchedule(TableList(lCurrRecord).SyncSchedule, TableList(g_lCurrRecord).SchedInfo)
        End If
        ' The source of FilterFlag depends on ProductID and table name. Products other than 1028
        ' and 4009, and 4009 tables other than OBJECTS and PRICEBOOKS, keep their previous
        ' FilterFlag.
        If TableList(lCurrRecord).ProductID = "1028" Then
            If TableList(lCurrRecord).TableName = "tscfg200" Then
                TableList(lCurrRecord).FilterFlag = GetBSSObjectFilter()
            Else
                TableList(lCurrRecord).FilterFlag = SumFilterFlags()
            End If
        ElseIf TableList(lCurrRecord).ProductID = "4009" Then
            If TableList(lCurrRecord).TableName = "OBJECTS" Then
                TableList(lCurrRecord).FilterFlag = GetObjectFilterValue()
            End If
            If TableList(lCurrRecord).TableName = "PRICEBOOKS" Then
                TableList(lCurrRecord).FilterFlag = GetPriceBooksFilterValue()
            End If
        End If

        Exit Sub
Err_BSSError:

        Dim tmpMethodBase As Reflection.MethodBase
        tmpMethodBase = Reflection.MethodBase.GetCurrentMethod
        Dim sErrSource As String
        sErrSource = "Error at " & tmpMethodBase.Name & " " & Err.Description
        Call WriteErrorToLogfile(sErrSource, 5, False)
        Err.Raise(100, _
                  "UpdateCurrRecordInTableList", Replace(GetI18NString("SLBL0220"), "%1", Err.Description))
    End Sub

    ''' <summary>
    ''' Builds one UPDATE for the tstables row with the entry's table name. On LN it then runs a
    ''' second UPDATE on S3BCDetails. If the second UPDATE fails, the first has already run.
    ''' </summary>
    Private Sub UpdateCurrRecordInDB()
        On Error GoTo Err_BSSError
        Dim sFuncName As String
        sFuncName = "Enter UpdateCurrRecordInDB..."        ' logging
        Call LogMessage(sFuncName)
        Dim sUpdateString As String
        sUpdateString = " UPDATE tstables SET  csch = " & QuotedString(TableList(g_lCurrRecord).SyncSchedule)
        ' reqd is taken straight from the checkbox, not from the entry's AutoSync. The LN numbers
        ' below also come from the text boxes.
        If Me.CheckAutoSync.Checked Then
            sUpdateString = sUpdateString & ", reqd = " & 1
        Else
            sUpdateString = sUpdateString & ", reqd = " & 0
        End If

        'Save the ePFlag for Run complete process
        If g_Backend = BACKEND_LN Then
            If TableList(g_lCurrRecord).pcFlag Then
                sUpdateString = sUpdateString & ", pcFlag=1"
            Else
                sUpdateString = sUpdateString & ", pcFlag=0"
            End If
            sUpdateString = sUpdateString & ", batchsize=" & CInt(Me.txtBatchSize.Text)
            sUpdateString = sUpdateString & ", destinationtimeout=" & CInt(Me.txtDestinationTimeout.Text)
            sUpdateString = sUpdateString & ", SyncTimeout=" & CInt(Me.txtSyncTimeout.Text)
        End If
        ' Example on SX with auto sync on, FilterFlag 3 and not excluded: the SET list gets "reqd
        ' = 1", ", filterflag = 3" and ", SyncFlag= 0 " in that order, before the WHERE clause.
        sUpdateString = sUpdateString & ", filterflag = " & TableList(g_lCurrRecord).FilterFlag

        'update the syncflag 260509
        'repeated code in three different places,
        '1. on window load, 2. on table selection
        '3. here again change function on table load only
        If TableList(g_lCurrRecord).ExcludeFromSync Then
            sUpdateString = sUpdateString & ", SyncFlag= 1 "
        Else
            sUpdateString = sUpdateString & ", SyncFlag= 0 "
        End If
        sUpdateString += " WHERE  tablename = " & QuotedString(TableList(g_lCurrRecord).TableName)
        OdbcExecuteNonQuery(sUpdateString)
        If g_Backend = BACKEND_LN Then
            sUpdateString = " UPDATE S3BCDetails SET  BCname = " & QuotedString(TableList(g_lCurrRecord).clientBC)
            sUpdateString = sUpdateString & ", publisherBC= " & QuotedString(TableList(g_lCurrRecord).publisherBC)
            ' The S3BCDetails row is matched by the list index g_lCurrRecord, not by a column
            ' stored in the entry.
            sUpdateString = sUpdateString & " where tableid=" & g_lCurrRecord
            OdbcExecuteNonQuery(sUpdateString)
        End If

        sFuncName = "Exit UpdateCurrRecordInDB..."        ' logging
        Call LogMessage(sFuncName)

        Exit Sub
Err_BSSError:

        Dim tmpMethodBase As Reflection.MethodBase
        tmpMethodBase = Reflection.MethodBase.GetCurrentMethod
        Dim sErrSource As String
        sErrSource = "Error at " & tmpMethodBase.Name & " " & Err.Description
        Call WriteErrorToLogfile(sErrSource, 5, False)
        Err.Raise(100, _
                  "UpdateCurrRecordInDB", Replace(GetI18NString("SLBL0220"), "%1", Err.Description))
    End Sub

    ''' <summary>
    ''' Returns True as soon as any entry in any array of BSS_RR_Collection reports Requested or
    ''' Started. An empty collection gives False. The members are late-bound, so Status is resolved
    ''' at run time.
    ''' </summary>
    Private Function AreAnyRemoteJobsPending() As Boolean

        For Each objRR As Object In BSS_RR_Collection
            Dim length As Integer = UBound(objRR) - LBound(objRR) + 1
            For i As Integer = 1 To length
                If objRR(i).Status() = clsMessHandler.TABLE_STATUS.Requested Or objRR(i).Status() = _
clsMessHandler.TABLE_STATUS.Started Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Only passes on the result of AnCopyProcessIsBusy.
    ''' </summary>
    Private Function CopyJobsAreinProgress() As Boolean
        'Checks if there are any jobs (in SBE) currently in progress
        Return AnCopyProcessIsBusy()
    End Function


#End Region 'Functions removed to move to new GUI
#End Region

End Class
