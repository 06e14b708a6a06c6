<Collection("console")>
Public Class StartTests
    Private ReadOnly C As ConsoleFixture

    Public Sub New(ByVal oFixture As ConsoleFixture)
        C = oFixture
    End Sub

    'auto login: the company number comes from the OpenWorld directory into tsparameters, the console shows the tables
    <Fact>
    Public Sub AutoLoginOpensTheConsole()
        Assert.True(C.LoggedIn)
        Assert.Equal("100", CStr(C.Scalar("select comp from tsparameters")))
        Assert.True(C.OnUi(Function() oConsole.frmConsoleLoaded AndAlso oConsole.Visible))
        Assert.Equal("tssoc200", C.OnUi(Function() TableList(212).TableName))
    End Sub

    'worker threads (the Java server's exit, remote callers) write to the console's message box through the UI thread
    <Fact>
    Public Sub MessageFromAnotherThreadReachesTheMessageBox()
        Dim oWorker As New Thread(Sub() WriteToMessageBox(#10:11:12 AM#, "from a worker {1}\", MESSAGE_TYPE.FALUIRE_OR_ERROR))
        oWorker.Start()
        oWorker.Join()
        Assert.Contains("10:11:12 from a worker {1}\", C.OnUi(Function() ReadMessageBox()))
    End Sub

    'traces go to the log only with /T, errors always
    <Fact>
    Public Sub TracesNeedTheLogFlag()
        Dim iSaved As Integer = LogFlag
        Try
            LogFlag = 0
            LogMessage("trace without flag")
            WriteErrorToLogfile("error without flag")
            LogFlag = 1
            LogMessage("trace with flag")
        Finally
            LogFlag = iSaved
        End Try
        Dim sLog As String = File.ReadAllText(C.AppDir & "/log/S3AppLog.log")
        Assert.DoesNotContain("trace without flag", sLog)
        Assert.Contains("error without flag", sLog)
        Assert.Contains("trace with flag", sLog)
    End Sub
End Class
