' Starts and tracks remote copy requests: each Copy function validates its input, takes a new
' request ID, stores one status entry per table in BSS_RR_Collection under that ID, then calls
' TriggerDataCopyJob. UpdateStatusByTable changes a table's status within a request, and
' IsCopyTaskComplete folds a request's statuses into one numeric code. CloseRemoteRequest and
' CleanRRCollection remove entries, the latter only those with no table still Requested or
' Started. IDs come from the shared counter BSS_LastUsed_RRID, so every request depends on it.
Option Compare Text
Option Explicit On

Imports brineTro.clsMessHandler
Module modExternRequest
    'BSS_RR_Collection contains RR_ID and array of tables status
    Dim l_StatusArray As StatusByTable()
    Const LONG_MAX_VALUE As Integer = 2147483647 'max_in as unsigned

    'V2.3.3 begin
    Public Function CopyTable(ByVal i_Table_id As Integer, ByVal i_Method As Integer, ByRef o_Err_Mess As String) As Integer
        ' Only index 1 is used; the status arrays are read from 1 to UBound, and index 0 is
        ' ignored.
        Dim l_T_Array(1) As Integer
        Dim l_Result As Integer

        ' The checks return 0 before a request ID is taken, so a rejected call leaves the counter
        ' and the collection unchanged.
        If brineTro.frmConsole.IsTableValid(i_Table_id) = False Then
            CopyTable = 0   'request id = 0 means fail
            o_Err_Mess = GetI18NString("SLBL0312")
            Exit Function
        End If

        If i_Method <> 1 And i_Method <> 2 Then
            CopyTable = 0   'request id = 0 means fail
            o_Err_Mess = GetI18NString("SLBL0240")
            Exit Function
        End If

        If Len(Trim(LTrim(BSS_ApplnPath))) = 0 Or Len(Trim(LTrim(BSS_ConnectString))) = 0 Then
            CopyTable = 0   'request id = 0 means fail
            o_Err_Mess = GetI18NString("SLBL0311")
            Exit Function
        End If

        ' The status entry is stored before the job is triggered, so the request ID can already be
        ' queried when the job starts.
        l_Result = ObtainNewRemoteRequestID()
        l_T_Array(1) = i_Table_id
        AddRRToCollection(l_Result, l_T_Array)

        Call TriggerDataCopyJob(i_Table_id, i_Method, l_Result, "")

        CopyTable = l_Result
    End Function

    Public Function CopySetOfTables(ByRef i_Table_IDs() As Integer, ByRef i_Methods() As Integer, ByRef o_Err_Mess As String) As Integer
        Dim l_Count As Integer
        Dim l_Result As Integer
        Dim l_i As Short

        ' Both arrays are read from index 1 to UBound of the table array, so an array declared as
        ' (0) counts as empty. The methods array needs at least as many elements as the table
        ' array.
        l_Count = UBound(i_Table_IDs, 1)
        If l_Count = 0 Then
            CopySetOfTables = 0
            o_Err_Mess = GetI18NString("SLBL0365")
            Exit Function
        End If

        ' Every table and method is validated before any ID is taken. One bad element rejects the
        ' whole set, and no job starts.
        For l_i = 1 To l_Count
            If brineTro.frmConsole.IsTableValid(i_Table_IDs(l_i)) = False Then
                CopySetOfTables = 0   'request id = 0 means fail
                o_Err_Mess = GetI18NString("SLBL0312")
                Exit Function
            End If
            If i_Methods(l_i) <> 1 And i_Methods(l_i) <> 2 Then
                CopySetOfTables = 0   'request id = 0 means fail
                o_Err_Mess = GetI18NString("SLBL0240")
                Exit Function
            End If
        Next l_i

        If Len(Trim(LTrim(BSS_ApplnPath))) = 0 Or Len(Trim(LTrim(BSS_ConnectString))) = 0 Then
            CopySetOfTables = 0   'request id = 0 means fail
            o_Err_Mess = GetI18NString("SLBL0311")
            Exit Function
        End If

        l_Result = ObtainNewRemoteRequestID()

        ' All the tables share one request ID, so IsCopyTaskComplete reports on the set as a
        ' whole.
        AddRRToCollection(l_Result, i_Table_IDs)

        For l_i = 1 To l_Count
            Call TriggerDataCopyJob(i_Table_IDs(l_i), i_Methods(l_i), l_Result, "")
        Next

        CopySetOfTables = l_Result
    End Function
    'V2.3.3 end

    Public Function CopyCalendarOfEmployee(ByVal i_Employee As String, ByVal i_Calendar As String, ByVal i_Method As Integer, ByRef o_Err_Mess As String) As Integer
        Dim l_key As String '#2
        Dim l_Result As Integer
        Dim l_T_Array(1) As Integer 'VC_M #1

        If Len(Trim(i_Employee)) <= 0 Then
            CopyCalendarOfEmployee = 0   'request id = 0 means fail
            o_Err_Mess = GetI18NString("SLBL0239")
            Exit Function
        End If

        If i_Method <> 1 And i_Method <> 2 Then
            CopyCalendarOfEmployee = 0   'request id = 0 means fail
            o_Err_Mess = GetI18NString("SLBL0240")
            Exit Function
        End If

        If Len(Trim(LTrim(BSS_ApplnPath))) = 0 Or Len(Trim(LTrim(BSS_ConnectString))) = 0 Then
            CopyCalendarOfEmployee = 0   'request id = 0 means fail
            o_Err_Mess = GetI18NString("SLBL0311")
            Exit Function
        End If

        ' With a calendar, table ID 98 is used and the calendar is the key. Otherwise 99 is used
        ' and the employee is the key. Either way the request holds a single entry.
        If Len(Trim(i_Calendar)) > 0 Then 'VC_M #1
            l_T_Array(1) = 98 '#4
            l_key = Trim(i_Calendar)
        Else
            l_T_Array(1) = 99
            l_key = Trim(i_Employee)
        End If
        l_Result = ObtainNewRemoteRequestID()
        Call AddRRToCollection(l_Result, l_T_Array) 'SM2207-VC_R
        Call TriggerDataCopyJob(l_T_Array(1), i_Method, l_Result, l_key)
        CopyCalendarOfEmployee = l_Result
    End Function

    Public Function CopyCalendar(ByVal i_Calendar As String, ByVal i_Method As Integer, ByRef o_Err_Mess As String) As Integer 'SM1806-VC_R
        Dim l_cal As String
        Dim l_Result As Integer
        Dim l_T_Array(1) As Integer 'VC_M #1

        If Len(Trim(LTrim(i_Calendar))) = 0 Then
            CopyCalendar = 0   'request id = 0 means fail
            o_Err_Mess = GetI18NString("SLBL0238")
            Exit Function
        End If

        If i_Method <> 1 And i_Method <> 2 Then
            CopyCalendar = 0   'request id = 0 means fail
            o_Err_Mess = GetI18NString("SLBL0240")
            Exit Function
        End If

        If Len(Trim(LTrim(BSS_ApplnPath))) = 0 Or Len(Trim(LTrim(BSS_ConnectString))) = 0 Then
            CopyCalendar = 0   'request id = 0 means fail
            o_Err_Mess = GetI18NString("SLBL0311")
            Exit Function
        End If
        ' Uses the same table ID 98 and key form as the calendar branch of CopyCalendarOfEmployee.
        l_T_Array(1) = 98
        l_cal = Trim(i_Calendar)
        l_Result = ObtainNewRemoteRequestID()
        Call AddRRToCollection(l_Result, l_T_Array) 'SM2207-VC_R
        Call TriggerDataCopyJob(l_T_Array(1), i_Method, l_Result, l_cal)
        CopyCalendar = l_Result
    End Function

    Public Function IsCopyTaskComplete(ByVal lRequest_ID As Integer) As Integer
        IsCopyTaskComplete = IsRRComplete(lRequest_ID)
    End Function

    Public Function UpdateStatusByTable(ByVal lRequest_ID As Integer, ByVal i_Table_id As Integer, ByVal i_Status As Integer, ByRef o_Err_Mess As String) As Boolean
        On Error GoTo db_error

        Dim wStatusByTable() As StatusByTable
        Dim wLimit As Short
        Dim wIndex As Short

        ' An unknown request ID raises an error here and goes to db_error, which returns False
        ' with the ID put into the message.
        wStatusByTable = BSS_RR_Collection.Item(CStr(lRequest_ID))
        wLimit = UBound(wStatusByTable)
        'SM0506
        BSS_RR_Collection.Remove(CStr(lRequest_ID))

        'SM0506
        For wIndex = 1 To wLimit
            ' Every entry with a matching TableID is set. If the table is not in the request, the
            ' entry is put back unchanged.
            If wStatusByTable(wIndex).TableID = i_Table_id Then
                wStatusByTable(wIndex).Status = i_Status
            End If
        Next
        'SM1806-VC_R
        BSS_RR_Collection.Add(wStatusByTable, CStr(lRequest_ID))
        ' Removing the entry and adding it back under the same key moves it to the end of the
        ' collection's order.
        UpdateStatusByTable = True
        Exit Function

