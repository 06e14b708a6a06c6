''' <summary>
''' View > Sync Schedules (frmSchedule) with New (frmSched), Save and Delete, and the rules under
''' them: the day masks, the recurrence text, the day test of the schedule tick and the row's round
''' trip through the database.
''' </summary>
<Collection("console")>
Public Class ScheduleTests
    Private ReadOnly C As ConsoleFixture

    Public Sub New(ByVal oFixture As ConsoleFixture)
        C = oFixture
    End Sub

    Private Shared Sub NewCode(ByVal oForm As Form, ByVal sCode As String, ByVal sDesc As String)
        Dim oDialog As frmSched = DirectCast(oForm, frmSched)
        oDialog.txtSchedule.Text = sCode
        oDialog.txtDesc.Text = sDesc
        oDialog.cmdOk.PerformClick()
    End Sub

    'an empty code and a code that exists are refused; a new one is added, set to 08:00-18:00 every
    '30 minutes on Monday and Wednesday, saved, given to a table and deleted again
    <Fact>
    Public Sub NewScheduleIsCheckedSavedAndDeleted()
        Dim sSaved As String = Nothing
        Dim oTexts As List(Of String) = Nothing
        Try
            oTexts = Modal(C, Sub() oConsole.mSchedules.PerformClick(), {"OK", "OK", "Yes"},
                Sub(f) DirectCast(f, frmSchedule).cmdNew.PerformClick(),
                Sub(f) NewCode(f, "", ""),
                Sub(f) NewCode(f, "hourly", "Again"),
                Sub(f) NewCode(f, "NIGHT", "Nightly run"),
                Sub(f)
                    Dim oForm As frmSchedule = DirectCast(f, frmSchedule)
                    oForm.DTPickerStart.Value = Today.AddHours(8)
                    oForm.DTPickerEnd.Value = Today.AddHours(18)
                    oForm.txtInterval.Text = "30"
                    oForm.ComboIntType.SelectedIndex = 0
                    oForm.OptionCustom.Checked = True
                    oForm.Checkdays_0.Checked = True
                    oForm.Checkdays_2.Checked = True
                    oForm.cmdSave.PerformClick()
                    sSaved = CStr(getOdbcExecuteScalarObject("SELECT CONCAT_WS('|', csch, dsca, TIME_FORMAT(sttm, '%H:%i'), rint, rinu, TIME_FORMAT(entm, '%H:%i'), rtyp) FROM tssyncschedule WHERE csch = 'NIGHT'"))
                    Exec(C, "UPDATE tstables SET csch = ? WHERE tableid = 213", "NIGHT")
                    oForm.cmdDelete.PerformClick()
                    oForm.cmdCancel.PerformClick()
                End Sub)
        Finally
            Exec(C, "DELETE FROM tssyncschedule WHERE csch = ?", "NIGHT")
            Exec(C, "UPDATE tstables SET csch = NULL WHERE tableid = 213")
        End Try
        Assert.Equal({GetI18NString("SLBL0261"), GetI18NString("SLBL0018"), GetI18NString("SLBL0145")}, oTexts.Take(3))
        Assert.Equal("NIGHT|Nightly run|08:00|30|1|18:00|-10", sSaved)
        Assert.Equal("", CStr(C.Scalar("SELECT COALESCE(csch, '') FROM tstables WHERE tableid = 213")))
        'the console's table list followed the delete
        Assert.True(String.IsNullOrEmpty(C.OnUi(Function() TableList(213).SyncSchedule)))
    End Sub

    'the day check boxes and the stored value: minus the sum of Sun 1, Mon 2 ... Sat 64
    <Theory>
    <InlineData(-42, "1010100")>
    <InlineData(-65, "0000011")>
    <InlineData(-127, "1111111")>
    Public Sub CustomDaysAndTheirMask(ByVal iMask As Short, ByVal sDays As String)
        Dim aResult As Object() = C.OnUi(Function()
            Using oForm As New frmSchedule
                oForm.OptionCustom.Checked = True
                Run(oForm, "MarkCustomDays", CInt(iMask))
                Dim aBoxes As CheckBox() = {oForm.Checkdays_0, oForm.Checkdays_1, oForm.Checkdays_2, oForm.Checkdays_3, oForm.Checkdays_4, oForm.Checkdays_5, oForm.Checkdays_6}
                Return New Object() {String.Concat(aBoxes.Select(Function(b) If(b.Checked, "1", "0"))), Run(oForm, "DetermineRecurrenceType")}
            End Using
        End Function)
        Assert.Equal(sDays, CStr(aResult(0)))
        Assert.Equal(iMask, CShort(aResult(1)))
    End Sub

    'the schedule's days as the console's info label shows them; Sunday comes last
    <Theory>
    <InlineData(1, "SLBL0272")>
    <InlineData(5, "SLBL0274")>
    <InlineData(0, "SLBL0252")>
    <InlineData(-42, "SLBL0273 SLBL0251 SLBL0330 SLBL0229")>
    <InlineData(-65, "SLBL0273 SLBL0281 SLBL0296")>
    Public Sub RecurrenceText(ByVal iType As Integer, ByVal sKeys As String)
        Dim aKeys As String() = sKeys.Split(" "c)
        Dim sExpected As String = GetI18NString(aKeys(0))
        If aKeys.Length > 1 Then sExpected &= " " & String.Join(", ", aKeys.Skip(1).Select(Function(k) GetI18NString(k)))
        Assert.Equal(sExpected, C.OnUi(Function() CStr(Run(oConsole, "ConstructReccurString", iType))))
    End Sub

    'the schedule tick's test of today: every day, Monday to Friday, or the days of the mask
    <Theory>
    <InlineData(1)>
    <InlineData(5)>
    <InlineData(-62)>
    <InlineData(-65)>
    <InlineData(-127)>
    Public Sub ScheduleAppliesOnItsDays(ByVal iType As Short)
        Dim iDay As Integer = Weekday(Today, FirstDayOfWeek.Sunday)
        Dim bExpected As Boolean = iType = 1 OrElse (iType = 5 AndAlso iDay >= 2 AndAlso iDay <= 6) OrElse (iType < 0 AndAlso (-iType And (1 << (iDay - 1))) <> 0)
        Assert.Equal(bExpected, C.OnUi(Function()
            Dim oKeep As BSS_Schedule = TableList(327).SchedInfo
            TableList(327).SchedInfo.ReccurType = iType
            Dim bResult As Boolean = CBool(Run(oConsole, "ApplicableForTheDay", 327))
            TableList(327).SchedInfo = oKeep
            Return bResult
        End Function))
    End Sub

    'a row written by frmSchedule (insert, then update) reads back the same in the console
    <Fact>
    Public Sub ScheduleRowRoundTrip()
        Dim oSchedule As BSS_Schedule
        Try
            oSchedule = C.OnUi(Function()
                Using oForm As New frmSchedule
                    oForm.InsertSchedule("trip", "Round trip")
                    Run(oForm, "UpdateSchedule", "TRIP", "Round trip", Today.AddHours(8.25), 1S, 2S, 2S, 0S, Today.AddHours(17.75), 1S, -42S)
                End Using
                Dim aArgs As Object() = {"TRIP", New BSS_Schedule}
                Run(oConsole, "ReadSchedule", aArgs)
                Return DirectCast(aArgs(1), BSS_Schedule)
            End Function)
        Finally
            Exec(C, "DELETE FROM tssyncschedule WHERE csch = ?", "TRIP")
        End Try
        Assert.Equal("TRIP|Round trip|08:15|True|2|2|120|False|17:45|True|-42",
                     String.Join("|", oSchedule.SyncSchedule, oSchedule.SyncDescription, Format(oSchedule.SyncStart, "HH:mm"), oSchedule.SyncStartMethod,
                                 oSchedule.RepeatInterval, oSchedule.RepeatUnit, oSchedule.RepeatInMinutes, oSchedule.SyncRepeatMethod,
                                 Format(oSchedule.SyncEnd, "HH:mm"), oSchedule.SyncEndMethod, oSchedule.ReccurType))
    End Sub
End Class
