' Exposes to COM clients, under the ProgId below, a thin layer over modCommon's message box, alert
' box and sync status routines and over modExternRequest's copy requests. Most public members pass
' their arguments on unchanged inside a Try whose Catch logs "Error at <method> <description>"
' through WriteErrorToLogfile. A failure in those members never reaches the client, and a function
' then returns its type's default (Nothing, 0 or False). The class keeps no state of its own.
' GetProperty reads module-level settings, and each o_Err_Mess parameter carries the callee's
' message back by reference.
Option Compare Text

Imports System.Reflection.MethodBase
Imports System.Runtime.InteropServices
Imports brineTro.modCommon

<ProgId("clsMessHandler_NET.clsMessHandler")> Public Class clsMessHandler
    ''' <summary>
    ''' Pairs a table ID with its TABLE_STATUS; being public and nested, it is visible to callers of
    ''' the class.
    ''' </summary>
    Public Structure StatusByTable
        Dim TableID As Integer

        Dim Status As TABLE_STATUS
    End Structure

    ''' <summary>
    ''' The chained +1 numbers SERVER_INSTANCE 1 through DB_PLATFORM 6, e.g. COMPANY_NUMBER = 5.
    ''' Inserting a member in the middle renumbers every later one and so changes the integers a
    ''' client must pass to GetProperty.
    ''' </summary>
    Public Enum SERVERINSTANCE_PROPERTY
        SERVER_INSTANCE = 1
        PRODUCT_ID = SERVER_INSTANCE + 1
        DB_NAME = PRODUCT_ID + 1 'SATELLITEAPPLN
        DB_MACHINE_NAME = DB_NAME + 1
        COMPANY_NUMBER = DB_MACHINE_NAME + 1
        DB_PLATFORM = COMPANY_NUMBER + 1
    End Enum

    ''' <summary>
    ''' Each status is a distinct bit, so values can be Or-ed and still tested one by one, e.g.
    ''' Started Or Completed = 6.
    ''' </summary>
    Public Enum TABLE_STATUS
        Requested = 1
        Started = 2
        Completed = 4
        Redundant = 8
        Failed = 16
    End Enum


    Public Sub WriteToMessageBox(ByVal iTime As Object, ByVal sMessage As String)

        Dim sProcName As String = "entering try WriteToMessageBox"

        ' CDate must turn iTime into a Date before modCommon sees it. A value it cannot convert
        ' throws InvalidCastException, which the Catch logs, and no message is written. The type
        ' is always INFORMATION here; WriteToMessageBoxEx takes another.
        Try

            'UPGRADE_WARNING: Couldn't resolve default property of object iTime.
            modCommon.WriteToMessageBox(CDate(iTime), sMessage, modCommon.MESSAGE_TYPE.INFORMATION)


        Catch ex As Exception
            Dim sErr As String
            ' Inside a Catch, GetCurrentMethod returns the running method, so the log names
            ' WriteToMessageBox. Err.Description holds the caught exception's message because VB
            ' fills Err on entering a Catch; every handler below relies on this.
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            ' Every handler in this class passes the same 5 and False, so all its failures are
            ' logged alike.
            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Sub

    Public Sub WriteToMessageBoxEx(ByVal iTime As Object, ByVal sMessage As String, ByVal iMessageType As Integer)

        Dim sProcName As String = "entering try"

        ' Only Environment.NewLine (CR LF on Windows) is replaced, e.g. "a" & vbCrLf & "b" becomes
        ' "a \par\ b", while a lone LF passes through. A Nothing message throws here and is only
        ' logged. CType does not check that iMessageType is a MESSAGE_TYPE member, so any integer
        ' reaches modCommon.
        Try
            'replace any \r\n in the txt with an RTF \par
            sMessage = sMessage.Replace(Environment.NewLine, " \par\ ")

            'UPGRADE_WARNING: Couldn't resolve default property of object iTime.
            modCommon.WriteToMessageBox(CDate(iTime), sMessage, CType(iMessageType, modCommon.MESSAGE_TYPE))

        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try


    End Sub


    Public Sub CleanMessageBox()

        Dim sProcName As String = "entering try"

        Try

            modCommon.CleanMessageBox()


        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Sub

    Public Function ReadMessageBox() As String

        Dim sProcName As String = "entering try"

        Try
            ' If modCommon throws, the function value is never assigned and the caller gets
            ' Nothing, not "".
            ReadMessageBox = modCommon.ReadMessageBox()

        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Function

    Public Sub WriteMessBoxToLog()

        Dim sProcName As String = "entering try"

        Try

            modCommon.WriteMessBoxToLog()

        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Sub

    Public Sub UpdateSyncStatus(ByVal iTableID As Integer, ByVal iStatus As Short)

        Dim sProcName As String = "entering try"

        Try
            modCommon.UpdateSyncStatus(iTableID, iStatus)

        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Sub

    Public Sub UpdateUIForPublishUnPublish(ByVal iTableID As Integer, ByVal iMethod As Integer, ByVal iStatus As Short)

        Dim sProcName As String = "entering try"

        Try

            modCommon.UpdateUIForPublishUnPublish(iTableID, iMethod, iStatus)


        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Sub

    Public Sub WriteToAlertBox(ByVal iTime As Object, ByVal sMessage As String)

        Dim sProcName As String = "entering try"

        Try

            ' Unlike WriteToMessageBox, iTime goes on as an Object without CDate, so any
            ' conversion is modCommon's.
            modCommon.WriteToAlertBox(iTime, sMessage)

        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Sub

    ''' <summary>
    ''' No Try here: an exception from modCommon propagates to the caller instead of being logged.
    ''' </summary>
    Public Sub PerformErrorActionsForLN()
        modCommon.PerformErrorActionsForLN()
    End Sub

    ''' <summary>
    ''' Also unwrapped, so exceptions reach the caller; the table ID arrives as a String and is
    ''' passed on as is.
    ''' </summary>
    Public Sub PopForcedUnpublishMessage(ByVal iTableID As String)
        modCommon.PopForcedUnpublishMessage(iTableID)
    End Sub

    Public Sub CleanAlertBox()

        Dim sProcName As String = "entering try"

        Try

            modCommon.CleanAlertBox()


        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Sub

    Public Function ReadAlertBox() As String

        Dim sProcName As String = "entering try"

        Try
            ' As with ReadMessageBox, Nothing comes back on failure.
            ReadAlertBox = modCommon.ReadAlertBox()

        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Function

    Public Sub WriteAlertBoxtoLog()

        Dim sProcName As String = "entering try"

        Try

            modCommon.WriteAlertBoxtoLog()

        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Sub


    Private Sub Class_Initialize_Renamed()


    End Sub
    ''' <summary>
    ''' COM creation needs this public parameterless constructor; it runs the empty
    ''' Class_Initialize_Renamed inside the same logging Try.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Dim sProcName As String = "entering try"

        Try

            'Object initialize
            Class_Initialize_Renamed()

        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Sub

    Private Sub Class_Terminate_Renamed()


    End Sub

    Public Function GetProperty(ByVal sPropertyName As SERVERINSTANCE_PROPERTY) As String

        ' Errors here go through On Error GoTo L0 rather than Try, and the result keeps whatever
        ' was assigned before the failure, at least "".
        On Error GoTo L0


        GetProperty = ""

        ' SERVER_INSTANCE and any unlisted integer match no Case and return "".
        Select Case sPropertyName

            Case SERVERINSTANCE_PROPERTY.PRODUCT_ID
                'Application is now combined to one version.
                GetProperty = PC.SatelliteAppln
            Case SERVERINSTANCE_PROPERTY.DB_NAME
                GetProperty = BSS_Database 'database name
            Case SERVERINSTANCE_PROPERTY.DB_MACHINE_NAME
                ' Nothing rather than "", so callers must handle a null string for this property.
                GetProperty = Nothing
            Case SERVERINSTANCE_PROPERTY.COMPANY_NUMBER
                GetProperty = BSS_ERPCompany
            Case SERVERINSTANCE_PROPERTY.DB_PLATFORM
                GetProperty = LocalDatabasePlatform

        End Select

        ' Exit Function stops the normal path from falling into L0 and logging an error that did
        ' not occur.
        Exit Function

L0:
        WriteErrorToLogfile("error in GetProperty: " & Err.Description, 5, False)

    End Function

    Public Function CopyTable(ByVal i_Table_id As Integer, ByVal i_Method As Integer, ByRef o_Err_Mess As String) As Integer

        Dim sProcName As String = "entering try"

        Try
            ' o_Err_Mess is ByRef in both layers, so text written by modExternRequest reaches the
            ' caller even if the call then throws; an exception makes the result 0.
            CopyTable = modExternRequest.CopyTable(i_Table_id, i_Method, o_Err_Mess)
        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try


    End Function

    Public Function CopySetOfTables(ByRef i_Table_IDs() As Integer, ByRef i_Methods() As Integer, ByRef o_Err_Mess As String) As Integer

        Dim sProcName As String = "entering try"

        Try
            ' Both arrays pass ByRef straight through, so changes modExternRequest makes to them
            ' are seen by the caller.
            CopySetOfTables = modExternRequest.CopySetOfTables(i_Table_IDs, i_Methods, o_Err_Mess)
        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Function

    Public Function CopyCalendarOfEmployee(ByVal i_Employee As String, ByVal i_Calendar As String, ByVal i_Method As Integer, ByRef o_Err_Mess As String) As Integer

        Dim sProcName As String = "entering try"

        Try
            CopyCalendarOfEmployee = modExternRequest.CopyCalendarOfEmployee(i_Employee, i_Calendar, i_Method, o_Err_Mess)
        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Function
    Public Function CopyCalendar(ByVal i_Calendar As String, ByVal i_Method As Integer, ByRef o_Err_Mess As String) As Integer

        Dim sProcName As String = "entering try"

        Try
            CopyCalendar = modExternRequest.CopyCalendar(i_Calendar, i_Method, o_Err_Mess)
        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try


    End Function

    Public Function IsCopyTaskComplete(ByVal lRequest_ID As Integer) As Integer

        Dim sProcName As String = "entering try"

        Try

            ' The answer comes from modExternRequest.IsRRComplete; an exception yields 0.
            IsCopyTaskComplete = modExternRequest.IsRRComplete(lRequest_ID)

        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Function

    Public Function UpdateStatusByTable(ByVal lRequest_ID As Integer, ByVal i_Table_id As Integer, ByVal i_Status As Integer, ByRef o_Err_Mess As String) As Boolean

        Dim sProcName As String = "entering try"
        Dim sErr As String

        Try
            ' False on exception, since the function value is never assigned.
            UpdateStatusByTable = modExternRequest.UpdateStatusByTable(lRequest_ID, i_Table_id, i_Status, o_Err_Mess)
        Catch ex As Exception
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Function

    Public Sub CloseRemoteRequest(ByVal i_refid As Integer)

        Dim sProcName As String = "entering try"

        Try


            ' A Sub, so a failure shows only in the log.
            modExternRequest.CloseRemoteRequest(i_refid)


        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try

    End Sub

    Public Function CleanRRCollection(ByRef o_Err_Mess As String) As Boolean

        Dim sProcName As String = "entering try"

        Try

            ' False on exception, with o_Err_Mess holding whatever the callee wrote before
            ' throwing.
            CleanRRCollection = modExternRequest.CleanRRCollection(o_Err_Mess)

        Catch ex As Exception
            Dim sErr As String
            Dim sCurrentMethod = GetCurrentMethod()
            sErr = "Error at " & sCurrentMethod.Name & " " & Err.Description

            WriteErrorToLogfile(sErr, 5, False)
        End Try


    End Function

End Class
