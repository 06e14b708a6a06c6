''' <summary>
''' Remote requests: other programs call the console through the clsMessHandler it registered with
''' the instance handler. Calls run on the console's thread, as COM calls into it would.
''' </summary>
<Collection("console")>
Public Class RemoteRequestTests
    Private ReadOnly C As ConsoleFixture
    Private ReadOnly oHandler As clsMessHandler

    Public Sub New(ByVal oFixture As ConsoleFixture)
        C = oFixture
        'the outside caller takes the handler of the running console from the instance handler
        oHandler = CreateObject("iBSSyInstHandler.InstanceHandle").GetInstance(SrvSynInstanceNumber)
    End Sub

    Private Function Status(ByVal iRequest As Integer) As Integer
        Return C.OnUi(Function() oHandler.IsCopyTaskComplete(iRequest))
    End Function

    'the requests the publish tool has logged
    Private Function ToolRequests() As Integer
        Dim sLog As String = C.AppDir & "\log\ServiceScheduler\BDERequestLog.log"
        Return If(File.Exists(sLog), Split(File.ReadAllText(sLog), "Request 1028||").Length, 1)
    End Function

    Private Sub WaitWhileStarted(ByVal ParamArray aRequests() As Integer)
        Dim dEnd As Date = Now.AddSeconds(90)
        While Array.Exists(aRequests, Function(i) Status(i) = 2) And Now < dEnd
            Thread.Sleep(500)
        End While
    End Sub

    'copy a table and then a set with the same table: the set ends only after its own two jobs (the
    'end of the first request's sync of 213 is not the end of the set's), close them
    <Fact>
    Public Sub CopyTablesAndFollowTheRequests()
        Dim sErr As String = ""
        Dim iRequests As Integer = ToolRequests()
        Dim iTable As Integer = C.OnUi(Function() oHandler.CopyTable(213, 2, sErr))
        Dim iSet As Integer = C.OnUi(Function() oHandler.CopySetOfTables({0, 212, 213}, {0, 1, 2}, sErr))
        Assert.True(iTable > 0 And iSet = iTable + 1, sErr)
        Assert.Equal(2, Status(iSet))
        WaitWhileStarted(iSet)
        Assert.Equal(3, ToolRequests() - iRequests)
        Assert.Equal(4, Status(iTable))
        Assert.Equal(4, Status(iSet))
        C.OnUi(Sub() oHandler.CloseRemoteRequest(iTable))
        Assert.Equal(999, Status(iTable))
        Assert.True(C.OnUi(Function() oHandler.CleanRRCollection(sErr)))
        Assert.Equal(999, Status(iSet))
    End Sub

    'a calendar, or the calendar of an employee, runs through the queue as the calendar table's sync
    'and ends with it
    <Fact>
    Public Sub CopyCalendarsRunAsTheCalendarSync()
        Dim sErr As String = ""
        Dim iMessages As Integer = C.OnUi(Function() ReadMessageBox().Length)
        Dim iCalendar As Integer = C.OnUi(Function() oHandler.CopyCalendar("CAL01", 2, sErr))
        Dim iEmployee As Integer = C.OnUi(Function() oHandler.CopyCalendarOfEmployee("EMP001", "", 1, sErr))
        Assert.True(iCalendar > 0 And iEmployee = iCalendar + 1, sErr)
        WaitWhileStarted(iCalendar, iEmployee)
        Assert.Equal(4, Status(iCalendar))
        Assert.Equal(4, Status(iEmployee))
        Assert.Equal(3, Split(C.OnUi(Function() ReadMessageBox().Substring(iMessages)), "Sync completed for BDE: Calendar_v3.").Length)
        C.OnUi(Sub() oHandler.CloseRemoteRequest(iCalendar))
        C.OnUi(Sub() oHandler.CloseRemoteRequest(iEmployee))
    End Sub

    'requests that are refused: 0 and the reason
    <Theory>
    <InlineData(9999, 1, "", "SLBL0312")>
    <InlineData(212, 3, "", "SLBL0240")>
    <InlineData(0, 1, "calendar", "SLBL0238")>
    <InlineData(0, 1, "employee", "SLBL0239")>
    Public Sub RefusedRequests(ByVal iTable As Integer, ByVal iMethod As Integer, ByVal sKind As String, ByVal sReason As String)
        Dim sErr As String = ""
        Dim iRequest As Integer = C.OnUi(Function()
                                             Select Case sKind
                                                 Case "calendar" : Return oHandler.CopyCalendar(" ", iMethod, sErr)
                                                 Case "employee" : Return oHandler.CopyCalendarOfEmployee(" ", "CAL01", iMethod, sErr)
                                                 Case Else : Return oHandler.CopySetOfTables({0, 212, iTable}, {0, 1, iMethod}, sErr) + oHandler.CopyTable(iTable, iMethod, sErr)
                                             End Select
                                         End Function)
        Assert.Equal(0, iRequest)
        Assert.Equal(GetI18NString(sReason), sErr)
    End Sub

    'IsCopyTaskComplete: 2 while a table is requested or started, then 4, 12, 20 or 28 as the statuses mix
    <Theory>
    <InlineData("1,4", 2)>
    <InlineData("4,2", 2)>
    <InlineData("4,4", 4)>
    <InlineData("4,8", 4)>
    <InlineData("8,8", 12)>
    <InlineData("4,16", 20)>
    <InlineData("16,8", 28)>
    Public Sub RequestResultCodes(ByVal sStatuses As String, ByVal iExpected As Integer)
        Dim aStatus() As String = Split(sStatuses, ",")
        Dim sErr As String = ""
        Dim iRequest As Integer = C.OnUi(Function()
                                             Dim iId As Integer = ObtainNewRemoteRequestID()
                                             AddRRToCollection(iId, {0, 501, 502})
                                             oHandler.UpdateStatusByTable(iId, 501, CInt(aStatus(0)), sErr)
                                             oHandler.UpdateStatusByTable(iId, 502, CInt(aStatus(1)), sErr)
                                             Return iId
                                         End Function)
        Assert.Equal(iExpected, Status(iRequest))
        C.OnUi(Sub() oHandler.CleanRRCollection(sErr))
        'a request with a table still requested or started stays; a finished one is cleaned away
        Assert.Equal(If(iExpected = 2, 2, 999), Status(iRequest))
        C.OnUi(Sub() oHandler.CloseRemoteRequest(iRequest))
        Assert.Equal(999, Status(iRequest))
        Assert.False(C.OnUi(Function() oHandler.UpdateStatusByTable(iRequest, 501, 4, sErr)))
        Assert.Equal(Replace(GetI18NString("SLBL0226"), "%1", CStr(iRequest)), sErr)
    End Sub

    'instance properties, and the message and alert boxes written and read by a caller
    <Fact>
    Public Sub PropertiesAndMessages()
        Dim aResult() As String = C.OnUi(Function()
                                             oHandler.WriteToMessageBoxEx(Now, "Remote line one" & Environment.NewLine & "and two", MESSAGE_TYPE.ATTENTION_BLUE)
                                             oHandler.CleanAlertBox()
                                             oHandler.WriteToAlertBox(Now, "Remote alert")
                                             Return {oHandler.GetProperty(clsMessHandler.SERVERINSTANCE_PROPERTY.PRODUCT_ID),
                                                     oHandler.GetProperty(clsMessHandler.SERVERINSTANCE_PROPERTY.COMPANY_NUMBER),
                                                     oHandler.GetProperty(clsMessHandler.SERVERINSTANCE_PROPERTY.DB_PLATFORM),
                                                     oHandler.GetProperty(clsMessHandler.SERVERINSTANCE_PROPERTY.SERVER_INSTANCE),
                                                     oHandler.ReadMessageBox(), oHandler.ReadAlertBox()}
                                         End Function)
        Assert.Equal({"1028", "100", "1", ""}, {aResult(0), aResult(1), aResult(2), aResult(3)})
        Assert.Matches("Remote line one\s+and two", aResult(4))
        Assert.EndsWith("Remote alert", aResult(5).TrimEnd())
        C.OnUi(Sub() oHandler.CleanAlertBox())
        Assert.Equal("", C.OnUi(Function() oHandler.ReadAlertBox()))
    End Sub
End Class
