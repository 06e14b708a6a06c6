Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO

Module modStart
    ''' <summary>
    ''' Handle of the Java server process that ExecuteJavaServer starts. ProcessExited reads its
    ''' standard error stream after it ends.
    ''' </summary>
    Public g_oJavaServerProcess As System.Diagnostics.Process
    ''' <summary>
    ''' Quoted argument string last passed to the Java server, in the form
    ''' "appln;dsn;user;password;platform".
    ''' </summary>
    Public g_sJavaServerArgs As String
    ''' <summary>
    ''' Set to True only when the server prints its ready line. It is cleared on every start
    ''' attempt, on a startup exception and on an unexpected exit.
    ''' </summary>
    Public g_bIsJavaServerStarted As Boolean
    ''' <summary>
    ''' Must be set to True before the server is stopped on purpose. ProcessExited then skips its
    ''' error reporting once and resets the flag to False.
    ''' </summary>
    Public g_bDidJavaServerExitInternally As Boolean
    Sub Main()

        On Error GoTo Error_Renamed

        ' The product names are loaded before anything else, so every later message and form can
        ' use them.
        ProductName_EServiceRemote = GetI18NString("SLBL0368")
        ProductName_EService = GetI18NString("SLBL0369")
        ProductName_BSS = GetI18NString("SLBL0370")

        ' Cleared so that a /C switch is the only way to select an application configuration on
        ' this run.
        sCurrentApplnConf = ""

        Dim cmdLn As String
        Dim arrCmdLn() As String
        Dim i As Short
        Dim lenS As Short


        ' Command() holds the arguments after the executable name. It is empty when the program is
        ' started with no arguments, and that is what later decides whether the splash screen is
        ' shown.
        cmdLn = Command()

        ' Element 0 is the text before the first slash and is ignored. For example, "/T3 /F
        ' login.sss" splits into "", "T3 " and "F login.sss".
        arrCmdLn = Split(cmdLn, "/", , vbTextCompare)
        ' Where "/" separates folders, only a "/" that starts a word and a switch begins one.
        If IO.Path.DirectorySeparatorChar = "/"c Then arrCmdLn = Text.RegularExpressions.Regex.Split(cmdLn, "(?:^|\s)/(?=[Tt]\s*\d|[FfCc](?:\s|$))")

        ' A command line with no slash gives one element, so the log flag is forced to 0. When
        ' switches are present but there is no /T, LogFlag keeps its existing value.
        If UBound(arrCmdLn) > 0 Then
            For i = 1 To UBound(arrCmdLn)
                Select Case UCase(Left(Trim(arrCmdLn(i)), 1))
                    Case "T"
                        lenS = Len(Trim(arrCmdLn(i)))
                        ' Right drops the switch letter, and Val reads the leading digits. "T3"
                        ' gives 3, while "Tx" gives 0.
                        LogFlag = Val(Right(Trim(arrCmdLn(i)), lenS - 1))

                    Case "F"
                        lenS = Len(Trim(arrCmdLn(i)))
                        ' Only the text after the letter is kept, so "F login.sss" becomes
                        ' "login.sss". It is stored both as the name to load and as the file to
                        ' inspect for merge and split.
                        LoginFileName = Trim(Right(Trim(arrCmdLn(i)), lenS - 1))
                        LoginFile = LoginFileName

                    Case "C"
                        lenS = Len(Trim(arrCmdLn(i)))
                        sCurrentApplnConf = Trim(Right(Trim(arrCmdLn(i)), lenS - 1))


                End Select
            Next i
        Else
            LogFlag = 0
        End If

        ' Merge and split applies only to an explicit /F file with no /C switch. When the file
        ' holds both section markers, the merge runs and the process ends without showing any user
        ' interface.
        If Len(LoginFile) > 0 And Len(sCurrentApplnConf) = 0 Then
            If isMergeAndSplitFile() Then
                ExecuteMergeAndSplit()
                End
            End If
        End If

        strDefaultLogPath = My.Application.Info.DirectoryPath & "\log"

        If Not Directory.Exists(strDefaultLogPath) Then
            Directory.CreateDirectory(strDefaultLogPath)
        End If

        LogFileName = strDefaultLogPath & "\S3AppLog.log"

        ' The splash dialog is shown only for a start with no arguments. Instances launched with
        ' /F skip it.
        If Len(Trim(cmdLn)) = 0 Then
            frmSplash.ShowDialog()
        End If

        strConfigFileParentFolder = My.Application.Info.DirectoryPath & "\lib"

        If Not Directory.Exists(strConfigFileParentFolder) Then
            Directory.CreateDirectory(strConfigFileParentFolder)
        End If

        Dim RetString As String
        Dim bAutoLog As Boolean

        bAutoLog = False
        ' Without /F, this instance acts as a launcher. It checks each .sss file in the lib folder
        ' and starts a separate copy of the program with /F for each one marked autologin=1. It
        ' then always ends.
        If Len(LoginFileName) = 0 Then
            Dim strFiles() As String = Directory.GetFiles((strConfigFileParentFolder))
            For Each strFile As String In strFiles

                RetString = strFile

                ' Option Compare Text makes this extension test case-insensitive, so ".SSS" also
                ' matches.
                If Right(RetString, 4) = ".sss" Then
                    LoginFile = RetString
                    ' Merge-and-split files that request autologin are processed in this process.
                    ' Other .sss files are loaded so their autologin setting can be read.
                    If isMergeAndSplitFile() And isMergeAndSplitAutoLogin() Then
                        ExecuteMergeAndSplit()
                        bAutoLog = True
                    Else
                        InitializePC()
                        If LoadConfiguration(RetString) Then
                            If PC.autologin = "1" Then
                                ' GetName passes only the file name, without its folder. The new
                                ' instance takes the first branch of Main with that name.
                                Shell("""" & IO.Path.Combine(My.Application.Info.DirectoryPath, "brineTro.exe") & """ /F " & FileIO.FileSystem.GetName(RetString), AppWinStyle.NormalFocus)
                                bAutoLog = True
                            End If
                        End If
                    End If
                End If

            Next strFile
            ' The message appears only when no .sss file triggered any auto start, including the
            ' case where the folder has no .sss files at all.
            If Not bAutoLog Then
                MsgBox(GetI18NString("SLBL0515"), MsgBoxStyle.Information)
            End If
            End
        End If

        If Len(LoginFileName) <> 0 Then
            AppendPathToFileName(LoginFileName)

            ' A successful auto login keeps the process alive through a message loop with no main
            ' form. The loop returns only when the application is exited elsewhere.
            If LoadConfiguration(LoginFileName) Then
                If DoAutoLogin() Then
                    System.Windows.Forms.Application.Run()
                    Exit Sub
                End If
            Else
                ' The name is cleared after a load failure, and control falls through to the
                ' configuration editor. A failed DoAutoLogin ends up there too.
                MsgBox(GetI18NString("SLBL0044"), MsgBoxStyle.Information)
                LoginFileName = Nothing
            End If
        End If

        ' The editor must be initialised before it is shown. The message loop below then keeps the
        ' process running after Main would otherwise return.
        frmEditConfiguration.frmEditConfiguration_Initalize()
        frmEditConfiguration.Show()

        Dim Message As String

        'console Activities to be logged into logfile

        Message = "*************Logging Server Console Activities **************"
        LogMessage(Message)

        Message = "Time :" & TimeOfDay
        LogMessage(Message)

        Message = "Log Flag: " & Str(LogFlag)
        LogMessage(Message)

        Message = "**************************************************************"
        LogMessage(Message)

        System.Windows.Forms.Application.Run()
        Exit Sub

Error_Renamed:
        ' Any runtime error in Main lands here. The message is shown and Main ends, which leaves
        ' no message loop running.
        MsgBox(GetI18NString("SLBL0219"), MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Auto login validates the stored logon settings and opens an ODBC connection. It then selects
    ''' the database or schema, checks the company link and saves parameters. Finally it opens the
    ''' console and, for the LN backend, the Java server. It returns True only when the console path
    ''' is reached.
    ''' </summary>
    Function DoAutoLogin() As Boolean
        On Error GoTo Error_Renamed

        Dim local_dbPlatform As Integer
        Dim local_SatelliteAppln As String
        Dim local_DSN As String
        Dim local_User As String
        Dim local_Pwd As String
        Dim local_DBmachineName As String
        Dim local_save As Integer
        Dim local_auto As Integer
        Dim local_Db As String
        Dim local_Bow As String
        Dim local_LogDir As String
        Dim local_ApplnType As String
        Dim local_WebDir As String

        ' Every local starts empty or zero. Any value that GetLogOnSettings does not set is
        ' therefore treated as missing by the checks below.
        local_dbPlatform = 0
        local_SatelliteAppln = ""
        local_save = 0
        local_auto = 0
        local_DSN = ""
        local_DBmachineName = ""
        local_Db = ""
        local_Bow = ""
        local_User = ""
        local_Pwd = ""
        local_LogDir = ""
        local_ApplnType = ""
        local_WebDir = ""

        Dim connted As Odbc.OdbcConnection
        Dim cmd As Odbc.OdbcCommand
        Dim cmdString As String


        cmdString = ""

        Dim message As String


        message = "Enter DoAutoLogin ... "
        LogMessage(message)

        GetLogOnSettings(local_SatelliteAppln, local_dbPlatform, local_DSN, local_User, local_Pwd, _
                         local_save, local_auto, local_Db, local_DBmachineName, local_Bow, _
                         local_ApplnType, local_LogDir, local_WebDir)

        ' A value other than 1 means auto login is off. No message is shown, and the caller falls
        ' back to the configuration editor.
        If local_auto <> 1 Then
            Return False
        End If

        If Not LogonsettingsOK(local_SatelliteAppln, local_dbPlatform, local_DSN, local_User, local_Pwd, local_DBmachineName, local_save, local_auto, local_Db, local_Bow, local_LogDir, local_WebDir) Then
            Return False
        End If

        connted = New Odbc.OdbcConnection

        ' The first call builds BSS_ConnectString, which the connection needs before it can open.
        SetGlobalVars(local_dbPlatform, local_DSN, local_User, local_Pwd, local_Db, local_DBmachineName, local_Bow, local_ApplnType, local_LogDir)

        connted.ConnectionString = BSS_ConnectString

        connted.Open()

        ' With no database name, SQL Server takes the default database of the connection and
        ' Oracle uses the user name as the schema. The globals are then set again so BSS_Database
        ' holds the resolved name. Because i_log is passed by value, the second call does not add
        ' the log subfolder twice.
        If Len(Trim(local_Db)) = 0 Then
            Select Case LocalDatabasePlatform

                Case DATABASE_PLATFORM.MICROSOFT_SQL_SERVER
                    local_Db = connted.Database
                Case DATABASE_PLATFORM.ORACLE
                    local_Db = local_User

            End Select
            SetGlobalVars(local_dbPlatform, local_DSN, local_User, local_Pwd, local_Db, local_DBmachineName, local_Bow, local_ApplnType, local_LogDir)
        Else


            Select Case LocalDatabasePlatform

                Case DATABASE_PLATFORM.MICROSOFT_SQL_SERVER
                    ' With a database name, SQL Server switches database on the open connection.
                    ' Oracle instead runs ALTER SESSION on that same connection, so later commands
                    ' on it resolve names in that schema.
                    connted.ChangeDatabase(Trim(local_Db))

                Case DATABASE_PLATFORM.ORACLE
                    cmdString = "Alter session set current_schema= "
                    cmdString = cmdString + Trim(local_Db)
                    cmd = New Odbc.OdbcCommand(cmdString, connted)
                    cmd.ExecuteNonQuery()

            End Select
        End If

        ' The company check must pass before SaveParameters writes anything through this
        ' connection.
        If Not IsProperBowLink(connted) Then
            connted.Close()
            Return False
        End If

        SaveParameters(connted)
        connted.Close()

        frmConsole.frmConsole_Initalize()
        If frmConsole.frmConsoleLoaded Then
            If g_Backend = BACKEND_LN Then
                ' The Java server starts automatically only for the LN backend, and only when no
                ' /C configuration was given.
                If Len(sCurrentApplnConf) = 0 Then
                    ExecuteJavaServer()
                End If
            End If
            frmConsole.Show()
        End If

        message = "Exit DoAutoLogin ..."
        LogMessage(message)

        Return True
Error_Renamed:

        If Err.Number = 364 Then
            MsgBox(GetI18NString("SLBL0280"), MsgBoxStyle.Critical)
            MsgBox(Err.Description)
            Err.Raise(100, "Auto Login", GetI18NString("SLBL0223"))
        End If
        If Err.Number = &H80040E4D Then

            MsgBox(GetI18NString("SLBL0248"))

        Else
            MsgBox(Err.Description)
        End If
        ' The connection can be Nothing here when the failure came before it was created, for
        ' example inside GetLogOnSettings.
        If Not connted Is Nothing Then connted.Close()

        Return False

    End Function

    ''' <summary>
    ''' Copies the logon values into module-wide globals and builds the ODBC connection string from
    ''' the DSN, user and password. It also picks a log subfolder by application code and maps the
    ''' type code to an implementation type.
    ''' </summary>
    Public Sub SetGlobalVars(ByVal i_ldbp As Integer, ByVal i_dsn As String, ByVal i_user As String, ByVal i_pwd As String, ByVal i_db As String, ByVal i_machine As String, ByVal i_bow As String, ByVal i_type As String, ByVal i_log As String)
        Dim IsCorrectDir As Boolean

        LocalDatabasePlatform = i_ldbp
        m_sDBUName = i_user
        m_sDBPwd = i_pwd
        m_sDSN = i_dsn
        BSS_ConnectString = "DSN=" & i_dsn & ";UID=" & i_user & ";PWD=" & i_pwd & ";"
        BSS_Database = i_db
        BSS_DBMachineName = i_machine
        BSS_BusComponent = i_bow

        ' Dir returns an empty string when the folder is missing, so IsCorrectDir is True exactly
        ' when the folder must be created. For example, "C:\logs" with code "4010" becomes
        ' "C:\logs\eService".
        If PC.SatelliteAppln = "4009" Then
            i_log &= "\MobileService"
            IsCorrectDir = (Len(Trim(Dir(Trim(i_log), FileAttribute.Directory))) = 0)
            If IsCorrectDir Then
                MkDir(Trim(i_log))
            End If
        ElseIf PC.SatelliteAppln = "4010" Then
            i_log &= "\eService"
            IsCorrectDir = (Len(Trim(Dir(Trim(i_log), FileAttribute.Directory))) = 0)
            If IsCorrectDir Then
                MkDir(Trim(i_log))
            End If
        ElseIf PC.SatelliteAppln = "1028" Then   'Service Scheduler
            i_log &= "\ServiceScheduler"
            IsCorrectDir = (Len(Trim(Dir(Trim(i_log), FileAttribute.Directory))) = 0)
            If IsCorrectDir Then
                MkDir(Trim(i_log))
            End If
        End If

        BSS_LogDirectory = i_log

        ' "0" maps to BOLBOR and "1" maps to BSTUDIO. Every other value, including an empty
        ' string, maps to BOI.
        If i_type = "0" Then
            iImplementationType = IMPLEMENTATION_TYPE.BOLBOR

        ElseIf i_type = "1" Then
            iImplementationType = IMPLEMENTATION_TYPE.BSTUDIO

        Else
            iImplementationType = IMPLEMENTATION_TYPE.BOI

        End If

    End Sub

    ''' <summary>
    ''' The checks run in a fixed order, and the first one that fails shows its message and returns
    ''' False. The password, save flag and auto flag are not checked. The function returns True only
    ''' when every check passes, which may include creating the log folder.
    ''' </summary>
    Public Function LogonsettingsOK(ByVal i_SattaliteAppln As String, ByVal i_ldbp As Integer, ByVal i_dsn As String, ByVal i_user As String, ByVal i_pwd As String, ByVal i_DBmachine As Object, ByVal i_save As Integer, ByVal i_auto As Integer, ByVal i_db As String, ByVal i_bow As String, ByVal i_log As String, ByVal i_WebDir As Object) As Boolean

        Dim msg As String


        If Len(Trim(i_SattaliteAppln)) = 0 Then
            MsgBox(GetI18NString("SLBL0265"), MsgBoxStyle.Critical)

            Return False
        End If

        If Len(Trim(i_dsn)) = 0 Then
            MsgBox(GetI18NString("SLBL0149"), MsgBoxStyle.Critical)
            Return False
        End If

        If Len(Trim(i_user)) = 0 Then
            MsgBox(GetI18NString("SLBL0325"), MsgBoxStyle.Critical)
            Return False
        End If

        If Len(Trim(i_db)) = 0 Then
            msg = ""
            If i_ldbp = DATABASE_PLATFORM.MICROSOFT_SQL_SERVER Then
                msg = GetI18NString("SLBL0135")
            ElseIf i_ldbp = DATABASE_PLATFORM.ORACLE Then
                msg = GetI18NString("SLBL0285")
            End If

            ' Both database checks share one template, with the platform-specific wording placed
            ' in %1. An unknown platform leaves %1 empty.
            MsgBox(Replace(GetI18NString("SLBL0511"), "%1", msg, , , vbTextCompare), MsgBoxStyle.Critical)
            Return False
        End If

        If Len(Trim(i_DBmachine)) = 0 Then

            msg = ""
            If i_ldbp = DATABASE_PLATFORM.MICROSOFT_SQL_SERVER Then
                msg = GetI18NString("SLBL0508")
            ElseIf i_ldbp = DATABASE_PLATFORM.ORACLE Then
                msg = GetI18NString("SLBL0509")
            End If

            MsgBox(Replace(GetI18NString("SLBL0511"), "%1", msg, , , vbTextCompare), MsgBoxStyle.Critical)
            Return False
        End If

        If Len(Trim(i_bow)) = 0 Then
            MsgBox(GetI18NString("SLBL0036"), MsgBoxStyle.Critical)
            Return False
        End If

        ' Only application code "4009" needs a web folder, and that folder must already exist. It
        ' is never created here.
        If i_SattaliteAppln = "4009" Then
            If Len(i_WebDir) = 0 Then
                MsgBox(GetI18NString("SLBL0494"), MsgBoxStyle.Critical)
                Return False
            ElseIf Len(Dir(Trim(i_WebDir), FileAttribute.Directory)) = 0 Then
                MsgBox(GetI18NString("SLBL0498"), MsgBoxStyle.Critical)
                Return False
            End If
        End If

        If Len(Trim(i_log)) = 0 Then
            MsgBox(GetI18NString("SLBL0245"), MsgBoxStyle.Critical)
            Return False
        Else
            If Len(Trim(Dir(Trim(i_log), FileAttribute.Directory))) = 0 Then
                ' The missing log folder is created only if the user answers Yes. Answering No
                ' rejects the settings.
                If MsgBox(Replace(GetI18NString("SLBL0147"), "%1", i_log, , , vbTextCompare), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' Resume Next lets a MkDir failure be caught as Err.Number instead of raising
                    ' an error. GoTo 0 afterwards restores normal error raising.
                    On Error Resume Next
                    MkDir(Trim(i_log))

                    If Err.Number <> 0 Then
                        MsgBox(GetI18NString("SLBL0168"), MsgBoxStyle.Critical)

                        Return False
                    End If

                    On Error GoTo 0

                Else
                    Return False
                End If

            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Derives the ERP company number from the business component path and compares it with the
    ''' first row of tsparameters. Zero in the table means no company is set yet, so the derived
    ''' number is written in. A different nonzero value rejects the link. A table with no rows is
    ''' accepted.
    ''' </summary>
    Public Function IsProperBowLink(ByRef i_Conn As Object) As Boolean
        On Error GoTo Error_Renamed

        Dim local_CompanyNumber As Integer
        Dim local_ERPCompany As Short
        Dim local_Where As String
        Dim local_Data_adoRs As Odbc.OdbcDataReader
        Dim local_Data_adoCmd As Odbc.OdbcCommand

        Dim local_ErrType As String
        Dim local_ErrMessage As Object
        Dim lvOWPath As String

        Dim msg As String

        msg = "Enter IsProperBowLink"
        LogMessage(msg)

        ' local_ErrType records which phase is running. The error handler uses it to show either
        ' the fixed path message or the database error text.
        local_ErrType = "OW"
        lvOWPath = BSS_BusComponent

        local_CompanyNumber = GetCompanyNumberFromOWDirectory(lvOWPath)

        ' A company number above 32767 overflows Short at this step. That error goes to the
        ' handler while the phase is still "OW".
        local_ERPCompany = CShort(CStr(local_CompanyNumber))

        local_ErrType = "DB"
        local_Where = "SELECT * FROM tsparameters"

        local_Data_adoCmd = New Odbc.OdbcCommand(local_Where, i_Conn)

        local_Data_adoRs = local_Data_adoCmd.ExecuteReader()

        If local_Data_adoRs.HasRows Then
            local_Data_adoRs.Read()

            ' Only the first row is read. For example, comp 200 against company 100 shows the
            ' mismatch message and returns False, while comp 100 against 100 is accepted.
            If (local_Data_adoRs.Item("comp") <> 0) And (local_Data_adoRs.Item("comp") <> (local_ERPCompany)) Then

                local_ErrMessage = Replace(GetI18NString("SLBL0463"), "%1", vbCrLf, , , vbTextCompare)
                local_ErrMessage = Replace(local_ErrMessage, "%2", Str(local_ERPCompany), , , vbTextCompare)
                local_ErrMessage = Replace(local_ErrMessage, "%3", vbCrLf, , , vbTextCompare)
                local_ErrMessage = Replace(local_ErrMessage, "%4", BSS_Database, , , vbTextCompare)
                MsgBox(local_ErrMessage, MsgBoxStyle.Critical)

                IsProperBowLink = False
            Else
                If local_Data_adoRs.Item("comp") = 0 Then
                    ' The reader must be closed before the same command runs the update on this
                    ' connection. For example, comp 0 with company 100 writes comp = 100 and
                    ' returns True.
                    local_Data_adoRs.Close()

                    local_Data_adoCmd.CommandText = "update tsparameters set comp = " & CInt(local_ERPCompany)
                    local_Data_adoCmd.ExecuteNonQuery()
                End If
                IsProperBowLink = True

            End If
        Else
            IsProperBowLink = True
        End If
        If Not local_Data_adoRs.IsClosed Then
            local_Data_adoRs.Close()
        End If

        ' The company number is stored on every path that finishes without an error, including the
        ' mismatch path.
        BSS_ERPCompany = local_ERPCompany

        msg = "Exit IsProperBowLink ..."
        LogMessage(msg)

        Exit Function

Error_Renamed:

        If local_ErrType = "OW" Then
            MsgBox(GetI18NString("SLBL0502"), MsgBoxStyle.Critical)
        ElseIf local_ErrType = "DB" Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End If

        IsProperBowLink = False

        If IsNothing(local_Data_adoRs) = False Then
            local_Data_adoRs.Close()
            local_Data_adoRs = Nothing
        End If

    End Function

    ''' <summary>
    ''' XOR with character code 1 flips the lowest bit of each character. "A" (65) becomes "@" (64),
    ''' and applying it again restores the original. That is why DecodePWD simply calls this
    ''' function.
    ''' </summary>
    Function EncodePWD(ByVal sInputString As String) As String

        Dim I As Integer
        Dim strEncodePWD As String

        Dim XORkey As String
        Dim sString As String

        strEncodePWD = ""
        XORkey = Chr(1)

        sString = sInputString
        For I = 1 To Len(sString)
            strEncodePWD = strEncodePWD & Chr(Asc(Mid(sString, I, 1)) Xor Asc(XORkey))
        Next I
        Return (strEncodePWD)


    End Function
    Function DecodePWD(ByVal sInputString As String) As String
        DecodePWD = EncodePWD(sInputString)
    End Function

    ''' <summary>
    ''' Starts RunServer.bat in the application folder with redirected streams and an Exited
    ''' handler. It then reads the standard output until the ready line appears or the line limit is
    ''' reached. Console menus, balloon tips and g_bIsJavaServerStarted are updated to match the
    ''' outcome.
    ''' </summary>
    Public Sub ExecuteJavaServer()

        Dim setting As String = ""
        Dim e_dsn As String = ""
        Dim e_user As String = ""
        Dim e_pwd As String = ""
        Dim Count As Short
        Dim BGOutput As String = ""
        Dim os As Boolean
        g_bIsJavaServerStarted = False
        Try

            ' Application code "4010" and non-LN applications return without starting a process.
            ' The started flag stays False, and no menu or message changes are made.
            If PC.SatelliteAppln = "4010" Then
                Exit Sub
            End If

            If (Not System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\log\JavaServer\")) Then
                System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\log\JavaServer\")
            End If

            'Create and execute process
            If (PC.ldbp = DATABASE_PLATFORM.ORACLE) Then
                ' For Oracle, the server receives a TNS name looked up from the DSN and
                ' credentials rather than the DSN itself.
                e_dsn = getTNSName(PC.dsn, PC.user, m_sDBPwd)
            Else
                e_dsn = PC.dsn
            End If

            If Not IsLNApplication(PC.SatelliteAppln) Then
                Exit Sub
            End If

            ' The whole argument is one quoted string, so the batch file receives the five
            ' semicolon-separated values as a single argument.
            setting = """" & PC.SatelliteAppln & ";" & e_dsn & ";" & PC.user & ";" & m_sDBPwd & ";" & PC.ldbp & """"
            g_sJavaServerArgs = setting
        g_oJavaServerProcess = New System.Diagnostics.Process
            Dim processInfo As System.Diagnostics.ProcessStartInfo = g_oJavaServerProcess.StartInfo
            With processInfo
                .FileName = "RunServer.bat"
                .WorkingDirectory = My.Application.Info.DirectoryPath
                .Arguments = setting
                .WindowStyle = ProcessWindowStyle.Normal
                .RedirectStandardInput = True
                .RedirectStandardOutput = True
                .RedirectStandardError = True
                .UseShellExecute = False
                .CreateNoWindow = True
            End With
        ' EnableRaisingEvents must be True before Start, or the Exited event never reaches
        ' ProcessExited.
        g_oJavaServerProcess.EnableRaisingEvents = True
        AddHandler g_oJavaServerProcess.Exited, AddressOf ProcessExited
        g_oJavaServerProcess.Start()
            Count = 0
            os = False

            ' The start day is stored without zero padding. ProcessExited uses it to name the
            ' folder for the error log.
            sJSStartedOnDate = Date.Today.ToString("yyyyMd")
            Try
            While (True)

                BGOutput = g_oJavaServerProcess.StandardOutput.ReadLine()
                Dim str_error As String = ""

                ' The count check comes before the ready-line test. With no ready line, 51 lines
                ' are echoed, and the 52nd line read is dropped as the loop gives up.
                If (str_error.Length > 0 Or Count > 50) Then

                    os = False
                    Exit While
                ElseIf (BGOutput.Equals("Press Enter key to stop Java Server......")) Then
                    os = True
                    g_bIsJavaServerStarted = True
                    Exit While
                Else
                        WriteToMessageBox(TimeOfDay, BGOutput, MESSAGE_TYPE.INFORMATION_GRAY)
                End If
                Count = Count + 1

            End While
            Catch ex As Exception
                ' An exception while reading, such as the output stream ending, only resets the
                ' menus. The result is then decided by g_bIsJavaServerStarted below.
                frmConsole.MnuStartJavaServer.Enabled = True
                frmConsole.MnuStopJavaServer.Enabled = False
            End Try

            If (Not g_bIsJavaServerStarted) Then
                oConsole.NotifyAlert.ShowBalloonTip(2000, "Java Server Alert", "Java Server could not be started!!!", ToolTipIcon.Error)
                frmConsole.MnuStartJavaServer.Enabled = True
                frmConsole.MnuStopJavaServer.Enabled = False
            Else
                oConsole.NotifyAlert.ShowBalloonTip(2000, "Java Server Alert", "Java Server started successfully!!!", ToolTipIcon.Info)
                WriteToMessageBox(TimeOfDay, "Java Server Started Successfully...", MESSAGE_TYPE.SUCESS_GREEN)
                frmConsole.MnuStartJavaServer.Enabled = False
                frmConsole.MnuStopJavaServer.Enabled = True
                sJSStartedOnDate = Date.Today.ToString("yyyyMd")
            End If
        Catch ex As Exception
            frmConsole.MnuStartJavaServer.Enabled = True
            frmConsole.MnuStopJavaServer.Enabled = False
            g_bIsJavaServerStarted = False


            WriteErrorToLogfile("Java Server could Not be started. Reason: " & ex.Message, 5, False)
            WriteToMessageBox(TimeOfDay, "Java Server could Not be started." & "Please check Java Server Log for more information.", MESSAGE_TYPE.FALUIRE_OR_ERROR)
        End Try
    End Sub

    ''' <summary>
    ''' Only rooted paths, or paths that contain ":\", are read. A relative name returns the default
    ''' False without opening the file. A read error shows a message and also returns False.
    ''' </summary>
    Private Function isMergeAndSplitFile() As Boolean
        On Error GoTo Error_Renamed

        Dim data As String

        If InStr(LoginFile, ":\", CompareMethod.Text) = 0 And Not IO.Path.IsPathRooted(LoginFile) Then
            Exit Function
        Else
            data = File.ReadAllText(LoginFile)

            ' String.Contains compares ordinally, so Option Compare Text does not apply. Both
            ' section headers must appear with exactly this casing.
            If data.Contains("[SMS]") And data.Contains("[SS]") Then
                Return True
            Else
                Return False
            End If
        End If

Error_Renamed:
        MsgBox("Error executing merge and split - autologin")
    End Function

    Private Sub ExecuteMergeAndSplit()
        modMergeAndSplit.ExecuteMergeAndSplit(LoginFile)
    End Sub

    ''' <summary>
    ''' A plain substring test on the whole file. "autologin = 1" with spaces does not match, but
    ''' any line that contains the exact text does.
    ''' </summary>
    Private Function isMergeAndSplitAutoLogin() As Boolean

        Dim data As String

        data = File.ReadAllText(LoginFile)
        If data.Contains("autologin=1") Then
            Return True
        Else
            Return False
        End If

    End Function


    Public Sub ProcessExited(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim error_string As String = ""
        Dim LogPath As String = ""
        Dim FileName As String = ""
        ' An unexpected exit writes the server's standard error to a dated JavaServerLog.log under
        ' log\JavaServer. It then alerts the user and re-enables the Start menu. Failures while
        ' writing the log are ignored, so the alert is still shown.
        If (g_bDidJavaServerExitInternally = False) Then
            Try
                LogPath = My.Application.Info.DirectoryPath & "\log\JavaServer\" & sJSStartedOnDate
                error_string = g_oJavaServerProcess.StandardError.ReadToEnd
                If (Not System.IO.Directory.Exists(LogPath)) Then
                    System.IO.Directory.CreateDirectory(LogPath)
                End If
                FileName = LogPath & "\JavaServerLog.log"
                WriteErrorToLogfile(FileName, "Error in ExecuteJavaServer - " & error_string, 5, False)
            Catch ex As Exception
            End Try
            WriteToMessageBox(TimeOfDay, "ERROR: Java Server has exited(externally or because of error) or did not start successfully!!", MESSAGE_TYPE.FALUIRE_OR_ERROR)
            oConsole.NotifyAlert.ShowBalloonTip(2000, "Java Server Alert", "Java Server has exited(externally or because of error) or did not start successfully!!", ToolTipIcon.Error)
            g_bIsJavaServerStarted = False
            oConsole.MnuStartJavaServer.Enabled = True
            oConsole.MnuStopJavaServer.Enabled = False
        Else
            ' The exit was requested, so nothing is reported. The flag is reset so that the next
            ' unexpected exit is reported again.
            g_bDidJavaServerExitInternally = False
        End If
    End Sub

End Module
