' Resolves group identifiers by running two ODBC queries in sequence. The first reads a value from
' the PARAMETERS table. The second uses that value as groupidsa in tsgrouping, filtered by a fixed
' productid. Each reader is closed before the next query opens one. Failures are logged via
' WriteErrorToLogfile instead of being raised, so callers receive Nothing or an empty string.
Imports System.Data.Odbc

Module modSatAppIntegration

	Public Function GetESVGroup() As String
		On Error GoTo ErrHandler
		Dim oMethod As System.Reflection.MethodBase
		Dim oReader As OdbcDataReader
		Dim szBackOffice, szError As String
		Dim szSql As String = "SELECT PARAM_NAME, PARAM_VALUE FROM PARAMETERS WHERE PARAM_NAME = 'BackOfficeApplication'"

		oReader = getOdbcDataReaderObject(szSql)
		If oReader.Read() Then
			szBackOffice = Trim(oReader("PARAM_VALUE").ToString())
			oReader.Close()
			' Doubling single quotes keeps the value inside the SQL literal, e.g. O'Neil becomes
			' O''Neil.
			szSql = "SELECT groupids3 FROM tsgrouping WHERE groupidsa ='" & Replace(szBackOffice, "'", "''") & "'"
			szSql = szSql & " AND productid = '4010'"
			oReader = getOdbcDataReaderObject(szSql)
			If oReader.Read() Then
				GetESVGroup = oReader("groupids3").ToString()
				oReader.Close()
				Exit Function
			End If
		End If
		oReader.Close()
		' Callers get the same Nothing whether a row was missing or an error was logged.
		Return Nothing

ErrHandler:
		oMethod = System.Reflection.MethodBase.GetCurrentMethod()
		szError = "Error at " & oMethod.Name & " " & Err.Description
		WriteErrorToLogfile(szError, 5, False)
		Return Nothing
	End Function

	Public Function GetESRGroup() As String
		On Error GoTo ErrHandler
		Dim oMethod As System.Reflection.MethodBase
		Dim oReader As OdbcDataReader
		Dim szTheme, szError As String
		Dim szSql As String = "SELECT PARAMVALUE FROM PARAMETERS WHERE PARAMNAME = 'Theme'"

		oReader = getOdbcDataReaderObject(szSql)
		' A missing Theme row shows a message and returns an empty string instead of Nothing.
		If Not oReader.HasRows Then
			oReader.Close()
			GetESRGroup = ""
			MsgBox("Can not Determine Group", MsgBoxStyle.Critical)
			Exit Function
		End If
		oReader.Read()
		szTheme = oReader("PARAMVALUE").ToString()
		oReader.Close()

		szSql = "Select groupids3 from tsgrouping where groupidsa ='" & Replace(szTheme, "'", "''") & "'"
		szSql = szSql & " AND productid = '4009'"
		oReader = getOdbcDataReaderObject(szSql)
		If Not oReader.HasRows Then
			oReader.Close()
			MsgBox("Can not Determine Group", MsgBoxStyle.Critical)
			Return ""
		End If
		oReader.Read()
		GetESRGroup = oReader("groupids3").ToString()
		oReader.Close()
		Exit Function

ErrHandler:
		oMethod = System.Reflection.MethodBase.GetCurrentMethod()
		szError = "Error at " & oMethod.Name & " " & Err.Description
		WriteErrorToLogfile(szError, 5, False)
		GetESRGroup = ""
		' oReader is still Nothing if the first query itself failed.
		If Not oReader Is Nothing Then oReader.Close()
	End Function

	Public Function GetBSSGroup() As String
		' A fixed value that needs no database lookup.
		Return "BSS"
	End Function

End Module
