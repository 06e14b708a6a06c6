' Starts the merge-and-split setup. It launches this executable twice with the login file, once
' for each of the SMS and SS sections. Next it starts RunServer.bat with one quoted argument built
' from each section, then runs the event dispatchers. ExecuteDispatcher reads publisher/client
' component pairs from the databases of both sections into one table. For each publisher it then
' prepares a folder holding its own properties file and starts a dispatcher there. Every setting
' comes from GetAttributeValueFromSSSEx, which reads the file named by LoginFile.
Option Compare Text
Option Explicit On
Imports System.Data.Odbc

Module modMergeAndSplit
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Int32
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Int32

    Public Sub ExecuteMergeAndSplit(ByRef SSSFileWithPath As String)
        Dim SSServerArgs As String
        On Error GoTo Canceling
        'SMEN-270905 begin
        'shell  Merge and Split
        SplitSSSFiles(SSSFileWithPath)
        'SMEN-270905 begin
        SSServerArgs = PrepareArgumentsForJavaServer("SMS") & " " & PrepareArgumentsForJavaServer("SS")
        'Server shell execution
        Call Shell("RunServer.bat " + SSServerArgs, AppWinStyle.NormalFocus)
        ' Shell returns without waiting for the launched processes, so the console runs and the
        ' server may still be working when the dispatchers start.
        ExecuteDispatcher()
        Exit Sub
Canceling:
        MsgBox("Errors while starting Merge and Split configuration..." & vbCrLf + Err.Description)
    End Sub

    Public Function PrepareArgumentsForJavaServer(ByRef sApp As String) As String
        Dim Arguments As String = ""
        Dim strApplnArg As String
        Dim strUserArg As String = ""
        Dim strPasswordArg As String = ""
        Dim strLdbpArg As String
        Dim strDSNArg As String

        strDSNArg = ""
        strApplnArg = ""
        strLdbpArg = ""

        ' Each value is read from the section named by sApp, so "SMS" and "SS" produce separate
        ' argument strings.
        strApplnArg = GetAttributeValueFromSSSEx(sApp, "SatelliteAppln")
        strUserArg = GetAttributeValueFromSSSEx(sApp, "user")
        strPasswordArg = EncodePWD(GetAttributeValueFromSSSEx(sApp, "password"))
        strLdbpArg = GetAttributeValueFromSSSEx(sApp, "ldbp")
        ' For the Oracle platform the DSN field comes from getTNSName, given the user and the
        ' encoded password, rather than from the dsn key.
        If Val(GetAttributeValueFromSSSEx(sApp, "ldbp")) = DATABASE_PLATFORM.ORACLE Then
            strDSNArg = getTNSName(strDSNArg, strUserArg, strPasswordArg)
        Else
            strDSNArg = GetAttributeValueFromSSSEx(sApp, "dsn")
        End If
        ' Builds one quoted argument of five semicolon-separated fields. For example, satellite
        ' application a, dsn b, user c, password d and ldbp e give "a;b;c;d;e". A value containing
        ' ; or " would shift the fields the server reads.
        Arguments = """" & _
            strApplnArg & ";" & _
            strDSNArg & ";" & _
            strUserArg & ";" & _
            strPasswordArg & ";" & _
            strLdbpArg & """"

        PrepareArgumentsForJavaServer = Arguments


    End Function

    Public Function SplitSSSFiles(ByVal sFile As String) As Short
        On Error GoTo Failed
        Dim Res As Short

        Res = 0
        'SMEN-120905 begin
        executeConsole(sFile, "SMS") 'calc and tech apps
        executeConsole(sFile, "SS") 'cons and tech apps
        SplitSSSFiles = 1
        Exit Function