db_error:
        UpdateStatusByTable = False
        o_Err_Mess = Replace(GetI18NString("SLBL0226"), "%1", CStr(lRequest_ID))
    End Function

    ''' <summary>
    ''' Errors are ignored, so closing an unknown or already removed ID does nothing.
    ''' </summary>
    Sub CloseRemoteRequest(ByVal i_refid As Integer)
        On Error Resume Next

        BSS_RR_Collection.Remove(CStr(i_refid))

    End Sub

    Public Function CleanRRCollection(ByRef o_Err_Mess As String) As Boolean
        On Error GoTo db_error

        ' The loop runs from Count down to 1 because removal by index shifts later items. Going
        ' backwards keeps the indexes still to visit valid.
        Dim l_Index As Short
        Dim l_StatusArray() As StatusByTable

        For l_Index = BSS_RR_Collection.Count To 1 Step -1

            'retrieve table status array for RR_ID=l_Index

            l_StatusArray = BSS_RR_Collection(l_Index)
            If TaskCanBeDeleted(l_StatusArray) = True Then
                BSS_RR_Collection.Remove(l_Index)
            End If

        Next
        CleanRRCollection = True
        Exit Function

db_error:
        CleanRRCollection = False
        o_Err_Mess = GetI18NString("SLBL0366")
    End Function

    Function TaskCanBeDeleted(ByRef i_Array() As StatusByTable) As Boolean
        Dim i As Short
        Dim u As Short

        ' An array with only index 0 has no entries to check, so the result is True.
        u = UBound(i_Array)

        For i = 1 To u
            If i_Array(i).Status = TABLE_STATUS.Requested Or _
               i_Array(i).Status = TABLE_STATUS.Started Then
                TaskCanBeDeleted = False
                Exit Function
            End If
        Next
        TaskCanBeDeleted = True
    End Function

    ''' <summary>
    ''' The counter is incremented first and then read, so the value returned is the new ID.
    ''' </summary>
    Public Function ObtainNewRemoteRequestID() As Integer
        Call IncrementLastUsedRRID()
        ObtainNewRemoteRequestID = GetLastUsedRemoteRequestID()
    End Function

    Public Sub IncrementLastUsedRRID()
        'SM2905 Calculations
        If BSS_LastUsed_RRID >= LONG_MAX_VALUE Then
            ' Reset to 0 and then the +1 below: at 2147483647 the next ID is 1, not 0, so it stays
            ' apart from the 0 failure code.
            BSS_LastUsed_RRID = 0
        End If
        BSS_LastUsed_RRID = BSS_LastUsed_RRID + 1
    End Sub

    Public Function GetLastUsedRemoteRequestID() As Integer
        GetLastUsedRemoteRequestID = BSS_LastUsed_RRID
    End Function

    Sub AddRRToCollection(ByVal i_ID As Integer, ByRef i_Tables() As Integer)
        On Error GoTo err_hand
        Dim wLimit As Integer
        Dim i As Integer

        ' i_Tables is read from index 1, matching the 1-based arrays the Copy functions build.
        wLimit = UBound(i_Tables, 1)
        ReDim l_StatusArray(wLimit)
        For i = 1 To wLimit    'VC_M #6
            l_StatusArray(i).TableID = i_Tables(i)
            l_StatusArray(i).Status = TABLE_STATUS.Requested
        Next
        'SM1806 begin
        BSS_RR_Collection.Add(l_StatusArray, CStr(i_ID))
        Exit Sub
