' Edits the rows of the tssyncschedule table through a form: the schedule combo is filled at load,
' and picking an entry reads its row into the controls. The hold variables then keep a snapshot of
' what was loaded or last saved. Before the selection can move, on cancel and on close,
' CheckDataIsChanged compares the controls with that snapshot, and HandleSaveDataQuestion may
' route through the save handler. New rows come from the frmSched dialog through its ScheduleAdded
' event, and listeners are told of additions, deletions and saves through this form's events.
' Option Compare Text makes every string comparison below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Friend Class frmSchedule
   Inherits System.Windows.Forms.Form
   ''' <summary>
   ''' Holds the last SQL text built; each database method overwrites it before running its command.
   ''' </summary>
   Private myQuery As String
   ''' <summary>
   ''' Negative custom recurrence value of the loaded or last saved schedule, or 0;
   ''' OptionCustom_CheckedChanged re-marks the day boxes from it.
   ''' </summary>
   Private Hold_CustomValue As Short
   Private Const CHAR_BACKSPACE As Short = 8
   ''' <summary>
   ''' Method codes written to smet, rmet and emet; reading treats a stored True as ONLYCHANGED and
   ''' anything else as FULLTABLE.
   ''' </summary>
   Private Const FULLTABLE As Short = 0
   Private Const ONLYCHANGED As Short = 1

   Private Const UNIT_MINUTES As Short = 1
   Private Const UNIT_HOURS As Short = 2

   Private Const DAY_MONDAY As Short = 0
   Private Const DAY_TUESDAY As Short = 1
   Private Const DAY_WEDNESDAY As Short = 2
   Private Const DAY_THURSDAY As Short = 3
   Private Const DAY_FRIDAY As Short = 4
   Private Const DAY_SATURDAY As Short = 5
   Private Const DAY_SUNDAY As Short = 6

   ''' <summary>
   ''' Recurrence encoding kept in rtyp: 1 is every day and 5 is weekdays. A custom set is the
   ''' negated sum of one power of two per day, so it is always 0 or below and never collides with
   ''' the two positive codes. For example, Sunday alone is -1, not 1.
   ''' </summary>
   Private Const REC_WEEKDAY As Short = 5
   Private Const REC_EVERYDAY As Short = 1
   Private Const REC_SUNDAY As Short = -1
   Private Const REC_MONDAY As Short = -2
   Private Const REC_TUESDAY As Short = -4
   Private Const REC_WEDNESDAY As Short = -8
   Private Const REC_THURSDAY As Short = -16
   Private Const REC_FRIDAY As Short = -32
   Private Const REC_SATURDAY As Short = -64

   ''' <summary>
   ''' Localized combo texts loaded in frmSchedule_Load; the text/integer converters compare against
   ''' them, so they must be set before any row is read or saved.
   ''' </summary>
   Private STR_MINUTES As String
   Private STR_HOURS As String
   Private STR_FULLTABLE As String
   Private STR_ONLYCHANGED As String

   ''' <summary>
   ''' Snapshot of the control values, taken by FillHoldVariables or InitializeHoldVariables and
   ''' compared by CheckDataIsChanged.
   ''' </summary>
   Private holdTxtDesc As String
   Private holdDTPickerStart As Date
   Private holdTxtInterval As String
   Private holdComboIntType As String
   Private holdDTPickerEnd As Date
   Private holdComboSMethod As String
   Private holdComboRMethod As String
   Private holdComboEMethod As String
   Private holdRecurrenceType As Short
   ''' <summary>
   ''' Set by the cancel button so that FormClosed does not ask about saving a second time.
   ''' </summary>
   Private UnloadViaCancelClick As Boolean
   Private DataIsChanged As Boolean

   Private WithEvents NewSchedule As frmSched
   Public Event NewScheduleAdded(ByRef NewSchedule As String)
   Public Event ScheduleUpdated(ByRef USchedule As String)
   Public Event ScheduleClosed()

   ''' <summary>
   ''' The save question is asked here, before the close starts; the flag then makes FormClosed skip
   ''' its own check.
   ''' </summary>
   Private Sub cmdcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
      CheckDataIsChanged()
      If DataIsChanged = True Then HandleSaveDataQuestion()
      UnloadViaCancelClick = True
      Me.Close()
   End Sub
	Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
      ' Pending edits are settled before the dialog opens, because adding a schedule changes the
      ' selection and reloads the controls.
      CheckDataIsChanged()
      HandleSaveDataQuestion()
      NewSchedule.Text = GetI18NString("SLBL0459")
		NewSchedule.ShowDialog()
      ' The dialog may have added the first schedule, so the frames are re-enabled by item count.
      EnableDisableControls()
	End Sub
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		' DataIsValid shows its own message and returns False when the times are rejected; in that
		' case nothing is written and the snapshot stays as it was.
		If DataIsValid Then
         UpdateSchedule(ComboSchedule.Text, txtDesc.Text, DTPickerStart.Value, MethodTextToInteger((ComboSMethod.Text)), CShort(txtInterval.Text), UnitTextToInteger((ComboIntType.Text)), MethodTextToInteger((ComboRMethod.Text)), DTPickerEnd.Value, MethodTextToInteger((ComboEMethod.Text)), DetermineRecurrenceType)
			RaiseEvent ScheduleUpdated((ComboSchedule.Text))
			' Retaking the snapshot after the write makes CheckDataIsChanged report no change
			' until the user edits again.
			FillHoldVariables( DetermineRecurrenceType )
			DataIsChanged = False
      End If
   End Sub
   Private Sub ComboSchedule_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboSchedule.KeyDown
      CheckDataIsChanged()
      HandleSaveDataQuestion()
   End Sub
   Private Sub ComboSchedule_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboSchedule.SelectedIndexChanged
    ' Loads the selected schedule's row into the controls. When no row matches, a message is shown
    ' and the controls keep their previous values.
    Dim rdoQry As OdbcDataReader = Nothing
    Try
      myQuery = "SELECT * FROM tssyncschedule WHERE csch = ?"
      Dim cmd As OdbcCommand = g_oBssConn.CreateCommand
      cmd.CommandText = myQuery
      cmd.Parameters.AddWithValue("csch", ComboSchedule.Text)
      rdoQry = cmd.ExecuteReader()

      If Not rdoQry.HasRows Then
          MsgBox(GetI18NString("SLBL0284"))
          rdoQry.Close()
          Exit Sub
      End If
      rdoQry.Read()

      txtDesc.Text = rdoQry.Item("dsca")
      DTPickerStart.Value = rdoQry.Item("sttm")
      txtInterval.Text = rdoQry.Item("rint")
      ComboIntType.Text = UnitIntegerToText(rdoQry.Item("rinu"))
      DTPickerEnd.Value = rdoQry.Item("entm")

      ' The method columns are read as booleans, so a stored 1 maps to ONLYCHANGED and a 0 maps to
      ' FULLTABLE.
      If rdoQry.Item("smet") = True Then
         ComboSMethod.Text = MethodIntegerToText(ONLYCHANGED)
      Else
         ComboSMethod.Text = MethodIntegerToText(FULLTABLE)
      End If

      If rdoQry.Item("rmet") = True Then
         ComboRMethod.Text = MethodIntegerToText(ONLYCHANGED)
      Else
         ComboRMethod.Text = MethodIntegerToText(FULLTABLE)
      End If

      If rdoQry.Item("emet") = True Then
         ComboEMethod.Text = MethodIntegerToText(ONLYCHANGED)
      Else
         ComboEMethod.Text = MethodIntegerToText(FULLTABLE)
      End If

      ' Set before the option button is checked: checking OptionCustom raises its handler, which
      ' marks the days from this field. Setting it first makes the handler and
      ' HandleRecurrenceOptions mark the same days.
      If rdoQry.Item("rtyp")<0 Then
		   Hold_CustomValue = rdoQry.Item("rtyp")
      Else
		   Hold_CustomValue = 0 
      End If
		HandleRecurrenceOptions(rdoQry.Item("rtyp"))
		' The snapshot is taken after all controls are filled, so the just-loaded values do not
		' count as a change.
		FillHoldVariables(rdoQry.Item("rtyp"))
		rdoQry.close()
    Catch e As Exception
        ' Errors are only logged, and the reader is closed if it was opened, so the form stays
        ' open with whatever controls were already filled.
        WriteErrorToLogfile("Error at " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & Err.Description, 5, False)
        If Not rdoQry Is Nothing Then rdoQry.Close()
    End Try
  End Sub
  Private Sub ComboSchedule_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboSchedule.DropDown
    CheckDataIsChanged()
    HandleSaveDataQuestion()
  End Sub
  Private Sub frmSchedule_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    On Error GoTo frmSchedule_Load_Error

    STR_MINUTES = GetI18NString("SLBL0362")
    STR_HOURS = GetI18NString("SLBL0363")
    STR_FULLTABLE = GetI18NString("SLBL0360")
    STR_ONLYCHANGED = GetI18NString("SLBL0361")

    ' Points the shared connection at BSS_Database before any query: SQL Server switches the
    ' database, and Oracle sets the session schema. An empty name leaves the connection as it is.
    If LocalDatabasePlatform = DATABASE_PLATFORM.MICROSOFT_SQL_SERVER Then
        If Len(Trim(BSS_Database)) > 0 Then
            g_oBssConn.ChangeDatabase(BSS_Database)
        End If
    ElseIf LocalDatabasePlatform = DATABASE_PLATFORM.ORACLE Then
        If Len(Trim(BSS_Database)) > 0 Then
            Dim sqlstr As String = "Alter session set current_schema= "
            sqlstr += Trim(BSS_Database)
            Dim cmd As OdbcCommand = g_oBssConn.CreateCommand()
            cmd.CommandText = sqlstr
            cmd.ExecuteNonQuery()
        End If
    End If

    ' Order matters here: the combos must hold the localized texts, and the snapshot must be
    ' reset, before SelectedIndex = 0 raises SelectedIndexChanged and loads the first row.
    FillComboListWithSchedules( ComboSchedule )
    InitializeComboBoxControls()
    InitializeHoldVariables()
    UnloadViaCancelClick = False
    DataIsChanged = False
    ' If not Progress, disable the drop downs that have to do with window of time for sync to occur
    If g_Backend <> PROGRESS_BACKEND Then
        ComboSMethod.Enabled = False
        ComboRMethod.Enabled = False
        ComboEMethod.Enabled = False
    End If
    ' With no schedules, nothing raises SelectedIndexChanged, so the frames are disabled directly.
    If ComboSchedule.Items.Count > 0 Then
        ComboSchedule.SelectedIndex = 0
    Else
        EnableDisableControls()
    End If
    Me.Text = GetI18NString("SLBL0500") & ": " & Trim(Str(SrvSynInstanceNumber))

    NewSchedule = New frmSched
    SetI18NLabel_frmSchedule()

    On Error GoTo 0
    Exit Sub
' Any failure during load is logged and the form is closed.
frmSchedule_Load_Error:
    WriteErrorToLogfile("Error at " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & Err.Description, 5, False)

    Me.Close()
  End Sub
	Private Sub frmSchedule_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error GoTo frmSchedule_FormClosed_Error

        ' A close not started by Cancel still asks about unsaved edits; after Cancel the question
        ' was already asked, so the flag is cleared to skip it.
        If UnloadViaCancelClick = False Then
            CheckDataIsChanged()
        Else
            DataIsChanged = False
        End If

        HandleSaveDataQuestion()

        ' Dropping the reference releases the WithEvents handler for the dialog.
        NewSchedule = Nothing
        Exit Sub

frmSchedule_FormClosed_Error:
        WriteErrorToLogfile("Error at " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & Err.Description, 5, False)
    End Sub

    Private Sub NewSchedule_ScheduleAdded(ByVal SchedCode As String, ByVal SchedDesc As String, ByRef ScheduleExists As Boolean) Handles NewSchedule.ScheduleAdded
        ' A code already in the list is reported back through the ByRef flag, and nothing is
        ' inserted.
        Dim iIndex As Integer = ComboSchedule.FindStringExact(UCase(SchedCode))
        If iIndex <> -1 Then
            ScheduleExists = True
            Exit Sub
        End If
        ' The code is stored trimmed and upper-cased in both the table and the list.
        InsertSchedule((Trim(UCase(SchedCode))), (Trim(SchedDesc)))
        ComboSchedule.Items.Add(Trim(UCase(SchedCode)))
        ' Selecting the new last item raises SelectedIndexChanged, which reads the inserted row
        ' with its defaults back into the controls.
        ComboSchedule.SelectedIndex = ComboSchedule.Items.Count - 1
        RaiseEvent NewScheduleAdded(SchedCode)
    End Sub

    Private Sub OptionCustom_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionCustom.CheckedChanged
        ' CheckedChanged also fires on the option being unchecked, so only the newly checked
        ' option acts.
        If eventSender.Checked Then
            EnableControlsInFrameDays()
            ' Restores the day boxes of the loaded custom schedule; when the loaded schedule was
            ' not custom, the value is 0 and every box is cleared.
            MarkCustomDays(Hold_CustomValue)
        End If
    End Sub
    Private Sub OptionEveryDay_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionEveryDay.CheckedChanged
        If eventSender.Checked Then
            DisableControlsInFrameDays()
            MarkAllDays()
        End If
    End Sub
    Private Sub OptionWeekDay_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionWeekday.CheckedChanged
        If eventSender.Checked Then
            DisableControlsInFrameDays()
            MarkWeekDays()
        End If
    End Sub
    Private Sub txtDesc_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.Enter
        txtDesc.SelectionStart = 0
        txtDesc.SelectionLength = Len(txtDesc.Text)
    End Sub
    Private Sub txtDesc_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDesc.Validating
    Dim Cancel As Boolean = eventArgs.Cancel

    ' A blank description is rejected only when it differs from the snapshot, so an already blank
    ' loaded value lets focus leave.
    If Len(Trim(txtDesc.Text)) = 0 Then
      If holdTxtDesc <> txtDesc.Text Then
          MsgBox(GetI18NString("SLBL0262"), MsgBoxStyle.Information)
        Cancel = True
      End If
    End If

    eventArgs.Cancel = Cancel
  End Sub
  Private Sub txtInterval_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInterval.Enter
    txtInterval.SelectionStart = 0
    txtInterval.SelectionLength = Len(txtInterval.Text)
  End Sub
  Private Sub txtInterval_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInterval.KeyPress
    Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

    ' Only the digits 0 to 9 (codes 48 to 57) and backspace (8) pass. Any other key is turned into
    ' code 0 and marked handled, so for example "a" (97) never reaches the box.
    If KeyAscii < 48 Or KeyAscii > 57 Then
      If KeyAscii <> CHAR_BACKSPACE Then
        KeyAscii = 0
      End If
    End If

    eventArgs.KeyChar = Chr(KeyAscii)
    If KeyAscii = 0 Then
      eventArgs.Handled = True
    End If

  End Sub
  Private Sub txtInterval_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtInterval.Validating
    Dim Cancel As Boolean = eventArgs.Cancel
    ' Pasted text bypasses the key filter, and an empty box is not numeric, so focus is held until
    ' the value parses.
    If Not IsNumeric(txtInterval.Text) Then
        MsgBox(GetI18NString("SLBL0233"), MsgBoxStyle.OkOnly)
      Cancel = True
    End If
    eventArgs.Cancel = Cancel
  End Sub
  ''' <summary>
  ''' Each combo is filled with the localized strings, whose texts the converter functions compare
  ''' against.
  ''' </summary>
  Private Sub InitializeComboBoxControls()
    ComboIntType.Items.Clear()
    ComboIntType.Items.Add(STR_MINUTES)
    ComboIntType.Items.Add(STR_HOURS)

    ComboSMethod.Items.Clear()
    ComboSMethod.Items.Add(STR_FULLTABLE)
    ComboSMethod.Items.Add(STR_ONLYCHANGED)

    ComboRMethod.Items.Clear()
    ComboRMethod.Items.Add(STR_FULLTABLE)
    ComboRMethod.Items.Add(STR_ONLYCHANGED)

    ComboEMethod.Items.Clear()
    ComboEMethod.Items.Add(STR_FULLTABLE)
    ComboEMethod.Items.Add(STR_ONLYCHANGED)

  End Sub
  Private Sub InitializeHoldVariables()
    ' InitializeHoldVariables: initialization of holding variables

    holdTxtDesc = vbNullString
    ' The controls below are cleared to match these values, so that right after this call
    ' CheckDataIsChanged finds no change. With no option button checked, DetermineRecurrenceType
    ' returns 0, matching holdRecurrenceType.
    holdDTPickerStart = TimeValue(CStr(DTPickerStart.Value))
    holdTxtInterval = "0"
    holdComboIntType = vbNullString
    holdDTPickerEnd = TimeValue(CStr(DTPickerEnd.Value))
    holdComboSMethod = vbNullString
    holdComboRMethod = vbNullString
    holdComboEMethod = vbNullString
    holdRecurrenceType = 0

    txtDesc.Text = vbNullString
    txtInterval.Text = "0"
    ComboSMethod.SelectedIndex = -1
    ComboRMethod.SelectedIndex = -1
    ComboEMethod.SelectedIndex = -1
    ComboIntType.SelectedIndex = -1

    OptionCustom.checked = False
    OptionWeekday.checked = False
    OptionEveryDay.checked = False

  End Sub
  Private Sub FillHoldVariables(ByVal iRecurrenceType As Short)
    holdTxtDesc = txtDesc.Text
    holdDTPickerStart = TimeValue(CStr(DTPickerStart.Value))
    holdTxtInterval = txtInterval.Text
    holdComboIntType = ComboIntType.Text
    holdDTPickerEnd = TimeValue(CStr(DTPickerEnd.Value))
    holdComboSMethod = ComboSMethod.Text
    holdComboRMethod = ComboRMethod.Text
    holdComboEMethod = ComboEMethod.Text
    holdRecurrenceType = iRecurrenceType

  End Sub
  ''' <summary>
  ''' Only 1 and 5 are named cases; every other value, including 0 and all negatives, is shown as a
  ''' custom set of days.
  ''' </summary>
  Private Sub HandleRecurrenceOptions(ByVal iRecType As Short)

    If iRecType = REC_EVERYDAY Then
        DisableControlsInFrameDays()
        OptionEveryDay.Checked = True
        MarkAllDays()
    ElseIf iRecType = REC_WEEKDAY Then
        DisableControlsInFrameDays()
        OptionWeekday.Checked = True
        MarkWeekDays()
    Else
        EnableControlsInFrameDays()
        OptionCustom.Checked = True
        MarkCustomDays(iRecType)
    End If

  End Sub
  Private Sub DisableControlsInFrameDays()
    Checkdays_0.Enabled = False
    Checkdays_1.Enabled = False
    Checkdays_2.Enabled = False
    Checkdays_3.Enabled = False
    Checkdays_4.Enabled = False
    Checkdays_5.Enabled = False
    Checkdays_6.Enabled = False
  End Sub
  Private Sub EnableControlsInFrameDays()
    Checkdays_0.Enabled = True
    Checkdays_1.Enabled = True
    Checkdays_2.Enabled = True
    Checkdays_3.Enabled = True
    Checkdays_4.Enabled = True
    Checkdays_5.Enabled = True
    Checkdays_6.Enabled = True
  End Sub
  ''' <summary>
  ''' Creates a row with defaults: both times set to now, an interval of 0 minutes, full-table
  ''' methods and every-day recurrence. The user then edits it through the normal load and save
  ''' path.
  ''' </summary>
  Public Sub InsertSchedule(ByVal iSchedule As String, ByVal iDescription As String)
    Dim cmd As OdbcCommand

    Dim vCurrentDateTime As String
    vCurrentDateTime = GetCurrentDateTime()
    ' The current time is spliced in as a platform-specific literal from GetCurrentDateTime; only
    ' the code and description are bound as parameters.
    myQuery = "INSERT INTO tssyncschedule (csch, dsca, sttm, smet, rint, rinu, rmet, entm, emet, rtyp) VALUES (?, ?, " & vCurrentDateTime & ", " & CStr(FULLTABLE) & ", " & CStr(0) & ", " & CStr(UNIT_MINUTES) & ", " & CStr(FULLTABLE) & ", " & vCurrentDateTime & ", " & CStr(FULLTABLE) & ", " & CStr(REC_EVERYDAY) & " )"
	        ' Name, Description, Start time, Start method, Repeat every (interval), Repeat interval unit, Repeat method, End time, End method, Recurrence type

        cmd = g_oBssConn.CreateCommand()
	        cmd.CommandText = myQuery
        cmd.Parameters.AddWithValue("csch", Trim(UCase(iSchedule)))
        cmd.Parameters.AddWithValue("dsca", Trim(iDescription))
        cmd.ExecuteNonQuery()
  End Sub
	Private Sub UpdateSchedule(ByVal iSchedule As String, ByVal iDescription As String, ByVal iStartTime As Date, ByVal iStartMethod As Short, ByVal iRepeatInterval As Short, ByVal iRepeatIntervalUnit As Short, ByVal iRepeatMethod As Short, ByVal iEndTime As Date, ByVal iEndMethod As Short, ByVal iRecurrenceType As Short)
      myQuery = "UPDATE tssyncschedule SET "
      myQuery = myQuery & "dsca = ?"
      ' Str puts a leading space before non-negative numbers, so 5 becomes " 5" and -10 stays
      ' "-10"; both are valid in the SQL text.
      myQuery = myQuery & ", sttm = " & GetDateTimeString(iStartTime)
      myQuery = myQuery & ", smet = " & Str(iStartMethod)
      myQuery = myQuery & ", rint = " & Str(iRepeatInterval)
      myQuery = myQuery & ", rinu = " & Str(iRepeatIntervalUnit)
      myQuery = myQuery & ", rmet = " & Str(iRepeatMethod)
      myQuery = myQuery & ", entm = " & GetDateTimeString(iEndTime)
      myQuery = myQuery & ", emet = " & Str(iEndMethod)
      myQuery = myQuery & ", rtyp = " & Str(iRecurrenceType)
      myQuery = myQuery & " WHERE csch = ?"

      Dim cmd As OdbcCommand = g_oBssConn.CreateCommand
      cmd.CommandText = myQuery
      ' ODBC parameters are positional, so the description must be added before the code to match
      ' the order of the question marks.
      cmd.Parameters.AddWithValue("dsca", iDescription)
      cmd.Parameters.AddWithValue("csch", iSchedule)
      cmd.ExecuteNonQuery()

      ' Keeps the custom days available for OptionCustom_CheckedChanged after a save, even when
      ' the user later picks another option and then returns to Custom.
      If iRecurrenceType < 0 Then
		   Hold_CustomValue = iRecurrenceType
      End If
    End Sub
    ''' <summary>
    ''' Any code other than FULLTABLE maps to the only-changed text.
    ''' </summary>
    Private Function MethodIntegerToText(ByRef iMInteger As Short) As String
        If iMInteger = FULLTABLE Then
            MethodIntegerToText = STR_FULLTABLE
        Else
            MethodIntegerToText = STR_ONLYCHANGED
        End If
    End Function

    ''' <summary>
    ''' Any text other than the full-table string, including an empty combo, maps to ONLYCHANGED.
    ''' </summary>
    Private Function MethodTextToInteger(ByRef iMText As String) As Short
        If iMText = STR_FULLTABLE Then
            MethodTextToInteger = FULLTABLE
        Else
            MethodTextToInteger = ONLYCHANGED
        End If
    End Function
    ''' <summary>
    ''' Any text other than the minutes string, including an empty combo, maps to UNIT_HOURS.
    ''' </summary>
    Private Function UnitTextToInteger(ByRef iUText As String) As Short
        If iUText = STR_MINUTES Then
            UnitTextToInteger = UNIT_MINUTES
        Else
            UnitTextToInteger = UNIT_HOURS
        End If
    End Function
    Private Function UnitIntegerToText(ByRef iUInteger As Short) As String
        If iUInteger = UNIT_MINUTES Then
            UnitIntegerToText = STR_MINUTES
        Else
            UnitIntegerToText = STR_HOURS
        End If
    End Function

    Private Sub MarkAllDays()
        Checkdays_0.Checked = True
        Checkdays_1.Checked = True
        Checkdays_2.Checked = True
        Checkdays_3.Checked = True
        Checkdays_4.Checked = True
        Checkdays_5.Checked = True
        Checkdays_6.Checked = True
    End Sub
    ''' <summary>
    ''' Boxes 0 to 4 pair with Monday to Friday in DetermineRecurrenceType, and 5 and 6 pair with
    ''' Saturday and Sunday.
    ''' </summary>
    Private Sub MarkWeekDays()
        Checkdays_0.Checked = True
        Checkdays_1.Checked = True
        Checkdays_2.Checked = True
        Checkdays_3.Checked = True
        Checkdays_4.Checked = True
        Checkdays_5.Checked = False
        Checkdays_6.Checked = False
    End Sub
    Private Sub MarkCustomDays(ByVal iRecurType As Integer)
        Dim jRecurType As Short
        ' The stored custom value is negative, so its absolute value is the day bit mask. For -10,
        ' the mask is 10 (binary 1010): 10 And 2 = 2 checks Monday, 10 And 8 = 8 checks Wednesday,
        ' and every other box is cleared.
        jRecurType = CShort(System.Math.Abs(iRecurType))

        If ((jRecurType And System.Math.Abs(REC_MONDAY)) = System.Math.Abs(REC_MONDAY)) Then
            Checkdays_0.Checked = True
        Else
            Checkdays_0.Checked = False
        End If
        If ((jRecurType And System.Math.Abs(REC_TUESDAY)) = System.Math.Abs(REC_TUESDAY)) Then
            Checkdays_1.Checked = True
        Else
            Checkdays_1.Checked = False
        End If
        If ((jRecurType And System.Math.Abs(REC_WEDNESDAY)) = System.Math.Abs(REC_WEDNESDAY)) Then
            Checkdays_2.Checked = True
        Else
            Checkdays_2.Checked = False
        End If
        If ((jRecurType And System.Math.Abs(REC_THURSDAY)) = System.Math.Abs(REC_THURSDAY)) Then
            Checkdays_3.Checked = True
        Else
            Checkdays_3.Checked = False
        End If
        If ((jRecurType And System.Math.Abs(REC_FRIDAY)) = System.Math.Abs(REC_FRIDAY)) Then
            Checkdays_4.Checked = True
        Else
            Checkdays_4.Checked = False
        End If
        If ((jRecurType And System.Math.Abs(REC_SATURDAY)) = System.Math.Abs(REC_SATURDAY)) Then
            Checkdays_5.Checked = True
        Else
            Checkdays_5.Checked = False
        End If
        If ((jRecurType And System.Math.Abs(REC_SUNDAY)) = System.Math.Abs(REC_SUNDAY)) Then
            Checkdays_6.Checked = True
        Else
            Checkdays_6.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 when no option is checked, which matches the snapshot value set by
    ''' InitializeHoldVariables.
    ''' </summary>
    Private Function DetermineRecurrenceType() As Short
        If OptionEveryDay.Checked Then
            DetermineRecurrenceType = REC_EVERYDAY
        ElseIf OptionWeekday.Checked Then
            DetermineRecurrenceType = REC_WEEKDAY
        ElseIf OptionCustom.Checked Then
            ' Each checked box contributes its negative weight. For example, Monday and Wednesday
            ' give -2 + -8 = -10, and MarkCustomDays turns that back into the same two boxes; with
            ' no box checked the result is 0.
            DetermineRecurrenceType = ((REC_SUNDAY) * GetValueFromCheckBox((Checkdays_6.Checked))) + ((REC_MONDAY) * GetValueFromCheckBox((Checkdays_0.Checked))) + ((REC_TUESDAY) * GetValueFromCheckBox((Checkdays_1.Checked))) + ((REC_WEDNESDAY) * GetValueFromCheckBox((Checkdays_2.Checked))) + ((REC_THURSDAY) * GetValueFromCheckBox((Checkdays_3.Checked))) + ((REC_FRIDAY) * GetValueFromCheckBox((Checkdays_4.Checked))) + ((REC_SATURDAY) * GetValueFromCheckBox((Checkdays_5.Checked)))
        Else
            DetermineRecurrenceType = 0
        End If
    End Function

    Private Sub FillComboListWithSchedules(ByRef iCombo As System.Windows.Forms.ComboBox)
        Dim rdoQry As OdbcDataReader

        ' The list is rebuilt from the table in csch order, so its indexes follow that order.
        iCombo.Items.Clear()

        myQuery = "SELECT csch FROM tssyncschedule order by csch"
        Dim cmd As OdbcCommand = g_oBssConn.CreateCommand
        cmd.CommandText = myQuery
        rdoQry = cmd.ExecuteReader()

        Do While rdoQry.Read
            iCombo.Items.Add(rdoQry.Item("csch"))
        Loop
        rdoQry.Close()
    End Sub
    Private Sub HandleSaveDataQuestion()
        If DataIsChanged Then
            ' Yes goes through cmdSave_Click, so validation, the update and the ScheduleUpdated
            ' event all apply.
            If MsgBox(GetI18NString("SLBL0297"), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                cmdSave_Click(cmdSave, New System.EventArgs())
            End If
            ' The flag is cleared whichever answer is given, so the question is asked once per
            ' detected change.
            DataIsChanged = False
        End If
    End Sub
    Private Sub CheckDataIsChanged()
        ' Any difference in description, start or end time of day, interval, unit, the three
        ' method texts or the derived recurrence type counts as a change. Because of Option
        ' Compare Text, a difference only in letter case does not count.
        If holdTxtDesc <> txtDesc.Text Or holdDTPickerStart <> TimeValue(CStr(DTPickerStart.Value)) Or holdTxtInterval <> txtInterval.Text Or holdComboIntType <> ComboIntType.Text Or holdDTPickerEnd <> TimeValue(CStr(DTPickerEnd.Value)) Or holdComboSMethod <> ComboSMethod.Text Or holdComboRMethod <> ComboRMethod.Text Or holdComboEMethod <> ComboEMethod.Text Or holdRecurrenceType <> DetermineRecurrenceType() Then
            DataIsChanged = True
        Else
            DataIsChanged = False
        End If
    End Sub
    Private Function DataIsValid() As Boolean
        DataIsValid = False
        ' The end must be strictly later than the start on the clock. For example, a start of
        ' 08:00 with an end of 07:30 is rejected by the first check, and 08:00 to 08:00 by the
        ' second.
        If TimeValue(CStr(DTPickerEnd.Value)) < TimeValue(CStr(DTPickerStart.Value)) Then
            MsgBox(GetI18NString("SLBL0241"), MsgBoxStyle.Information)
            Exit Function
        End If
        If TimeValue(CStr(DTPickerEnd.Value)) = TimeValue(CStr(DTPickerStart.Value)) Then
            MsgBox("Start Time and End Time cannot be same!", MsgBoxStyle.Information)
            Exit Function
        End If

        DataIsValid = True

    End Function
    Private Sub DeleteSchedule(ByRef iScheduleStr As String, ByRef ItemIndex As Integer)
        ' A failed delete keeps the combo item. With Resume Next, a failed clear of tstables still
        ' removes it.
        On Error Resume Next
        myQuery = "DELETE FROM tssyncschedule WHERE csch = ?"
        Dim cmd As OdbcCommand = g_oBssConn.CreateCommand()
        cmd.CommandText = myQuery
        cmd.Parameters.AddWithValue("csch", iScheduleStr)
        cmd.ExecuteNonQuery()
        If Err.Number Then Exit Sub

        ' Rows of tstables that pointed at the deleted schedule are set to NULL rather than
        ' removed.
        myQuery = "UPDATE tstables SET csch=NULL WHERE csch = ?"
        cmd = g_oBssConn.CreateCommand()
        cmd.CommandText = myQuery
        cmd.Parameters.AddWithValue("csch", iScheduleStr)
        cmd.ExecuteNonQuery()

        ComboSchedule.Items.RemoveAt(ItemIndex)
    End Sub

    ''' <summary>
    ''' All four frames and the description box follow one rule: enabled exactly when the list has
    ''' at least one schedule.
    ''' </summary>
    Public Sub EnableDisableControls()
        If ComboSchedule.Items.Count = 0 Then
            frDays.Enabled = False
            frOptions.Enabled = False
            frTimes.Enabled = False
            txtDesc.Enabled = False
        Else
            frDays.Enabled = True
            frOptions.Enabled = True
            frTimes.Enabled = True
            txtDesc.Enabled = True
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        If ComboSchedule.Items.Count > 0 Then
            If MsgBox(GetI18NString("SLBL0145"), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                Exit Sub
            End If
            ' The index passed here is the one removed from the list once the table delete
            ' succeeds.
            DeleteSchedule(Trim(ComboSchedule.Text), (ComboSchedule.SelectedIndex))
            If ComboSchedule.Items.Count > 0 Then
                ' Selecting index 0 reloads the controls from the first remaining schedule; with
                ' an empty list, the controls and snapshot are reset instead.
                ComboSchedule.SelectedIndex = 0
            Else
                InitializeHoldVariables()
            End If

            EnableDisableControls()

            ' An empty code is raised on the add event so that listeners refresh their schedule
            ' lists after a delete.
            RaiseEvent NewScheduleAdded(vbNullString)
        End If
    End Sub
    ''' <summary>
    ''' Returns the current local time as a SQL literal in 24-hour yyyy-MM-dd HH:mm:ss form. On
    ''' Oracle it is wrapped in TO_DATE with the matching mask; elsewhere it is single-quoted. On
    ''' error it returns the quoted text 'NULL'.
    ''' </summary>
    Public Function GetCurrentDateTime() As String
        On Error GoTo LEmptyString:
        GetCurrentDateTime = Now.ToString("yyyy-MM-dd HH:mm:ss")
        If LocalDatabasePlatform = DATABASE_PLATFORM.ORACLE Then
            GetCurrentDateTime = "TO_DATE( '" & GetCurrentDateTime & "','yyyy-mm-dd HH24:MI:SS')"
        Else
            GetCurrentDateTime = "'" & GetCurrentDateTime & "'"
        End If
        On Error GoTo 0
        Exit Function