Failed:
        MsgBox(Err.Description)
        SplitSSSFiles = Res
    End Function

    Public Function executeConsole(ByRef strFile As String, ByRef sApp As String) As Short

        Dim StrParam As String
        Dim j As Short
        Dim ok As Short

        On Error GoTo Failed
        ok = 0

        ' Passes the settings file with /F and the section name with /C. The executable path is
        ' quoted so it may contain spaces.
        StrParam = " /F " & strFile & " /C " & sApp
        j = Shell("""" & IO.Path.Combine(My.Application.Info.DirectoryPath, "brineTro.exe") & """ " & StrParam, AppWinStyle.NormalFocus)
        ' 1 means only that the process was launched; Shell does not wait for it to finish.
        executeConsole = 1
        Exit Function
Failed:
        Dim strMsg As Object
        strMsg = Replace(GetI18NString("SLBL0126"), "%1", vbCrLf)
        strMsg = Replace(strMsg, "%2", Err.Description)
        MsgBox(strMsg, MsgBoxStyle.Critical)
        executeConsole = ok
    End Function

    Private Function ExecuteDispatcher() As Boolean
        Dim cnADOSMRep As New OdbcConnection
        Dim cmdADOSMRep As OdbcCommand
        Dim rdrADOSMRep As OdbcDataReader
        Dim row As DataRow
        Dim mapRow As DataRow
        Dim classLibPath As String
        Dim strCmndToQuery As Object
        Dim publisherBC As Object
        Dim ClientBC As Object
        Dim publisherName As String
        Dim ClientBCs As Object
        Dim publisherFolder As String
        Dim arrMapBC() As DataRow
        Dim tblMapBC As DataTable
        Dim dpPropsContents As String
        On Error GoTo Failed
        ' Set first so that the Failed handler, which returns this value, reports False.
        ExecuteDispatcher = False
        classLibPath = My.Application.Info.DirectoryPath + "\OAComponents"
        tblMapBC = New DataTable
        tblMapBC.Columns.Add("PublisherBusComp", Type.GetType("System.String"))
        tblMapBC.Columns.Add("ClientBusComp", Type.GetType("System.String"))
        With cnADOSMRep
            ' The stored password is passed through DecodePWD before it goes into the ODBC
            ' connection string.
            .ConnectionString = "DSN=" + GetAttributeValueFromSSSEx("SMS", "dsn") + _
                                      ";UID=" + GetAttributeValueFromSSSEx("SMS", "user") + _
                                      ";PWD=" + modStart.DecodePWD(GetAttributeValueFromSSSEx("SMS", "password")) + _
                                      ";"
            .Open()
        End With
        'VC_M #11 from bugzilla CR 31370
        strCmndToQuery = "SELECT DISTINCT publisherBC,BCname FROM S3BCDETAILS WHERE publisherBC !='' AND NOT (publisherBC is NULL) GROUP BY BCname,publisherBC "
        cmdADOSMRep = New OdbcCommand(strCmndToQuery, cnADOSMRep)
        rdrADOSMRep = cmdADOSMRep.ExecuteReader()

        ' Rows from the SMS source give one row per publisher with its clients joined by ";". The
        ' second pass, from the SS source, merges its clients into the row of each publisher.
        While rdrADOSMRep.Read()
            publisherBC = Trim(rdrADOSMRep("publisherBC"))
            ClientBC = Trim(rdrADOSMRep("BCName"))

            ' Single quotes are doubled so a publisher name containing ' still forms a valid
            ' DataTable filter.
            arrMapBC = tblMapBC.Select("PublisherBusComp='" & Replace(CStr(publisherBC), "'", "''") & "'")
            If arrMapBC.Length = 0 Then
                row = tblMapBC.NewRow()
                row("PublisherBusComp") = publisherBC
                row("ClientBusComp") = ClientBC
                tblMapBC.Rows.Add(row)
            Else
                ' This pass adds no duplicate check, so a client appears once per distinct row the
                ' query returns for its publisher.
                arrMapBC(0)("ClientBusComp") = arrMapBC(0)("ClientBusComp") & ";" & ClientBC
            End If
        End While
        rdrADOSMRep.Close()
        cnADOSMRep.Close()

        With cnADOSMRep
            .ConnectionString = "DSN=" + GetAttributeValueFromSSSEx("SS", "dsn") + _
                                      ";UID=" + GetAttributeValueFromSSSEx("SS", "user") + _
                                      ";PWD=" + modStart.DecodePWD(GetAttributeValueFromSSSEx("SS", "password")) + _
                                      ";"
            .Open()
        End With
        ' The SS database is queried with the same statement, and its rows are merged into the
        ' table built from SMS.
        cmdADOSMRep = New OdbcCommand(strCmndToQuery, cnADOSMRep)
        rdrADOSMRep = cmdADOSMRep.ExecuteReader()
        While rdrADOSMRep.Read()
            publisherBC = Trim(rdrADOSMRep("publisherBC"))
            ClientBC = Trim(rdrADOSMRep("BCName"))

            arrMapBC = tblMapBC.Select("PublisherBusComp='" & Replace(CStr(publisherBC), "'", "''") & "'")

            If arrMapBC.Length = 0 Then
                row = tblMapBC.NewRow()
                row("PublisherBusComp") = publisherBC
                row("ClientBusComp") = ClientBC
                tblMapBC.Rows.Add(row)
            Else
                ' For example, with "A;B" stored and "b" arriving, ";b;" is found in ";A;B;" under
                ' text comparison, so nothing is added. A new publisher gets a row of its own.
                ClientBCs = arrMapBC(0)("ClientBusComp")
                ' This is a case-insensitive test for a whole name of the joined list, so "Pay" is
                ' appended when only "Payroll" is there.
                If InStr(";" & ClientBCs & ";", ";" & ClientBC & ";", CompareMethod.Text) = 0 Then
                    'Add clientBC to the collection
                    arrMapBC(0)("ClientBusComp") = ClientBCs & ";" & ClientBC
                End If
            End If

            'VC_M #11 end
            tblMapBC.AcceptChanges()
        End While
        rdrADOSMRep.Close()
        cnADOSMRep.Close()

        For Each mapRow In tblMapBC.Rows
            'get the publisher businesscomponent
            publisherName = mapRow("PublisherBusComp")
            ' The publisher name is used as the folder name under OAComponents. One folder is made
            ' per publisher, and later runs reuse it.
            publisherFolder = classLibPath + "\" + publisherName
            'check if the directory already exists
            If System.IO.Directory.Exists(publisherFolder) = False Then
                'create a directory with the name of the businesscomponents
                System.IO.Directory.CreateDirectory(publisherFolder)
            End If

            'copy the files to the directory
            System.IO.File.Copy(classLibPath + "\eventdispatcher.jar", publisherFolder + "\eventdispatcher.jar", True)
            ' Copies are made with overwrite on, so every run starts from the template files and
            ' the placeholders can be replaced again.
            System.IO.File.Copy(classLibPath + "\startEventDispatcher.bat", publisherFolder + "\startEventDispatcher.bat", True)
            System.IO.File.Copy(classLibPath + "\eventdispatcher.properties", publisherFolder + "\eventdispatcher.properties", True)

            dpPropsContents = System.IO.File.ReadAllText(publisherFolder + "\eventdispatcher.properties")
            dpPropsContents = Replace(dpPropsContents, "<PublisherBuscomponent>", publisherName, 1, -1, CompareMethod.Text)
            ' For example, a publisher P with clients "A;B" replaces <PublisherBuscomponent> with
            ' P and <ConsumerBusComponents> with A;B, matched case-insensitively.
            dpPropsContents = Replace(dpPropsContents, "<ConsumerBusComponents>", CStr(mapRow("ClientBusComp")), 1, -1, CompareMethod.Text)
            System.IO.File.WriteAllText(publisherFolder + "\eventdispatcher.properties", dpPropsContents)

            ' One dispatcher is started per publisher, each working from its own folder.
            Shell("""" + publisherFolder + "\startEventDispatcher.bat""", AppWinStyle.MinimizedFocus)
        Next

        Return True
Failed:
        ' The reader is checked because the error may occur before it was created. Processes
        ' started in earlier passes of the loop keep running.
        If rdrADOSMRep IsNot Nothing Then rdrADOSMRep.Close()
        cnADOSMRep.Close()
        MsgBox("Could Not Execute Dispatcher component..." + Chr(13) + Chr(10) + "Reason: " + Chr(13) + Chr(10) + Err.Description)
        Return ExecuteDispatcher
    End Function

    'VC_M sub that gets the attribute value of a key in a section
    Function GetAttributeValueFromSSSEx(ByRef sApp As String, ByRef sKeyName As String) As String

        Dim strSaveKey As String

        ' A buffer of 255 spaces receives the value, which the API ends with Chr(0).
        strSaveKey = Space(255)

        'SMEN200605 begin

        Call GetPrivateProfileString(sApp, sKeyName, "", strSaveKey, 255, LoginFile)
        ' Keeps the text before the first Chr(0). A missing key gives the default "", so the
        ' result is an empty string, and longer values are cut to the buffer size.
        strSaveKey = Mid(strSaveKey, 1, InStr(strSaveKey, Chr(0)) - 1)


        GetAttributeValueFromSSSEx = strSaveKey
    End Function
    'VC_M sub ENDS here

End Module