err_hand:
        Exit Sub
        'EM_NFR_SM1806-VC_R
    End Sub

    Function IsRRComplete(ByVal i_ID As Integer) As Integer
        'Should return ' 2 On-going, 4 Partial , 12 Complete but some Failed, 20 Complete but all Failed, 28 Complete Successfully
        Dim i As Short
        Dim l_AllComplete As Boolean
        Dim l_FlagForPartialCompletion As Boolean
        Dim l_AllCompletedwithFailure As Boolean
        Dim l_AllCompletedwithFailuresBelowThree As Boolean

        'SM1806-VC_M
        On Error GoTo no_RR_file
        ' An unknown ID raises an error and jumps to no_RR_file, which returns 999. On Error GoTo
        ' 0 then turns trapping off for the rest of the function.
        l_StatusArray = BSS_RR_Collection(CStr(i_ID))
        On Error GoTo 0

        i = UBound(l_StatusArray)

        'VC_M #6 begin
        l_AllComplete = True
        ' Stops at the first Requested or Started table, which gives 2. Otherwise it sets one flag
        ' each for Failed, Redundant and Completed.
        For i = 1 To UBound(l_StatusArray)
            Select Case l_StatusArray(i).Status
                Case TABLE_STATUS.Requested, TABLE_STATUS.Started
                    l_AllComplete = False
                    Exit For
                Case TABLE_STATUS.Failed 'VC_M #9 begin
                    l_AllCompletedwithFailure = True
                    'VC_M #9 end
                Case TABLE_STATUS.Redundant
                    l_AllCompletedwithFailuresBelowThree = True

                Case TABLE_STATUS.Completed
                    l_FlagForPartialCompletion = True
            End Select
        Next


        '#EN80803
        If l_AllComplete = True Then
            ' For example, statuses Completed, Failed and Redundant give 28. Failed alone gives
            ' 20, Redundant alone gives 12, and Completed with Redundant but no Failed gives 4. If
            ' none of the flags is set, none of the branches assigns, and the function returns the
            ' Integer default 0.
            If l_FlagForPartialCompletion = True And l_AllCompletedwithFailure = False Then
                IsRRComplete = 4
                Exit Function
            ElseIf l_AllCompletedwithFailure = True Then
                If l_AllCompletedwithFailuresBelowThree = True Then
                    IsRRComplete = 28
                Else
                    IsRRComplete = 20
                End If
                Exit Function
            ElseIf l_AllCompletedwithFailuresBelowThree = True Then
                IsRRComplete = 12
                Exit Function
            End If
        Else
            IsRRComplete = 2
            Exit Function
        End If
        Exit Function
        'VC_M #6 end
no_RR_file:
        IsRRComplete = 999
    End Function
End Module
