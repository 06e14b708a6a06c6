''' <summary>
''' Receives the status events of XMLToDBUpdate: key = event code (PLLASTBATCH, PBEVENT, SYNEND, UPDTM, WTMB), value = BDE name.
''' </summary>
Public Delegate Sub StatusCallBack(ByVal oColl As Hashtable)

Friend Enum LOGGING_LEVEL
    LOG_ERRORS
End Enum

Friend Enum DB_TYPE
    MSSQL = 1
    ORACLE = 2
End Enum

Friend Enum IMPLIMENTATIONTYPE
    BOLBOR
    BSTUDIO
End Enum

'Values of the column tsERPBDEDBMAPLN.PK
Friend Enum Field_Type
    NONE = 0
    PK = 1
    REFKey = 2
    DuplicateField = 3
End Enum

'One parsed field of one record
Friend Structure TABLEDATA
    Public RowPointer As Integer
    Public FieldName As String
    Public FieldValue As String
    Public BDEName As String
    Public BDEFieldName As String
    Public DBFieldName As String
    Public DBFieldValue As String
    Public DBIsPKKey As Field_Type
    Public DBTableName As String
    Public BDEActionType As String
    Public DBFieldActualValue As String
End Structure

'One row of tsERPBDEDBMAPLN
Friend Structure MAPPINGSCHEMA
    Public BDEXMLTagName As String
    Public BDEFieldName As String
    Public DBTableName As String
    Public DBFieldName As String
    Public DBIsPKKey As Field_Type
    Public sDataType As String
    Public sBDEDataType As String
    Public oEnum As Collection
End Structure

'The statements built for one record
Friend Structure CMDSQL
    Public eType As String
    Public sSelectStmt As String
    Public sInsertStmt As String
    Public sUpdateStmt As String
    Public sDeleteStmt As String
End Structure

Friend Module General
    Public m_LogLevel As LOGGING_LEVEL
    Public g_LOGPATH As String
    Public g_Connection As OdbcConnection
    Public g_DBConnString As String
    Public g_DatabaseType As Integer
    Public iImplimentationType As IMPLIMENTATIONTYPE
    Public g_CurrentAppln As Integer
    Public g_CompanyNumber As String
    Public g_WebDirectoryPath As String
    Public g_BDEActionTaken As String
    Public g_MappingSchemaColl As Collection
    Public g_PKCollection As Collection
    Public g_DuplicateFieldCollection As Collection
    Public g_oStatusCallBack As StatusCallBack

    ''' <summary>
    ''' Appends a line to XMLToDBUpdate.log in g_LOGPATH. The two flags are False at every call and are not used.
    ''' </summary>
    Public Sub WriteToLogFile(ByVal sMessage As String, ByVal eLevel As LOGGING_LEVEL, ByVal bFlag1 As Boolean, ByVal bFlag2 As Boolean)
        Try
            If eLevel > m_LogLevel Then Exit Sub
            File.AppendAllText(Path.Combine(g_LOGPATH, "XMLToDBUpdate.log"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sMessage & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the ODBC connection and keeps its connection string in g_DBConnString. Returns Nothing when it fails.
    ''' </summary>
    Public Function OpenDatabaseConnection(ByVal sDSN As String, ByVal sUserID As String, ByVal sPWD As String) As OdbcConnection
        Dim oConnection As OdbcConnection
        Try
            g_DBConnString = "DSN=" & sDSN & ";UID=" & sUserID & ";PWD=" & sPWD & ";"
            oConnection = New OdbcConnection(g_DBConnString)
            oConnection.Open()
            Return oConnection
        Catch ex As Exception
            WriteToLogFile("Error in OpenDatabaseConnection " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            Return Nothing
        End Try
    End Function
End Module
