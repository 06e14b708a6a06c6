''' <summary>
''' The start modes of modStart.Main. The launcher, /C and merge-and-split tests start brineTro.exe
''' as a child process in a folder of its own (a copy of the program) under the test's DISPLAY and
''' end every process of that folder afterwards.
''' </summary>
<Collection("console")>
Public Class StartModeTests
    Private ReadOnly C As ConsoleFixture

    Public Sub New(ByVal oFixture As ConsoleFixture)
        C = oFixture
    End Sub

    Private Shared Function Config(ByVal sAutoLogin As String, Optional ByVal sUser As String = "bss") As String
        Return String.Join(vbLf, {"satelliteappln=1028", "ldbp=1", "dsn=BSS", "database=bss", "dbmachinename=localhost",
            "user=" & sUser, "password=" & modStart.EncodePWD("bss"), "savepass=1", "autologin=" & sAutoLogin,
            "owbuscomponent=cn=BSS1028, o=OpenWorld", "implementationtype=0", "logdirectory=/tmp"}) & vbLf
    End Function

    ' A copy of the program (with the host stand-ins beside it) and its lib folder holding the files given,
    ' in a folder whose name has a space.
    Private Function NewAppDir(ByVal ParamArray aFiles() As String) As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "brineTro " & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir & "/lib")
        For Each sFile As String In Directory.GetFiles(C.AppDir)
            File.Copy(sFile, Path.Combine(sDir, Path.GetFileName(sFile)))
        Next
        For Each sSub As String In {"OAComponents", "ERPData"}
            Directory.CreateDirectory(Path.Combine(sDir, sSub))
            For Each sFile As String In Directory.GetFiles(Path.Combine(C.AppDir, sSub))
                File.Copy(sFile, Path.Combine(sDir, sSub, Path.GetFileName(sFile)))
            Next
        Next
        For i As Integer = 0 To aFiles.Length - 1 Step 2
            File.WriteAllText(Path.Combine(sDir, "lib", aFiles(i)), aFiles(i + 1))
        Next
        Return sDir
    End Function

    ' The command lines of the running processes started from the folder, by process id.
    Private Shared Function Processes(ByVal sDir As String) As Dictionary(Of Integer, String)
        Dim oFound As New Dictionary(Of Integer, String)
        For Each sProc As String In Directory.GetDirectories("/proc")
            Dim iPid As Integer
            If Not Integer.TryParse(Path.GetFileName(sProc), iPid) Then Continue For
            Try
                Dim sCmd As String = File.ReadAllText(sProc & "/cmdline").Replace(vbNullChar, " ")
                If sCmd.Contains(sDir) Then oFound(iPid) = sCmd
            Catch ex As IOException
            End Try
        Next
        Return oFound
    End Function

    ' Runs brineTro.exe from the folder, waits until bDone holds (at most 60 s), then ends its processes.
    Private Shared Sub RunUntil(ByVal sDir As String, ByVal sArgs As String, ByVal bDone As Func(Of Diagnostics.Process, Boolean))
        Dim oInfo As New Diagnostics.ProcessStartInfo("mono", """" & Path.Combine(sDir, "brineTro.exe") & """ " & sArgs) With {
            .WorkingDirectory = sDir, .UseShellExecute = False, .RedirectStandardInput = True}
        Using oProcess As Diagnostics.Process = Diagnostics.Process.Start(oInfo)
            Try
                Dim dEnd As Date = Now.AddSeconds(60)
                While Not bDone(oProcess) And Now < dEnd
                    Thread.Sleep(500)
                End While
            Finally
                For Each iPid As Integer In Processes(sDir).Keys
                    Try
                        Diagnostics.Process.GetProcessById(iPid).Kill()
                    Catch ex As Exception
                    End Try
                Next
            End Try
        End Using
    End Sub

    Private Shared Function JavaServerLog(ByVal sDir As String) As String
        Dim aLogs() As String = Directory.GetFiles(sDir, "JavaServerLog.log", SearchOption.AllDirectories)
        Return If(aLogs.Length = 0, "", File.ReadAllText(aLogs(0)))
    End Function

    'no arguments: every lib\*.sss with autologin=1 is started as a console of its own; the launcher ends.
    'A file without an autologin line is not started, also when read after one with autologin=1.
    <Fact>
    Public Sub LauncherStartsAConsolePerAutoLoginFile()
        Dim sDir As String = NewAppDir("a.sss", "", "b.sss", "")
        Dim aFiles() As String = Directory.GetFiles(sDir & "/lib")     ' in the order the launcher reads them
        File.WriteAllText(aFiles(0), Config("1"))
        File.WriteAllText(aFiles(1), Config("1").Replace("autologin=1" & vbLf, ""))
        Dim sFirst As String = "brineTro.exe /F " & Path.GetFileName(aFiles(0))
        Dim sSeen As String = ""
        RunUntil(sDir, "", Function(oLauncher)
                               sSeen &= String.Join("|", Processes(sDir).Values)
                               Return oLauncher.HasExited And sSeen.Contains(sFirst)
                           End Function)
        Assert.Contains(sFirst, sSeen)
        Assert.DoesNotContain("/F " & Path.GetFileName(aFiles(1)), sSeen)
        Directory.Delete(sDir, True)
    End Sub

    'a file with [SMS] and [SS]: a console per section, one Java server for both, a dispatcher per publisher
    'with all its clients
    <Fact>
    Public Sub MergeAndSplitStartsConsolesJavaServerAndDispatchers()
        Dim sDir As String = NewAppDir("ms.sss", "[SMS]" & vbLf & Config("1") & "[SS]" & vbLf & Config("1"))
        Dim sProps As String = Path.Combine(sDir, "OAComponents", "LN100", "eventdispatcher.properties")
        Dim sSeen As String = ""
        Exec(C, "UPDATE S3BCDETAILS SET BCname = ? WHERE tableid = 215", "SS10")
        Try
            RunUntil(sDir, "/F " & sDir & "/lib/ms.sss", Function(oLauncher)
                                                            sSeen &= String.Join("|", Processes(sDir).Values)
                                                            Return File.Exists(Path.Combine(Path.GetDirectoryName(sProps), "eventdispatcher.log")) And sSeen.Contains("/C SMS") And sSeen.Contains("/C SS ")
                                                        End Function)
        Finally
            Exec(C, "UPDATE S3BCDETAILS SET BCname = ? WHERE tableid = 215", "BSS1028")
        End Try
        Assert.Contains("/lib/ms.sss /C SMS", sSeen)
        Assert.Contains("/lib/ms.sss /C SS ", sSeen)
        Assert.Equal(2, Split(JavaServerLog(sDir), "Serving product 1028").Length - 1)
        Assert.Contains("publisher=LN100", File.ReadAllText(sProps))
        Assert.Contains("consumers=BSS1028;SS10" & vbLf, File.ReadAllText(sProps))
        Directory.Delete(sDir, True)
    End Sub

    'switches: /T3 directly followed by /F with a full path, then /C: the console logs in from the section, traced
    <Fact>
    Public Sub SectionStartTakesEverySwitch()
        Dim sDir As String = NewAppDir("two.sss", "[SMS]" & vbLf & Config("0") & "[SS]" & vbLf & Config("1"))
        Dim sLog As String = Path.Combine(sDir, "log", "S3AppLog.log")
        RunUntil(sDir, "/T3 /F " & sDir & "/lib/two.sss /C SS", Function(oChild) File.Exists(sLog) AndAlso File.ReadAllText(sLog).Contains("Enter IsProperBowLink"))
        'the trace is on (/T3), the section's auto login ran up to the check of the bus component
        Assert.Contains("Enter IsProperBowLink", File.ReadAllText(sLog))
        Directory.Delete(sDir, True)
    End Sub

    'a section is read and written through the kernel32 stand-in; the login screen fills from it and saves back into it alone
    <Fact>
    Public Sub SectionIsReadIntoTheLoginScreenAndSavedBack()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".sss")
        File.WriteAllText(sFile, "[SMS]" & vbLf & Config("1", "sms_user") & "[SS]" & vbLf & Config("0", "ss_user"))
        Dim aResult() As String = C.OnUi(Function()
                                             Dim oSaved As S3ConfigurationSettings = PC
                                             Dim sSavedName As String = LoginFileName
                                             Try
                                                 ProductName_BSS = GetI18NString("SLBL0370") 'as Main sets them
                                                 ProductName_EService = GetI18NString("SLBL0369")
                                                 ProductName_EServiceRemote = GetI18NString("SLBL0368")
                                                 LoginFileName = sFile
                                                 sCurrentApplnConf = "SS"
                                                 LoadConfiguration(LoginFileName)
                                                 Dim oLogin As frmEditConfiguration = brineTro.My.MyProject.Forms.frmEditConfiguration
                                                 oLogin.frmEditConfiguration_Initalize()
                                                 Dim sShown As String = oLogin.txtusername.Text & " " & oLogin.ChkAutoLogin.Checked
                                                 oLogin.txtusername.Text = "changed"
                                                 UpdatePC(LOGON_SETTINGS)
                                                 SaveConfiguration(LoginFileName)
                                                 oLogin.Dispose()
                                                 'a section that does not exist: nothing is read, so there is no auto login
                                                 sCurrentApplnConf = "XX"
                                                 LoadConfiguration(LoginFileName)
                                                 Return {sShown, PC.user & PC.dsn, CStr(DoAutoLogin())}
                                             Finally
                                                 PC = oSaved
                                                 LoginFileName = sSavedName
                                                 sCurrentApplnConf = ""
                                             End Try
                                         End Function)
        Assert.Equal({"ss_user False", "", "False"}, aResult)
        Dim sText As String = File.ReadAllText(sFile)
        Assert.Contains("user=sms_user", sText)
        Assert.Contains("[SS]" & vbLf & "satelliteappln=1028" & vbLf & "ldbp=1" & vbLf & "dsn=BSS", sText)
        Assert.Contains("user=changed", sText.Substring(sText.IndexOf("[SS]")))
        File.Delete(sFile)
    End Sub
End Class
