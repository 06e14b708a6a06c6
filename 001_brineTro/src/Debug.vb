''' <summary>
''' Writes the sync schedule of each entry in TableList to a log file, one block per table, built
''' from that entry's SchedInfo fields and passed to WriteErrorToLogfile.
''' </summary>
Module Debug
    Public Sub PrintAllSycnScheduleDataToLog()
        Dim i As Integer
        Dim strMsg As String = ""

        ' Visits indexes 1 through 328 only, so TableList must be indexable up to 328; index 0 is
        ' never read.
        For i = 1 To 328
            ' Assigning rather than appending resets strMsg, so each write carries only the
            ' current table's block.
            strMsg = "----------------" + TableList(i).TableName + "--------------------" + vbNewLine
            strMsg = strMsg + "startTime: " + FormatDateTime(TableList(i).SchedInfo.SyncStart, DateFormat.ShortTime) + vbNewLine
            strMsg = strMsg + "endTime: " + FormatDateTime(TableList(i).SchedInfo.SyncEnd, DateFormat.ShortTime) + vbNewLine
            strMsg = strMsg + "schedule: " + TableList(i).SchedInfo.SyncSchedule + vbNewLine
            strMsg = strMsg + "SyncStartMethod: " + CStr(TableList(i).SchedInfo.SyncStartMethod) + vbNewLine
            strMsg = strMsg + "SyncEndMethod: " + CStr(TableList(i).SchedInfo.SyncEndMethod) + vbNewLine
            strMsg = strMsg + "SyncRepeatMethod: " + CStr(TableList(i).SchedInfo.SyncRepeatMethod) + vbNewLine
            strMsg = strMsg + "RepeatInterval: " + CStr(TableList(i).SchedInfo.RepeatInterval) + vbNewLine
            strMsg = strMsg + "ReccurType: " + CStr(TableList(i).SchedInfo.ReccurType) + vbNewLine
            strMsg = strMsg + "RepeatUnit: " + CStr(TableList(i).SchedInfo.RepeatUnit) + vbNewLine
            strMsg = strMsg + "RepeatInMinutes: " + CStr(TableList(i).SchedInfo.RepeatInMinutes) + vbNewLine
            strMsg = strMsg + "----------------------------------------------------------" + vbNewLine
            ' Every block goes to the same fixed path, one call per table.
            WriteErrorToLogfile("c:\temp\SyncScheduleTeace.log", strMsg, 5, False)
        Next
    End Sub
End Module