LEmptyString:
        On Error GoTo 0
        GetCurrentDateTime = "'NULL'"

    End Function
    ''' <summary>
    ''' Same literal building as GetCurrentDateTime, applied to the given value, and with the same
    ''' 'NULL' result on error.
    ''' </summary>
    Public Function GetDateTimeString(ByRef iDatevalue As Date) As String
        On Error GoTo LEmptyString:
        GetDateTimeString = iDatevalue.ToString("yyyy-MM-dd HH:mm:ss")
        If LocalDatabasePlatform = DATABASE_PLATFORM.ORACLE Then
            GetDateTimeString = "TO_DATE( '" & GetDateTimeString & "','yyyy-mm-dd HH24:MI:SS')"
        Else
            GetDateTimeString = "'" & GetDateTimeString & "'"
        End If
        On Error GoTo 0
        Exit Function

LEmptyString:
        On Error GoTo 0
        GetDateTimeString = "'NULL'"
    End Function
    ''' <summary>
    ''' Each control's Tag holds its localization key, and the looked-up text replaces the caption.
    ''' </summary>
    Public Sub SetI18NLabel_frmSchedule()

        cmdDelete.Text = GetI18NString(cmdDelete.Tag)
        cmdNew.Text = GetI18NString(cmdNew.Tag)
        cmdCancel.Text = GetI18NString(cmdCancel.Tag)
        cmdSave.Text = GetI18NString(cmdSave.Tag)

        lblEnd.Text = GetI18NString(lblEnd.Tag)
        lblRepeat.Text = GetI18NString(lblRepeat.Tag)
        lblStart.Text = GetI18NString(lblStart.Tag)
        lblSchedule.Text = GetI18NString(lblSchedule.Tag)
        lblDesc.Text = GetI18NString(lblDesc.Tag)

        OptionEveryDay.Text = GetI18NString(OptionEveryDay.Tag)
        OptionWeekday.Text = GetI18NString(OptionWeekday.Tag)
        OptionCustom.Text = GetI18NString(OptionCustom.Tag)
        lblMethod.Text = GetI18NString(lblMethod.Tag)
        lblMethod1.Text = GetI18NString(lblMethod1.Tag)
        lblMethod2.Text = GetI18NString(lblMethod2.Tag)
        lblTimes.Text = GetI18NString(lblTimes.Tag)
        frTimes.Text = GetI18NString(frTimes.Tag)

        Checkdays_0.Text = GetI18NString(Checkdays_0.Tag.ToString)
        Checkdays_1.Text = GetI18NString(Checkdays_1.Tag.ToString)
        Checkdays_2.Text = GetI18NString(Checkdays_2.Tag.ToString)
        Checkdays_3.Text = GetI18NString(Checkdays_3.Tag.ToString)
        Checkdays_4.Text = GetI18NString(Checkdays_4.Tag.ToString)
        Checkdays_5.Text = GetI18NString(Checkdays_5.Tag.ToString)
        Checkdays_6.Text = GetI18NString(Checkdays_6.Tag.ToString)
    End Sub
    ''' <summary>
    ''' Returns 1 or 0 so that DetermineRecurrenceType can multiply each day weight by it.
    ''' </summary>
    Public Function GetValueFromCheckBox(ByVal vCheckBoxValue As Boolean) As Short
        GetValueFromCheckBox = 0
        If vCheckBoxValue Then GetValueFromCheckBox = 1
    End Function

  ''' <summary>
  ''' Key handling on the schedule combo settles pending edits both before and after the keystroke
  ''' can change the selection.
  ''' </summary>
  Private Sub ComboSchedule_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboSchedule.KeyUp
    CheckDataIsChanged()
    HandleSaveDataQuestion()
  End Sub

End Class
