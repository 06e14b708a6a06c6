Imports System.Data.Odbc
Imports System.IO
Imports System.Xml

''' <summary>
''' Turns one inbound XML message into database changes. The ControlArea supplies the entity and the
''' action. Each DataArea record is flattened into keyed field entries through the mapping tables
''' loaded at start, and those entries are grouped by row pointer into insert-or-update or delete
''' statements that run on g_Connection. Initalize must run first: it opens the connection, picks
''' the statement terminator and loads g_MappingSchemaColl, g_PKCollection and
''' g_DuplicateFieldCollection. After that, UpdateDatabseFromXML is called once per message, and a
''' last batch also triggers flag cleanup and status callbacks.
''' </summary>
Public Class XMLToDBUpdate
    ''' <summary>
    ''' Maps tag name to inner text for every ControlArea child of the message being processed. It
    ''' is replaced on each UpdateDatabseFromXML call and read through getControlAreaAttribute,
    ''' whose key lookup ignores case because Collection keys do.
    ''' </summary>
    Private oControlArea As Collection
    ''' <summary>
    ''' Entity name taken from the eventEntity element. ExcludeChildNodeProcess,
    ''' MergeChildrenToParent, UpdateTableFlags, UpdateTstables and the special cases in record
    ''' parsing all branch on it, so it holds the previous message's value until
    ''' BuildControlAreaCollection runs again.
    ''' </summary>
    Private sCurrentBDE As String
    ''' <summary>
    ''' Terminator appended to every generated statement. It is ";" when g_DatabaseType is
    ''' DB_TYPE.ORACLE, where the parts are joined inside DECLARE/BEGIN blocks that need terminated
    ''' statements, and a line break otherwise.
    ''' </summary>
    Private sOracleDelimitor As String
    Private oUIMessageHandler As Object
    ''' <summary>
    ''' Configuration collection handed to Initalize. BuildFieldAndEnumCollection reads its
    ''' implementationtype entry again, so Initalize must store it before building the mappings.
    ''' </summary>
    Private oSSSConfigurationInfo As Collection
    ''' <summary>
    ''' SQL literal written for blank String values. The ORACLE branch uses a single space because
    ''' an empty string literal is read as NULL there.
    ''' </summary>
    Private sEmptyStringValue As String

    ''' <summary>
    ''' Reused for every status notification. It is cleared before each message because
    ''' Hashtable.Add throws when a key such as PLLASTBATCH is already present.
    ''' </summary>
    Dim oCallBackCollection As New Hashtable

    ''' <summary>
    ''' Sets up the shared state the other methods rely on and returns True only when the connection
    ''' opened and the mapping collections were built. Each stage records its name in sStep, so an
    ''' exception from a missing configuration key or a non-numeric ldbp value is logged with the
    ''' stage where it happened, and the method returns False.
    ''' </summary>
    Public Function Initalize(ByVal oSSSFile As Collection) As Boolean
        Dim sDSN As String = ""
        Dim sUserID As String = ""
        Dim sPWD As String = ""
        Dim sStep As String = ""
        Dim bReturnValue As Boolean = False

        Try

            General.m_LogLevel = LOGGING_LEVEL.LOG_ERRORS
            sStep = "Reading the SSS file..."
            oSSSConfigurationInfo = oSSSFile
            sDSN = oSSSFile.Item("dsn")
            sUserID = oSSSFile.Item("user")
            sPWD = oSSSFile.Item("password")
            g_WebDirectoryPath = oSSSFile.Item("webdirectory")
            ' ldbp must parse as an Integer; it is compared with DB_TYPE values throughout the
            ' class to choose SQL syntax.
            g_DatabaseType = Integer.Parse(oSSSFile.Item("ldbp"))
            g_CurrentAppln = oSSSFile.Item("SatelliteAppln")
            sStep = "getting connection..."
            g_Connection = OpenDatabaseConnection(sDSN, sUserID, sPWD)

            ' The terminator and the empty-string literal are chosen before the connection check,
            ' so they are set even when the method goes on to fail.
            If g_DatabaseType = DB_TYPE.ORACLE Then
                sOracleDelimitor = ";"
                sEmptyStringValue = "N' '"
            Else
                sOracleDelimitor = Environment.NewLine
                sEmptyStringValue = "N''"
            End If

            ' Only "0" selects BOLBOR and every other value selects BSTUDIO. This decides which id
            ' column UpdateTableFlags, UpdateTstables and GetTableNameFromBDEName filter on.
            If oSSSFile.Item("implementationtype") = "0" Then
                iImplimentationType = IMPLIMENTATIONTYPE.BOLBOR
            Else
                iImplimentationType = IMPLIMENTATIONTYPE.BSTUDIO
            End If

            ' Exit Try skips the remaining steps and leaves bReturnValue False.
            If g_Connection Is Nothing Then
                WriteToLogFile("Connection with database failed. cannot not proceed further", LOGGING_LEVEL.LOG_ERRORS, False, False)
                Exit Try
            End If

            g_CompanyNumber = GetCompanyNumber()
            ' The company number becomes a subfolder of the web directory, where
            ' WriteChangeDataXMLForMobileService saves its files. For example, a webdirectory
            ' value W and company 100 give W\100.
            g_WebDirectoryPath = g_WebDirectoryPath & "\" & g_CompanyNumber
            sStep = "building the filed and enum collection"
            If BuildFieldAndEnumCollection() = False Then
                WriteToLogFile("BuildFieldAndEnumCollection() failed. cannot not proceed further", LOGGING_LEVEL.LOG_ERRORS, False, False)
                Exit Try
            End If

            bReturnValue = True
        Catch ex As Exception
            WriteToLogFile("Error in Initalize at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try

        Return bReturnValue
    End Function

    ''' <summary>
    ''' Processes one message end to end. It rebuilds the control-area values, reports the batch
    ''' state of list events through g_oStatusCallBack, and then hands the data area to
    ''' ParseDataArea, whose result becomes the return value. Any exception is logged with the
    ''' current step and turns into False.
    ''' </summary>
    Public Function UpdateDatabseFromXML(ByVal oXML As System.Xml.XmlDocument) As Boolean
        Dim bReturnValue As Boolean = False
        Dim sStep As String = ""

        Try
            ' A fresh collection per message, so values from an earlier message never reach
            ' getControlAreaAttribute.
            oControlArea = New Collection
            Dim oServiceOrderIDCollection As New Collection
            sStep = "Reading control area"
            ' This call also sets sCurrentBDE and g_BDEActionTaken, which every later step reads,
            ' so it must come first. Its Boolean result is not checked here; a failure leaves a
            ' partly filled collection behind.
            BuildControlAreaCollection(oXML, oControlArea)
            oCallBackCollection.Clear()
            ' For list events, the callback tells the host whether this is the last batch. An
            ' absent or empty eventHasMoreBatches element reads as "" and yields PLLASTBATCH; any
            ' other value yields PBEVENT. Both carry the entity name as their value.
            If (getControlAreaAttribute("eventAction") = "list") Then

                If getControlAreaAttribute("eventHasMoreBatches") = "" Then
                    oCallBackCollection.Add("PLLASTBATCH", sCurrentBDE)
                    g_oStatusCallBack.Invoke(oCallBackCollection)

                Else
                    oCallBackCollection.Add("PBEVENT", sCurrentBDE)
                    g_oStatusCallBack.Invoke(oCallBackCollection)
                End If
            End If

            sStep = "checking update flag"
            If getControlAreaAttribute("eventAction") = "list" Then
            End If
            sStep = "parsing data area"

            ' oServiceOrderIDCollection starts empty for each message and collects the order and
            ' activity identifiers that ParseDataArea may delete afterwards.
            If ParseDataArea(oXML, oControlArea, oServiceOrderIDCollection) Then

                bReturnValue = True

            End If

        Catch ex As Exception
            WriteToLogFile("Error in UpdateDatabseFromXML at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try
        Return bReturnValue
    End Function

    ''' <summary>
    ''' Copies every child element of the ControlArea into ControlAreaColl, keyed by element name,
    ''' and on the way stores eventEntity in sCurrentBDE and eventAction in g_BDEActionTaken. A
    ''' missing ControlArea, or two children with the same name (Collection.Add rejects a duplicate
    ''' key), raises an exception that is logged. The result is then False and the collection is
    ''' filled only up to that child.
    ''' </summary>
    Public Function BuildControlAreaCollection(ByVal oXMLDoc As System.Xml.XmlDocument, ByRef ControlAreaColl As Collection)
        Dim sAttribute As String = ""
        Dim sValue As String = ""
        Dim bReturnValue As Boolean = False
        Dim sStep As String = ""

        Try
            sStep = "Clearing collection"
            ControlAreaColl.Clear()
            sStep = "for Each Node Loop"
            For Each oControlAreaChild As System.Xml.XmlNode In oXMLDoc.DocumentElement.SelectSingleNode("ControlArea").ChildNodes
                sAttribute = oControlAreaChild.Name
                sValue = oControlAreaChild.InnerText

                Select Case sAttribute
                    Case "eventEntity"
                        sCurrentBDE = sValue
                    Case "eventAction"
                        g_BDEActionTaken = sValue
                End Select
                ControlAreaColl.Add(sValue, sAttribute)


            Next
            bReturnValue = True
            sStep = " Finished BuildControlAreaCollection "
        Catch ex As Exception
            WriteToLogFile("Error in BuildControlAreaCollection at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try


        Return bReturnValue
    End Function

    ''' <summary>
    ''' Returns the control-area value for a tag, matched without regard to case. An absent tag
    ''' makes Collection.Item throw; the error is logged and "" is returned. Callers rely on this to
    ''' detect a missing eventHasMoreBatches, so a last batch signalled by an absent element also
    ''' writes an error entry to the log.
    ''' </summary>
    Public Function getControlAreaAttribute(ByVal sAttribute As String) As String
        Dim serror As String = ""

        Try
            serror = "getting attribute "
            Return oControlArea.Item(sAttribute)

        Catch ex As Exception
            WriteToLogFile("Error in getControlAreaAttribute at " & serror & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Turns the DataArea records into one ordered field collection, converts it into statements
    ''' with MakeSQL and runs them. Each record named after the entity gets the next row pointer,
    ''' and ProcessRecordNode may advance the same counter for nested children, so row numbers are
    ''' unique across the message. The result is True only when ExecuteSQLCommands succeeds. On the
    ''' last batch, UpdateTableFlags runs whether records failed, produced no fields or were
    ''' written; an exception skips it.
    ''' </summary>
    Public Function ParseDataArea(ByVal oXMLDoc As System.Xml.XmlDocument, ByVal ControlAreaColl As Collection, ByRef oServiceOrderIDCollection As Collection) As Boolean
        Dim iRowPointer As Integer
        Dim sBDEName As String = ControlAreaColl.Item("eventEntity")
        Dim xRecordNode As System.Xml.XmlNode
        Dim xNodeList As System.Xml.XmlNodeList
        Dim sStep As String = ""
        Dim bRetvalue As Boolean = False
        Dim oFieldCollection As Collection
        Try
            sStep = "getting the Nodelist"
            ' Records are matched by the entity name from eventEntity, so differently named
            ' elements under DataArea are ignored.
            xNodeList = oXMLDoc.DocumentElement.Item("DataArea").SelectNodes(sBDEName)
            Dim oSQLCollection As New Collection

            sStep = "For each Node..."
            oFieldCollection = New Collection
            For Each xRecordNode In xNodeList
                ' When children are not merged, a first record with two nested children uses row
                ' pointers 1, 2 and 3, because ProcessRecordNode advances iRowPointer by
                ' reference. The next record then starts at 4.
                iRowPointer = iRowPointer + 1

                bRetvalue = ProcessRecordNode(xRecordNode, oFieldCollection, iRowPointer, oServiceOrderIDCollection)
                ' The first failing record stops the loop. The branch below then returns before
                ' MakeSQL, so nothing from this batch is written.
                If bRetvalue = False Then Exit For

            Next

            ' bRetvalue also stays False when the DataArea holds no matching records, so an empty
            ' batch takes this branch and is logged as a ProcessRecordNode failure.
            If bRetvalue = False Then
                WriteToLogFile("Exiting ParseDataArea --- ProcessRecordNode failed", LOGGING_LEVEL.LOG_ERRORS, False, False)
                If getControlAreaAttribute("eventHasMoreBatches") = "" Then

                    UpdateTableFlags()
                End If
                Return bRetvalue
            End If

            ' Records whose fields map to no database column leave the collection empty. There is
            ' nothing to write, and the method returns True without running any statement.
            If oFieldCollection.Count = 0 Then
                If getControlAreaAttribute("eventHasMoreBatches") = "" Then

                    UpdateTableFlags()
                End If
                Return bRetvalue
            End If
            ' MakeSQL returns one command per row pointer, in row order.
            oSQLCollection = MakeSQL(oFieldCollection)
            ' When g_CurrentAppln is 4009, events with any action other than list are also written
            ' as XML files into the web directory.
            If g_CurrentAppln = 4009 And (g_BDEActionTaken <> "list") Then
                WriteChangeDataXMLForMobileService(oFieldCollection)
            End If


            ' The SQL file is written before execution, so it holds the statements even when
            ' ExecuteSQLCommands later fails. An exception while writing jumps to the handler
            ' below, and the statements are then not executed.
            If WriteSQLStatementsToLogFile() = True Then
                WriteCollectionToTextFile(oSQLCollection)
            End If
            If ExecuteSQLCommands(oSQLCollection) Then
                bRetvalue = True
            End If
            oSQLCollection.Clear()
            ' When g_CurrentAppln is 1028, orders and activities whose status the current filter
            ' rejects were collected during parsing. They are deleted after the batch's own
            ' statements have run, so rows just written for them are removed as well.
            If g_CurrentAppln = 1028 Then
                DeleteServiceOrderDataAsPerFilter(oServiceOrderIDCollection)
            End If

            ' Non-final batches only refresh the lutm timestamp in tstables; the upd_Flag cleanup
            ' and the end-of-sync callbacks wait for the last batch.
            If getControlAreaAttribute("eventHasMoreBatches") = "" Then
                UpdateTableFlags()
            Else
                UpdateTstables(False)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in ParseDataArea at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)

        End Try
        Return bRetvalue
    End Function

    ''' <summary>
    ''' Recursively flattens one XML record into TABLEDATA entries in oFieldCollection. Leaf
    ''' children become fields of this record's row. Children with element content become child
    ''' records: by default on a new row that repeats the parent's key fields, or on the same row
    ''' when MergeChildrenToParent is True. oPK carries the enclosing record's key entries down the
    ''' recursion and, in merge mode, carries accumulated keys back up. Any mapping or conversion
    ''' failure returns False and ends the batch.
    ''' </summary>
    Public Function ProcessRecordNode(ByVal oNode As System.Xml.XmlNode, ByRef oFieldCollection As Collection, ByRef iRowPointer As Integer, ByRef oServiceOrderIDCollection As Collection, Optional ByRef oPK As Collection = Nothing) As Boolean
        Dim sBDEName As String = ""
        Dim sFieldValue As String = ""
        Dim sDBFieldValue As String = ""
        Dim sDBColumnName As String = ""
        Dim sMappedTableName As String = ""
        Dim sRetValue As Boolean
        Dim oChildNode As System.Xml.XmlNode
        Dim sDBTableName As String = ""
        Dim bIsPKKey As Field_Type = Field_Type.NONE
        Dim oTableData As New TABLEDATA
        Dim oPKData As TABLEDATA
        Dim bReturnValue As Boolean = False
        Dim sOrderNumber As String = ""
        Dim sStep As String = ""
        Dim sResourceType As String = ""
        Dim sActivityLineNumber As String = ""
        Dim sOrderStatus As String = ""
        Dim sActionType As String = ""
        Dim sUnformattedFieldValue As String = ""
        Dim sKeyForFilter As String = ""

        If oNode Is Nothing Then
            Return False
        End If

        Try
            Dim iCount As Integer
            sStep = "for each node.."
            Dim oPrimaryKeyColl As New Collection
            ' The parent's key entries are copied into a local collection keyed by DB field name.
            ' A key that reached this level twice is kept once, and additions here do not touch
            ' the caller's collection unless merge mode hands it back at the end.
            If Not oPK Is Nothing Then

                For iCount = 1 To oPK.Count
                    oPKData = oPK.Item(iCount)
                    If Not oPrimaryKeyColl.Contains(oPKData.DBFieldName) Then
                        oPrimaryKeyColl.Add(oPK.Item(iCount), oPKData.DBFieldName)
                    End If
                Next
            End If

            ' Only the actionType attribute is read. A record that has attributes but no
            ' actionType makes ItemOf return Nothing; the resulting exception is logged and the
            ' record fails.
            If oNode.Attributes.Count > 0 Then
                sActionType = oNode.Attributes.ItemOf("actionType").InnerText
            End If
            For Each oChildNode In oNode.ChildNodes
                sStep = " Parsing " & oChildNode.Name
                ' The table name used in mapping keys is the record element's own name, since
                ' every child in this loop has oNode as its parent.
                sDBTableName = oChildNode.ParentNode.Name

                ' ResourceLine records map per cost type; for example, costType tool makes the
                ' mapping prefix ResourceLinetool. A ResourceLine without a costType child throws
                ' and fails the record.
                If sDBTableName = "ResourceLine" Then
                    sResourceType = oNode.SelectSingleNode("costType").InnerText
                    sDBTableName = sDBTableName & sResourceType
                End If

                ' Only leaf elements are fields here; elements with child elements are left to the
                ' second loop below.
                If oChildNode.SelectNodes("*").Count = 0 Then

                    sBDEName = oChildNode.Name
                    sFieldValue = oChildNode.InnerText
                    oTableData.RowPointer = iRowPointer
                    oTableData.FieldName = sBDEName
                    oTableData.FieldValue = sFieldValue
                    sStep = " calling ParseToDBField()"
                    ' The mapping key is table_field, for example ServiceOrder_V3_orderStatus. A
                    ' field without a mapping comes back with a blank column name and is skipped
                    ' below. A conversion error returns False, which fails this record and,
                    ' through its callers, the whole batch.
                    sRetValue = ParseToDBField(sDBTableName, sBDEName, sFieldValue, sDBColumnName, sDBFieldValue, sMappedTableName, bIsPKKey, sUnformattedFieldValue)

                    If sRetValue = False Then
                        sStep = oChildNode.InnerXml
                        WriteToLogFile("Error in ParseToDBField at " & sStep, LOGGING_LEVEL.LOG_ERRORS, False, False)
                        ProcessRecordNode = False
                        Exit Function
                    End If

                    ' Records service orders and activities that IsValidStatus rejects, querying
                    ' the filter once per status field. An order is stored as its code followed by
                    ' "_"; an activity is stored as the order code read from its parent record,
                    ' then "_" and its line number. DeleteServiceOrderDataAsPerFilter later splits
                    ' these apart. Identifiers are added without a key, so repeats are kept.
                    Select Case sDBTableName
                        Case "ServiceOrder_V3"
                            If sBDEName = "orderStatus" Then
                                sOrderStatus = sFieldValue
                                If IsValidStatus(sOrderStatus) = False Then
                                    sOrderNumber = oNode.SelectSingleNode("serviceOrderCode").InnerText
                                    oServiceOrderIDCollection.Add(sOrderNumber & "_", Nothing)
                                End If
                            End If


                        Case "ServiceOrderActivity"
                            If sBDEName = "activityStatus" Then
                                sOrderStatus = sFieldValue
                                If IsValidStatus(sOrderStatus) = False Then
                                    sOrderNumber = oNode.ParentNode.SelectSingleNode("serviceOrderCode").InnerText
                                    sActivityLineNumber = oNode.SelectSingleNode("serviceOrderActivityLineNumber").InnerText
                                    oServiceOrderIDCollection.Add(sOrderNumber & "_" & sActivityLineNumber, Nothing)
                                End If
                            End If



                    End Select

                    ' Only mapped fields continue from here. An entry whose mapped table is
                    ' NOT_IMPLEMENTED is not stored under its own key, but it still goes through
                    ' FillDuplicateFieldifAny and the key handling below.
                    If Len(Trim(sDBColumnName)) > 0 Then
                        oTableData.BDEName = sDBTableName
                        oTableData.BDEFieldName = sBDEName
                        oTableData.DBFieldName = sDBColumnName
                        oTableData.DBFieldValue = sDBFieldValue
                        oTableData.DBIsPKKey = bIsPKKey
                        oTableData.DBTableName = sMappedTableName
                        oTableData.BDEActionType = sActionType
                        oTableData.DBFieldActualValue = sUnformattedFieldValue
                        If oTableData.DBTableName <> "NOT_IMPLEMENTED" Then
                            ' For example, field orderStatus of a ServiceOrder_V3 record on row 3
                            ' is stored as ServiceOrder_V3_orderStatus_3. PrepareWhereCondition
                            ' and AddParentPrimaryKeysToChild rebuild the same key shape to find
                            ' values, and the Contains check keeps the first value when a field
                            ' repeats on one row.
                            sKeyForFilter = sDBTableName & "_" & sBDEName & "_" & iRowPointer
                            If Not oFieldCollection.Contains(sKeyForFilter) Then
                                oFieldCollection.Add(oTableData, sKeyForFilter)
                            End If
                        End If
                        ' The collection is changed in place and also returned. Extra entries for
                        ' duplicated columns are added right after this field with the same row
                        ' pointer, so MakeSQL puts them into the same statement.
                        oFieldCollection = FillDuplicateFieldifAny(oTableData, oFieldCollection)
                        If sCurrentBDE = "SerializedServiceItem" And sBDEName = "item" Then
                            'while ingetsing Item fields from Serial items - the field name is same as parents key
                            'even though the bde value is not a key. we create a row for this as the PK, ignore it. 
                            sStep = "SItem special case"
                            ' The extra entry uses the key table_crob_row, which cannot collide
                            ' with an ordinary field key, and is added only once per row.
                            sKeyForFilter = sDBTableName & "_crob_" & iRowPointer
                            If Not oFieldCollection.Contains(sKeyForFilter) Then
                                oTableData.DBIsPKKey = Field_Type.NONE
                                oTableData.DBFieldName = "ITEM"
                                oFieldCollection.Add(oTableData, sKeyForFilter)

                            End If
                        End If
                        ' Key fields are remembered for child records. In merge mode they are
                        ' keyed by DB field name, so a later key with the same column name keeps
                        ' the first one; otherwise they are appended without a key and all are
                        ' kept.
                        If bIsPKKey = Field_Type.PK Or bIsPKKey = Field_Type.REFKey Then

                            sStep = " adding to PK coll"
                            If MergeChildrenToParent() Then
                                If Not oPrimaryKeyColl.Contains(oTableData.DBFieldName) Then
                                    oPrimaryKeyColl.Add(oTableData, oTableData.DBFieldName)
                                End If
                            Else
                                oPrimaryKeyColl.Add(oTableData)
                            End If
                        End If
                    End If
                End If
            Next

            Dim bTobeAddedToPK As Boolean
            ' This second pass over the same children handles nested records only after all leaf
            ' fields of this record, so this record's key fields are known before any child copies
            ' them.
            For Each oChildNode In oNode.ChildNodes
                bTobeAddedToPK = True
                ' Nested children are skipped entirely when ExcludeChildNodeProcess returns True
                ' for the current entity. Not binds more loosely than =, so the second test means
                ' the child has element children.
                If Not ExcludeChildNodeProcess() And Not oChildNode.SelectNodes("*").Count = 0 Then
                    sStep = " Processing child"

                    ' Without merging, each nested child takes the next row pointer before it is
                    ' checked. A skipped child, such as a tool or subcon resource or a qualifying
                    ' Skill, still uses up a row number.
                    If MergeChildrenToParent() = False Then
                        iRowPointer = iRowPointer + 1
                        sStep = " Not merge to parent"
                    End If
                    sBDEName = oChildNode.Name
                    sStep = " sBDEname = " & sBDEName

                    Select Case sBDEName
                        Case "ResourceLine"
                            sResourceType = oChildNode.SelectSingleNode("costType").InnerText
                            sBDEName = sBDEName & sResourceType

                            ' Resource lines of cost type tool or subcon receive no parent keys
                            ' and are not parsed at all.
                            If sResourceType = "tool" Or sResourceType = "subcon" Then
                                bTobeAddedToPK = False
                            End If

                        Case "Skill"
                            ' Under Employee_v2, a Skill without a SkillBySerializedItem element
                            ' is skipped.
                            If oChildNode.ParentNode.Name = "Employee_v2" Then

                                If oChildNode.SelectSingleNode("SkillBySerializedItem") Is Nothing Then
                                    bTobeAddedToPK = False
                                End If
                            End If
                    End Select

                    If bTobeAddedToPK Then

                        If MergeChildrenToParent() = False Then
                            ' Copies this record's key entries onto the child's row, under the
                            ' child's element name, before the child's own fields are added. The
                            ' child row thus starts with the parent keys that
                            ' PrepareWhereCondition needs for its WHERE clause.
                            AddParentPrimaryKeysToChild(sBDEName, oPrimaryKeyColl, iRowPointer, oFieldCollection)

                        End If

                        sStep = " calling ProcessRecordNode()"
                        ' Passing oPrimaryKeyColl by reference lets a merged child replace it with
                        ' its own collection, which already contains this record's keys. Keys
                        ' gathered from earlier siblings therefore stay available to later ones.
                        If ProcessRecordNode(oChildNode, oFieldCollection, iRowPointer, oServiceOrderIDCollection, oPrimaryKeyColl) = False Then
                            ProcessRecordNode = False
                            Exit Function
                        End If
                    End If
                End If
            Next
            bReturnValue = True

            ' In merge mode, the accumulated key collection is handed back to the caller; in the
            ' default mode the caller's collection stays as it was.
            If MergeChildrenToParent() Then
                oPK = oPrimaryKeyColl
            End If

        Catch ex As Exception
            WriteToLogFile("Error in ProcessRecordNode at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            ProcessRecordNode = False
            bReturnValue = False
        End Try
        Return bReturnValue

    End Function


    ''' <summary>
    ''' Looks up the mapping for table_field in g_MappingSchemaColl and returns its column, key type
    ''' and target table through the ByRef parameters, together with the converted SQL literal. When
    ''' no mapping exists, the freshly created MAPPINGSCHEMA is used instead, and the caller drops
    ''' fields whose column name is blank. An exception from conversion clears the column name and
    ''' value and returns False.
    ''' </summary>
    Private Function ParseToDBField(ByVal sBDEName As String, ByVal sFieldName As String, ByVal sFieldValue As String, ByRef sDBFieldName As String, ByRef sDBFieldValue As String, ByRef sDBTableName As String, ByRef bIsPKKey As Field_Type, ByRef sUnformattedValue As String) As Boolean
        Dim sStep As String = ""
        Dim sKey As String = ""
        Dim oDBMappingSchema As New MAPPINGSCHEMA
        Try
            sStep = "getting the mapping schema for " & sBDEName & "_" & sFieldName
            sKey = sBDEName & "_" & sFieldName
            If g_MappingSchemaColl.Contains(sKey) Then
                oDBMappingSchema = CType(g_MappingSchemaColl.Item(sKey), MAPPINGSCHEMA)
            End If

            sDBFieldName = oDBMappingSchema.DBFieldName
            bIsPKKey = oDBMappingSchema.DBIsPKKey
            sDBTableName = oDBMappingSchema.DBTableName

            'Convert the values to the DB data type value
            sDBFieldValue = ParseValueByDataType(sDBFieldName, sFieldValue, oDBMappingSchema.sBDEDataType, oDBMappingSchema.oEnum, sUnformattedValue)

            ParseToDBField = True
        Catch ex As Exception
            WriteToLogFile("Error in ParseToDBField at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            sDBFieldValue = ""
            sDBFieldName = ""
            ParseToDBField = False
        End Try
    End Function


    ''' <summary>
    ''' Walks the field entries in order and closes a statement whenever the row pointer changes, so
    ''' all consecutive entries of one row form one command. Every command gets a delete built from
    ''' the row's key WHERE clause. Non-delete rows also get an insert, an update and a count query,
    ''' which ExecuteSQLCommands combines into insert-if-missing, else update. Example for row 1
    ''' with A=1 and B=N'x' in table T: INSERT INTO T(A,B,upd_flag) Values(1,N'x',0), and UPDATE T
    ''' SET A = 1,B = N'x',upd_flag=0 plus the WHERE clause.
    ''' </summary>
    Public Function MakeSQL(ByVal oFieldsCollection As Collection) As Collection
        Dim oData As TABLEDATA
        Dim bNewSQL As Boolean
        Dim iCount As Integer
        Dim iRowPointer As Integer
        Dim sFinalSQL As Collection
        Dim oCommand As CMDSQL
        Dim sBDEName As String = ""
        Dim sInsertSQL As String = ""
        Dim sInsertSQLValues As String = ""
        Dim sFieldName As String = ""
        Dim sFieldValue As String = ""
        Dim sUpdateSQL As String = ""
        Dim sDeleteSQL As String = ""
        Dim sTableName As String = ""
        Dim sCurrentWhereStmt As String = ""
        Dim sSelectStmt As String = ""
        Dim sStep As String = ""

        'we need to write an entire update statment based on primary key and no matter what the action taken by BDE. 
        'if the action taken is delete in BDE, just need to delete from DB. no further action is required. 
        sFinalSQL = New Collection

        ' An empty input yields an empty collection; Nothing is returned only after an exception.
        If oFieldsCollection.Count = 0 Then
            MakeSQL = sFinalSQL
            Exit Function


        End If
        iRowPointer = 0
        bNewSQL = True
        Try
            For iCount = 1 To oFieldsCollection.Count

                oData = oFieldsCollection.Item(iCount)
                sFieldName = oData.DBFieldName
                sFieldValue = oData.DBFieldValue
                ' The first entry never closes a statement, because iRowPointer starts at 0 and
                ' row pointers handed out by ParseDataArea start at 1.
                If iRowPointer <> oData.RowPointer And iRowPointer <> 0 Then
                    sStep = "closing sql stmt and adding to collection"


                    ' Appending upd_flag as the last column absorbs the trailing comma left by
                    ' AppendFieldNameAndValuesToSQL. It also marks every written row with 0, which
                    ' keeps that row out of the upd_Flag = 1 cleanup in UpdateTableFlags.
                    sInsertSQL = sInsertSQL & "upd_flag)"
                    sInsertSQLValues = sInsertSQLValues & "0)"
                    sUpdateSQL = sUpdateSQL & "upd_flag=0 "

                    ' The WHERE clause is built for the row just finished, using the table of its
                    ' last entry and the key values stored under that row pointer. The call also
                    ' fills sSelectStmt with the matching count query.
                    sCurrentWhereStmt = PrepareWhereCondition(sBDEName, sTableName, iRowPointer, oFieldsCollection, sSelectStmt)

                    oCommand.eType = ""

                    ' The delete-only decision uses the message action, or the action type of the
                    ' finished row's last entry, which is the entry just before the current one.
                    If g_BDEActionTaken = "delete" Or CType(oFieldsCollection.Item(iCount - 1), TABLEDATA).BDEActionType = "delete" Then
                        ' Delete rows get an empty select text, which tells ExecuteSQLCommands and
                        ' WriteCollectionToTextFile to run the delete alone.
                        oCommand.sDeleteStmt = sDeleteSQL & " " & sCurrentWhereStmt & sOracleDelimitor
                        oCommand.sUpdateStmt = ""
                        oCommand.sInsertStmt = ""
                        oCommand.sSelectStmt = ""
                    Else
                        ' The delete text is kept for non-delete rows too, but it is only run when
                        ' the select text is empty.
                        oCommand.sDeleteStmt = sDeleteSQL & " " & sCurrentWhereStmt & sOracleDelimitor
                        oCommand.sUpdateStmt = sUpdateSQL & sCurrentWhereStmt & sOracleDelimitor
                        oCommand.sInsertStmt = sInsertSQL & sInsertSQLValues & sOracleDelimitor
                        oCommand.sSelectStmt = sSelectStmt & sOracleDelimitor
                    End If

                    sFinalSQL.Add(oCommand)
                    ' bNewSQL True makes the next AppendFieldNameAndValuesToSQL call start fresh
                    ' statement texts for the current entry's table.
                    bNewSQL = True
                End If

                sBDEName = oData.BDEName
                sTableName = oData.DBTableName

                sStep = "calling AppendFieldNameAndValuesToSQL()"
                Call AppendFieldNameAndValuesToSQL(sTableName, sFieldName, sFieldValue, sInsertSQL, sInsertSQLValues, sUpdateSQL, sDeleteSQL, bNewSQL)

                'If existing record, bRowParsed = True, record is not inserted - the flow directly comes here, so we should direct it to an update call. 
                bNewSQL = False
                iRowPointer = oData.RowPointer
            Next

            'process the last record.

            sStep = "out side for loop - processing the last record"
            ' The last row is closed after the loop, since no later row change triggers it; its
            ' update clause receives upd_flag=0 here.
            sInsertSQL = sInsertSQL & "upd_flag)"
            sInsertSQLValues = sInsertSQLValues & "0)"
            ' oData still holds the final entry, so its name, table and action type stand for the
            ' whole last row.
            sCurrentWhereStmt = PrepareWhereCondition(oData.BDEName, sTableName, iRowPointer, oFieldsCollection, sSelectStmt)
            oCommand.eType = ""
            'Original condition was to check just if the action type is delete. It is extended with additional condition as
            'the sub table record of service order deletes comes with rec line action as change rather than delete.
            'Therefore need to validate the g_BDEActionTaken also. The below if condition change
            'should not break the existing code.
            If g_BDEActionTaken = "delete" Or oData.BDEActionType = "delete" Then
                oCommand.sDeleteStmt = sDeleteSQL & " " & sCurrentWhereStmt & sOracleDelimitor
                oCommand.sUpdateStmt = ""
                oCommand.sInsertStmt = ""
                oCommand.sSelectStmt = ""
            Else
                oCommand.sDeleteStmt = sDeleteSQL & " " & sCurrentWhereStmt & sOracleDelimitor
                oCommand.sUpdateStmt = sUpdateSQL & "upd_flag=0 " & sCurrentWhereStmt & sOracleDelimitor
                oCommand.sInsertStmt = sInsertSQL & sInsertSQLValues & sOracleDelimitor
                oCommand.sSelectStmt = sSelectStmt & sOracleDelimitor
            End If
            sFinalSQL.Add(oCommand)

            MakeSQL = sFinalSQL

        Catch ex As Exception
            WriteToLogFile("Error in MakeSQL at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            MakeSQL = Nothing
        End Try



    End Function

    ''' <summary>
    ''' When bNewSQL is True, starts new INSERT, UPDATE and DELETE texts for sTableName. It then
    ''' appends one column and one value to the insert lists and one assignment to the update list,
    ''' each followed by a comma that MakeSQL later closes. When g_CurrentAppln is 4009, every
    ''' insert begins with a COMP column set to g_CompanyNumber. sFieldValue is embedded as given,
    ''' so it must already be the SQL literal produced by ParseValueByDataType.
    ''' </summary>
    Public Function AppendFieldNameAndValuesToSQL(ByVal sTableName As String, ByVal sFieldName As String, ByVal sFieldValue As String, _
    ByRef sInsertSQLFields As String, ByRef sInsertSQLValues As String, ByRef sUpdateSQL As String, ByRef sDeleteSQL As String, ByVal bNewSQL As Boolean) As Boolean

        Dim sDBTableName As String = ""
        Dim sStep As String = ""

        Try

            If bNewSQL = True Then

                sStep = "Preparing for new SQL"
                sDBTableName = sTableName
                If g_CurrentAppln = 4009 Then
                    sInsertSQLFields = "INSERT INTO " & sDBTableName & "(COMP,"
                    sInsertSQLValues = " Values(" & g_CompanyNumber & ","
                Else
                    sInsertSQLFields = "INSERT INTO " & sDBTableName & "("
                    sInsertSQLValues = " Values("
                End If
                sUpdateSQL = "UPDATE " & sDBTableName & " SET "
                sDeleteSQL = "DELETE FROM " & sDBTableName

            End If
            sStep = "insert statment"

            sInsertSQLFields = sInsertSQLFields & sFieldName & ","
            sInsertSQLValues = sInsertSQLValues & sFieldValue & ","
            sStep = "updatestmt"

            sUpdateSQL = sUpdateSQL & sFieldName & " = " & sFieldValue & ","

        Catch ex As Exception
            WriteToLogFile("Error in MakeSQL at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try
    End Function

    Public Function WriteCollectionToTextFile(ByVal oSQLCollection As Collection) As Boolean
        Dim oTempCommand As CMDSQL
        Dim oSWWriter As StreamWriter
        Dim iCount As Integer
        Dim sFirstExistenceCheckStmt As String = ""
        Dim sSecondExistenceCheckStmt As String = ""
        Dim sInsertStmtThirdStr As String = ""
        Dim sUpdateStmtFourthStr As String = ""
        Dim sFinalWriteableStmt As String = ""

        If g_DatabaseType = DB_TYPE.MSSQL Then

            sFirstExistenceCheckStmt = "DECLARE @iCount int" & vbNewLine & "BEGIN" & vbNewLine
            sSecondExistenceCheckStmt = "IF(@iCount) = 0" & vbNewLine & "BEGIN" & vbNewLine
            sInsertStmtThirdStr = "END" & vbNewLine & "ELSE" & vbNewLine & "BEGIN" & vbNewLine
            sUpdateStmtFourthStr = "END" & vbNewLine & "END" & vbNewLine

        Else
            sFirstExistenceCheckStmt = "DECLARE iCount NUMBER;" & vbNewLine & "BEGIN" & vbNewLine
            sSecondExistenceCheckStmt = "IF(iCount) = 0 THEN" & vbNewLine
            sInsertStmtThirdStr = "ELSE" & vbNewLine
            sUpdateStmtFourthStr = "END IF;" & vbNewLine & "END;"

        End If

        Dim sEntity As String = getControlAreaAttribute("eventEntity")
        ' The StreamWriter opens in append mode, so statements from every batch of the same entity
        ' collect in one file.
        oSWWriter = New StreamWriter(g_LOGPATH & "\" & sEntity & "_SQLOutput.sql", True)

        For iCount = 1 To oSQLCollection.Count
            oTempCommand = oSQLCollection.Item(iCount)

            If oTempCommand.sSelectStmt.Length > 0 Then

                sFinalWriteableStmt = sFirstExistenceCheckStmt & oTempCommand.sSelectStmt & vbNewLine
                sFinalWriteableStmt = sFinalWriteableStmt & sSecondExistenceCheckStmt
                sFinalWriteableStmt = sFinalWriteableStmt & oTempCommand.sInsertStmt & vbNewLine
                sFinalWriteableStmt = sFinalWriteableStmt & sInsertStmtThirdStr
                sFinalWriteableStmt = sFinalWriteableStmt & oTempCommand.sUpdateStmt & vbNewLine
                sFinalWriteableStmt = sFinalWriteableStmt & sUpdateStmtFourthStr
                oSWWriter.WriteLine(sFinalWriteableStmt)

                oSWWriter.WriteLine(" ")
            Else
                oSWWriter.WriteLine(oTempCommand.sDeleteStmt)

                oSWWriter.WriteLine(" ")
            End If
        Next
        oSWWriter.Close()


    End Function
    ''' <summary>
    ''' This method is a dummy method meant to just save the XML file into a different directory for testing purpose.
    ''' </summary>
    Public Function UpdateDatabseFromXMLDummy(ByVal oXML As System.Xml.XmlDocument, ByVal path As String) As Boolean

        oXML.Save("D:\DotNet\XMLFileWatcherTest\OutXML\" & FileIO.FileSystem.GetName(path))
        Return True

    End Function
    ''' <summary>
    ''' Loads the mapping rows for the configured implementation type plus COMMON into three shared
    ''' collections. g_MappingSchemaColl holds every row under tag_field; g_PKCollection holds one
    ''' collection of key mappings per tag_table; g_DuplicateFieldCollection holds the rows typed
    ''' DuplicateField. Enum columns also get their name-to-value collection. Any error, including a
    ''' repeated tag_field pair rejected by Collection.Add, fails the whole build, which makes
    ''' Initalize return False.
    ''' </summary>
    Public Function BuildFieldAndEnumCollection() As Boolean
        Dim bReturnValue As Boolean = False
        Dim oDBCommand As OdbcCommand
        Dim oDBField As Collection
        Dim oDBDataReader As OdbcDataReader = Nothing
        Dim oFieldData As New MAPPINGSCHEMA
        Dim eIsPK As Field_Type
        Dim sKey As String = ""
        Dim sDBFieldName As String
        Dim sDBTableName As String
        Dim sDBDataType As String
        Dim sBDEFieldName As String
        Dim sBDEDataType As String
        Dim sBDEXMLTagName As String
        Dim sBDEKey As String
        Dim bIsPK As Boolean
        g_DuplicateFieldCollection = New Collection
        g_PKCollection = New Collection
        Try

            g_MappingSchemaColl = New Collection
            sKey = "creating command"
            If g_Connection.State = ConnectionState.Closed Then
                sKey = "connection is closed, opening again"

                g_Connection.Open()
            End If

            oDBCommand = g_Connection.CreateCommand
            ' Here "1" selects BStudio and every other value selects BOLBOR.
            If oSSSConfigurationInfo.Item("implementationtype") = "1" Then
                oDBCommand.CommandText = "SELECT * FROM tsERPBDEDBMAPLN where implementationType ='BStudio' or implementationType ='COMMON'"
            Else
                oDBCommand.CommandText = "SELECT * FROM tsERPBDEDBMAPLN where implementationType ='BOLBOR' or implementationType ='COMMON'"

            End If

            oDBDataReader = oDBCommand.ExecuteReader
            sKey = "Reader executed "
            While oDBDataReader.Read = True

                sBDEXMLTagName = oDBDataReader.Item("BDEXMLTagName").ToString
                sBDEFieldName = oDBDataReader.Item("BDEFieldName").ToString
                sDBFieldName = oDBDataReader.Item("DBFieldName").ToString
                sDBTableName = oDBDataReader.Item("DBTableName").ToString
                ' The PK column holds a Field_Type value. PK rows feed g_PKCollection and
                ' DuplicateField rows feed g_DuplicateFieldCollection, while every row of any type
                ' is also added to g_MappingSchemaColl.
                eIsPK = oDBDataReader.Item("PK")
                sDBDataType = oDBDataReader.Item("datatype").ToString
                sBDEDataType = oDBDataReader.Item("BDEdatatype").ToString
                ' For example, tag ServiceOrder_V3 and field orderStatus give
                ' ServiceOrder_V3_orderStatus, the same shape that ParseToDBField and
                ' AddParentPrimaryKeysToChild look up.
                sBDEKey = sBDEXMLTagName & "_" & sBDEFieldName
                sKey = "sKey = " & sBDEKey
                oFieldData.DBTableName = sDBTableName
                oFieldData.DBFieldName = sDBFieldName
                oFieldData.sBDEDataType = sBDEDataType
                oFieldData.DBIsPKKey = eIsPK
                oFieldData.sDataType = sDBDataType
                oFieldData.BDEXMLTagName = sBDEXMLTagName
                oFieldData.BDEFieldName = sBDEFieldName

                If sDBDataType = "Enum" Then
                    ' BuildEnumCollection opens its own connection, so no command is issued on
                    ' g_Connection while this reader is still open on it. If it fails, it returns
                    ' Nothing, and every later value lookup for that column fails during parsing.
                    oFieldData.oEnum = Me.BuildEnumCollection(oFieldData.DBTableName, oFieldData.DBFieldName)
                End If
                If eIsPK = Field_Type.PK Then
                    ' Key columns are grouped per tag and table in reading order. The existing
                    ' group is taken out, extended and stored again under the same key, so
                    ' PrepareWhereCondition lists a table's key columns in the order the rows were
                    ' read.
                    bIsPK = g_PKCollection.Contains(sBDEXMLTagName & "_" & sDBTableName)
                    If bIsPK Then
                        oDBField = g_PKCollection.Item(sBDEXMLTagName & "_" & sDBTableName)
                        g_PKCollection.Remove(sBDEXMLTagName & "_" & sDBTableName)
                    Else
                        oDBField = New Collection
                    End If
                    oDBField.Add(oFieldData)
                    g_PKCollection.Add(oDBField, sBDEXMLTagName & "_" & sDBTableName)

                End If
                If eIsPK = Field_Type.DuplicateField Then
                    g_DuplicateFieldCollection.Add(oFieldData)
                End If

                g_MappingSchemaColl.Add(oFieldData, sBDEKey)
            End While
            oDBDataReader.Close()
            oDBCommand = Nothing
            sKey = "building done!"
            BuildFieldAndEnumCollection = True
        Catch ex As Exception
            WriteToLogFile("Error in BuildFieldAndEnumCollection at " & sKey & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            If oDBDataReader IsNot Nothing AndAlso oDBDataReader.IsClosed = False Then

                oDBDataReader.Close()
                oDBCommand = Nothing
            End If
            BuildFieldAndEnumCollection = False
        End Try
    End Function

    Public Function GetTableNameFromBDEName(ByVal sBDEName As String) As String
        Dim oDBCommand As OdbcCommand
        Dim sStep As String = ""
        Dim oDBReader As OdbcDataReader = Nothing
        GetTableNameFromBDEName = ""
        Try
            If g_Connection.State = ConnectionState.Closed Then
                sStep = "connection is closed. opening again"
                g_Connection.Open()
            End If

            sStep = "Creating command obj "
            oDBCommand = g_Connection.CreateCommand
            If iImplimentationType = IMPLIMENTATIONTYPE.BOLBOR Then
                oDBCommand.CommandText = "SELECT TableName FROM tatables WHERE ERPTableidBOLBOR = ?"
            Else
                oDBCommand.CommandText = "SELECT TableName FROM tatables WHERE ERPTableidBStudio = ?"
            End If
            oDBCommand.Parameters.AddWithValue("@BDEName", sBDEName)
            sStep = "executing reader "
            oDBReader = oDBCommand.ExecuteReader()
            If oDBReader.Read() Then
                GetTableNameFromBDEName = oDBReader.Item("Tablename").ToString
            End If

            oDBReader.Close()
        Catch ex As Exception
            WriteToLogFile("Error in GetTableNameFromBDEName at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            If oDBReader IsNot Nothing AndAlso oDBReader.IsClosed = False Then
                oDBReader.Close()
            End If

            GetTableNameFromBDEName = ""
        End Try
    End Function

    ''' <summary>
    ''' Builds, for one table column, a collection keyed by ERPENUMNAME with ERPENUMVALUE as each
    ''' item. It uses a temporary connection from g_DBConnString that is closed on both paths.
    ''' ParseValueByDataType looks up incoming text by name, so names match without regard to case;
    ''' a repeated name makes Add throw, and the method then returns Nothing.
    ''' </summary>
    Public Function BuildEnumCollection(ByVal sDBTableName As String, ByVal sDBFieldName As String) As Collection
        Dim oDBCommand As System.Data.Odbc.OdbcCommand
        Dim oDBDataReader As System.Data.Odbc.OdbcDataReader = Nothing
        Dim sKey As String = ""
        Dim oEnumColl As Collection
        Dim oDBConnection As OdbcConnection = Nothing
        Try
            oDBConnection = New OdbcConnection(g_DBConnString)
            sKey = "opening temp connection"
            oDBConnection.Open()
            oDBCommand = oDBConnection.CreateCommand
            oDBCommand.CommandText = "SELECT * FROM tsERPDBENUMLN  WHERE TABLENAME = ? and FIELDNAME= ?"
            oDBCommand.Parameters.AddWithValue("@TableName", sDBTableName)
            oDBCommand.Parameters.AddWithValue("@FieldName", sDBFieldName)
            sKey = "executing reader"
            oDBDataReader = oDBCommand.ExecuteReader()
            oEnumColl = New Collection
            sKey = "looping reader"
            While oDBDataReader.Read
                oEnumColl.Add(oDBDataReader.Item("ERPENUMVALUE"), oDBDataReader.Item("ERPENUMNAME").ToString)

            End While
            oDBDataReader.Close()
            oDBConnection.Close()
            oDBCommand = Nothing
            sKey = "looping done"
            BuildEnumCollection = oEnumColl
        Catch ex As Exception
            WriteToLogFile("Error in BuildEnumCollection at " & sKey & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            If oDBDataReader IsNot Nothing AndAlso oDBDataReader.IsClosed = False Then
                oDBDataReader.Close()
            End If
            If oDBConnection IsNot Nothing Then
                oDBConnection.Close()
            End If
            oDBCommand = Nothing
            BuildEnumCollection = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Runs each command as its own statement on g_Connection and returns True only when all of
    ''' them ran. The first failure stops the loop and is logged together with the failing SQL text.
    ''' This method opens no transaction, so statements executed before the failure are not undone
    ''' here. A command with a count query becomes one block that counts the keyed rows, inserts
    ''' when the count is 0 and otherwise updates; a command without one runs its delete alone.
    ''' </summary>
    Public Function ExecuteSQLCommands(ByVal oSQLCollection As Collection) As Boolean
        Dim sCurrentStmt As String = ""
        Dim oTempCommand As CMDSQL
        Dim iCount As Integer
        Dim oExecuteCommand As OdbcCommand
        Dim sStep As String = ""
        Dim sFirstExistenceCheckStmt As String = ""
        Dim sSecondExistenceCheckStmt As String = ""
        Dim sInsertStmtThirdStr As String = ""
        Dim sUpdateStmtFourthStr As String = ""

        Dim bReturnValue As Boolean = False
        Try
            If g_Connection.State = ConnectionState.Closed Then
                sStep = "connection is closed, opening it again"
                g_Connection.Open()
            End If

            ' Both branches build the same frame of declare counter, count, insert if zero, else
            ' update, each in the syntax of its own database.
            If g_DatabaseType = DB_TYPE.MSSQL Then

                sFirstExistenceCheckStmt = "DECLARE @iCount int" & vbNewLine & "BEGIN" & vbNewLine
                sSecondExistenceCheckStmt = "IF(@iCount) = 0" & vbNewLine & "BEGIN" & vbNewLine
                sInsertStmtThirdStr = "END" & vbNewLine & "ELSE" & vbNewLine & "BEGIN" & vbNewLine
                sUpdateStmtFourthStr = "END" & vbNewLine & "END" & vbNewLine

            Else
                sFirstExistenceCheckStmt = "DECLARE iCount NUMBER;" & vbNewLine & "BEGIN" & vbNewLine
                sSecondExistenceCheckStmt = "IF(iCount) = 0 THEN" & vbNewLine
                sInsertStmtThirdStr = "ELSE" & vbNewLine
                sUpdateStmtFourthStr = "END IF;" & vbNewLine & "END;"

            End If
            ' A Calendar_v3 create first clears the tcccp030 rows for the calendar key taken from
            ' the first command's count query. The EventEntity lookup succeeds despite the
            ' different capitalisation because Collection keys ignore case. An empty command
            ' collection makes Item(1) throw, which is logged and returns False.
            If g_BDEActionTaken = "create" And getControlAreaAttribute("EventEntity") = "Calendar_v3" Then
                oTempCommand = oSQLCollection.Item(1)
                sCurrentStmt = "DELETE FROM tcccp030 " & GetWhereConditionForCalendar(oTempCommand.sSelectStmt) 'the filter is calculated based on current date +- number of days mentioned in BssCalFrom and BssCalTo in tsparameter table
                oExecuteCommand = g_Connection.CreateCommand
                oExecuteCommand.CommandText = sCurrentStmt
                sStep = sCurrentStmt
                oExecuteCommand.ExecuteNonQuery()
                oExecuteCommand.Dispose()
                oExecuteCommand = Nothing
                sCurrentStmt = ""

            End If
            For iCount = 1 To oSQLCollection.Count
                oTempCommand = oSQLCollection.Item(iCount)

                If oTempCommand.sSelectStmt.Length > 0 Then

                    sCurrentStmt = sFirstExistenceCheckStmt & oTempCommand.sSelectStmt & vbNewLine
                    sCurrentStmt = sCurrentStmt & sSecondExistenceCheckStmt
                    sCurrentStmt = sCurrentStmt & oTempCommand.sInsertStmt & vbNewLine
                    sCurrentStmt = sCurrentStmt & sInsertStmtThirdStr
                    sCurrentStmt = sCurrentStmt & oTempCommand.sUpdateStmt & vbNewLine
                    sCurrentStmt = sCurrentStmt & sUpdateStmtFourthStr

                Else
                    sCurrentStmt = oTempCommand.sDeleteStmt
                End If
                oExecuteCommand = g_Connection.CreateCommand
                oExecuteCommand.CommandText = sCurrentStmt
                sStep = sCurrentStmt
                oExecuteCommand.ExecuteNonQuery()
                oExecuteCommand.Dispose()
                oExecuteCommand = Nothing
                sCurrentStmt = ""
            Next
            bReturnValue = True
        Catch ex As Exception
            WriteToLogFile("Error in ExecuteSQLCommands at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try
        Return bReturnValue
    End Function

    ''' <summary>
    ''' Converts one incoming text value into the SQL literal for its data type, and returns the
    ''' plain converted value through sUnformattedValue, which feeds DBFieldActualValue for the XML
    ''' output. A Number, Period or GanttPeriod value that cannot be converted raises
    ''' ApplicationException after the Select, which ParseToDBField turns into a failed field.
    ''' Unknown or missing types fall to Case Else.
    ''' </summary>
    Public Function ParseValueByDataType(ByVal sFieldName As String, ByVal sFieldVal As String, ByVal sDataType As String, ByVal oEnumColl As Collection, ByRef sUnformattedValue As String) As String
        Dim sRetValue As String
        Dim sDBDateFormat As String
        Dim sStep As String
        Dim bError As Boolean = False
        Dim bIsDecimal As Boolean
        Dim iIntegralValue As Integer
        Dim sArray() As String
        Dim dDecimalValue As Decimal
        Dim sConvertDateString As String
        Dim iVal As Integer
        Select Case sDataType
            Case "String"

                sStep = "entered in String case"
                ' CCAL values longer than 8 characters are cut to their first 8 characters before
                ' quoting.
                If sFieldName = "CCAL" Then
                    If sFieldVal.Length > 0 And sFieldVal.Length > 8 Then
                        sFieldVal = sFieldVal.Substring(0, 8)
                    End If
                End If

                sUnformattedValue = sFieldVal
                ' Whitespace-only text counts as blank and becomes sEmptyStringValue. Any other
                ' value is kept untrimmed, has embedded quotes doubled and is wrapped as a Unicode
                ' literal; for example, it's becomes N'it''s'.
                If sFieldVal.Trim.Length = 0 Then
                    sFieldVal = sEmptyStringValue
                Else
                    sFieldVal = "N'" & sFieldVal.Replace("'", "''") & "'"
                End If
                sRetValue = sFieldVal
            Case "Enum"

                sStep = "entered in enum case"
                ' Empty enum text maps to 0. Any other text must be a name in the column's enum
                ' collection, otherwise Collection.Item throws and the field fails.
                If Len(sFieldVal) = 0 Then
                    sRetValue = "0"
                Else
                    sRetValue = oEnumColl.Item(sFieldVal)
                End If
                sUnformattedValue = sRetValue
            ' sDBDateFormat is the to_date pattern for the ORACLE branch and sConvertDateString is
            ' the style argument passed to CONVERT otherwise; NumericTime uses neither.
            Case "Date", "DateOnly", "TimeOnly", "NumericTime"

                sStep = "entered in date case"
                Select Case sDataType
                    Case "Date"
                        sDBDateFormat = "yyyy-mm-dd hh24:mi:ss"
                        sConvertDateString = "120"
                    Case "DateOnly"
                        sDBDateFormat = "yyyy-mm-dd"
                        sConvertDateString = "120"
                    Case "TimeOnly"
                        sDBDateFormat = "hh24:mi:ss"
                        sConvertDateString = "108"
                    Case Else
                        sDBDateFormat = "yyyy-mm-dd hh24:mi:ss"
                        sConvertDateString = "120"
                End Select
                'convert the BDE format to the DB format by calling
                If sFieldVal.Length > 0 Then
                    ' Empty text becomes an unquoted NULL. A NumericTime value whose time is 09:05
                    ' is first normalised by ConvertBDEDateToDBDate and then reduced to 905 by
                    ' ConvertTimeToNumeric, which is stored bare. Other date types are wrapped in
                    ' to_date(...) or CONVERT(DATETIME, ...), with any quote doubled.
                    sRetValue = ConvertBDEDateToDBDate(sFieldVal, g_DatabaseType, sDataType)
                    sUnformattedValue = sRetValue

                    If sDataType = "NumericTime" Then
                        sRetValue = ConvertTimeToNumeric(sRetValue)
                        sUnformattedValue = sRetValue

                    Else
                        If g_DatabaseType = DB_TYPE.ORACLE Then
                            sRetValue = "to_date('" & sRetValue.Replace("'", "''") & "','" & sDBDateFormat & "')"
                        Else
                            sRetValue = "CONVERT(DATETIME,'" & sRetValue.Replace("'", "''") & "'," & sConvertDateString & ")"
                        End If
                    End If
                Else
                    sRetValue = "NULL"
                    sUnformattedValue = sRetValue
                End If
            Case "Number"
                sRetValue = "0"
                ' First converting "," to "."
                sFieldVal = sFieldVal.Replace(",", ".")

                ' If ".", then convert to Integer
                If sFieldVal.Contains(".") Then

                    ' A comma has already become the decimal point, so 3,7 and 3.7 are treated
                    ' alike. Text with a point is parsed in invariant culture into an Integer
                    ' variable, so the fraction is rounded away (3.7 gives 4). Text without a
                    ' point must be a whole Integer. Unparsable text, including an empty value,
                    ' sets bError and fails the field.
                    If Single.TryParse(sFieldVal.Trim, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, iIntegralValue) Then

                        sRetValue = iIntegralValue.ToString
                    Else
                        bError = True
                    End If
                ElseIf Integer.TryParse(sFieldVal.Trim, iVal) Then
                    sRetValue = iVal.ToString
                Else
                    bError = True
                End If

                sUnformattedValue = sRetValue
            Case "Period"

                ' ConvertBDEPeriodDateToNumeric returns total hours as current-culture text, so a
                ' decimal comma is turned into a point here. Its failure value -1 raises the
                ' error. For example, P1DT2H30M gives 26.5.
                sRetValue = ConvertBDEPeriodDateToNumeric(sFieldVal)

                ' First converting "," to "."
                sRetValue = sRetValue.Replace(",", ".")

                ' If -1, mark as error
                If sRetValue = "-1" Then
                    bError = True
                End If


                sUnformattedValue = sRetValue
            Case "GanttPeriod"

                ' Renders the hours as text with the fraction of an hour turned into rounded,
                ' unpadded minutes. For example, 26.5 becomes N'26 Hours 30 Minutes', 26.1 becomes
                ' N'26 Hours 6 Minutes', and a whole 26 becomes N'26 Hours 00 Minutes'. bIsDecimal
                ' records whether the culture wrote a comma, so the fraction is parsed back with
                ' the same separator.
                sRetValue = ConvertBDEPeriodDateToNumeric(sFieldVal)

                ' First converting "," to "."
                bIsDecimal = sRetValue.Contains(",")
                sRetValue = sRetValue.Replace(",", ".")

                ' If -1, mark as error
                If sRetValue = "-1" Then
                    bError = True
                End If

                ' If "." is present, then separate the decimal part and convert to number of minutes.
                If Not bError Then

                    If sRetValue.Contains(".") Then

                        sArray = sRetValue.Split(".")

                        'Converting the decimal part of the string into number of minutes
                        If bIsDecimal Then
                            dDecimalValue = Decimal.Parse("0," & sArray(1))
                        Else
                            dDecimalValue = Decimal.Parse("0." & sArray(1))
                        End If
                        dDecimalValue = dDecimalValue * 60
                        dDecimalValue = Decimal.Round(dDecimalValue)

                        sRetValue = sArray(0) & " Hours " & (Decimal.Round(dDecimalValue)).ToString & " Minutes"
                    Else

                        ' If "." is not present, then the value can be converted to hours and minutes
                        ' by assuming "00" minutes.
                        sRetValue = sRetValue & " Hours 00" & " Minutes"

                    End If

                End If

                ' Providing the value in unformatted style
                sUnformattedValue = sRetValue

                ' Putting the value in formatted style
                sRetValue = "N'" & sRetValue & "'"

            Case Else
                sStep = "entered in else case"
                Dim dNumericValue As Decimal
                ' Numeric text in invariant culture, such as 12.5 or -3, stays bare, while ABC
                ' becomes N'ABC'. Empty text fails TryParse and becomes N''. sUnformattedValue
                ' keeps the untouched input.
                If Decimal.TryParse(sFieldVal.Trim, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, dNumericValue) Then
                    sRetValue = sFieldVal
                Else
                    sRetValue = "N'" & sFieldVal.Replace("'", "''") & "'"
                End If
                sUnformattedValue = sFieldVal
        End Select


        ' The result is assigned before the error check, but after a throw the caller never
        ' receives it.
        ParseValueByDataType = sRetValue

        If bError Then

            Throw New ApplicationException("ParseValueByDataType failed for " & sDataType & " BDE value " & sFieldVal)

        End If
    End Function

    ''' <summary>
    ''' Normalises an incoming date-time text into the format for sDBDataType. Blank text gives
    ''' NULL. When the text has both T and Z, both are removed before parsing, so DateTime.TryParse
    ''' keeps the clock time as given instead of shifting it from UTC to local time. With only a T,
    ''' that T is replaced the same way. Text that fails to parse, or has no T, is returned as it
    ''' stands, and an exception returns "". For example, a value ending in T08:30:00Z with TimeOnly
    ''' becomes 08:30:00.
    ''' </summary>
    Public Function ConvertBDEDateToDBDate(ByVal sBDEDate As String, ByVal iDBType As Integer, _
                                           ByVal sDBDataType As String) As String
        Dim dConvertedDate As DateTime
        Dim sTempBDEDate As String
        Dim sStep As String = ""
        Dim sDBDateFormat As String

        Select Case sDBDataType

            ' Date and NumericTime share the full date-time format; the caller reduces NumericTime
            ' to hours and minutes afterwards.
            Case "Date", "NumericTime"
                sDBDateFormat = "yyyy-MM-dd HH:mm:ss"
            Case "DateOnly"
                sDBDateFormat = "yyyy-MM-dd"
            Case "TimeOnly"
                sDBDateFormat = "HH:mm:ss"
            Case Else
                sDBDateFormat = "yyyy-MM-dd HH:mm:ss"
        End Select
        ' sBDEDate = "0001-01-01T00:00:00Z" sample value sent by ERP LN BDE 
        Try
            sTempBDEDate = sBDEDate

            sStep = "check if date = null"
            If Len(Trim(sTempBDEDate)) = 0 Then
                ConvertBDEDateToDBDate = "NULL"
                sStep = "date is null = true"
                Exit Function
            End If
            sStep = "check if contains time"
            If sTempBDEDate.Contains("T") And sTempBDEDate.Contains("Z") Then
                sStep = "contains time"
                sTempBDEDate = sTempBDEDate.Replace("T", " ")
                sTempBDEDate = sTempBDEDate.Replace("Z", "")
                sStep = "convert to local time"

                If DateTime.TryParse(sTempBDEDate, dConvertedDate) Then
                    sTempBDEDate = dConvertedDate.ToString(sDBDateFormat)
                Else
                    sStep = "convert to local time - error"
                    sTempBDEDate = sTempBDEDate
                End If
            ElseIf sTempBDEDate.Contains("T") Then
                sStep = "contains T only"
                sTempBDEDate = sTempBDEDate.Replace("T", " ")
                sStep = "convert to local time"
                If DateTime.TryParse(sTempBDEDate, dConvertedDate) Then
                    sTempBDEDate = dConvertedDate.ToString(sDBDateFormat)
                Else

                    sStep = "convert to local time - error"
                    sTempBDEDate = sTempBDEDate
                End If
            End If
        Catch ex As Exception
            WriteToLogFile("Error in ConvertBDEDateToDBDate at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            sTempBDEDate = ""
        End Try
        ConvertBDEDateToDBDate = sTempBDEDate
    End Function

    ''' <summary>
    ''' Converts a duration such as P1Y2M3DT4H5M into total hours, using 365-day years and 30-day
    ''' months. Splitting at T keeps the month M of the date part apart from the minute M of the
    ''' time part. For example, P1DT2H30M gives 24 + 2 + 30/60 = 26.5. Seconds are read but never
    ''' added, so PT1H30M45S gives 1.5. A non-numeric piece makes CInt throw, and the method returns
    ''' -1.
    ''' </summary>
    Public Function ConvertBDEPeriodDateToNumeric(ByVal sBDEPeriod As String) As String
        Dim iYear As String = "0"
        Dim iDay As String = "0"
        Dim iMin As String = "0"
        Dim iHour As String = "0"
        Dim iMonth As String = "0"
        Dim iSecond As String = "0"
        Dim sStep As String = ""
        Dim sDate As String = ""
        Dim sTime As String = ""
        Dim decTotalHrs As Decimal
        Dim sArray() As String
        Dim sPeriod As String
        Try

            sStep = "converting period " & sBDEPeriod

            If InStr(sBDEPeriod, "P") = -1 Then
                ConvertBDEPeriodDateToNumeric = "0"
                Exit Function
            End If
            sPeriod = sBDEPeriod.Replace("P", "")
            If InStr(sPeriod, "T") <> 0 Then
                sArray = sPeriod.Split("T")
                sDate = sArray(0)
                sTime = sArray(1)
            Else
                sDate = sPeriod
            End If
            If sDate.Length > 0 Then
                If sDate.Contains("Y") Then
                    iYear = Mid(sDate, 1, sDate.IndexOf("Y"))
                    sDate = sDate.Replace(iYear & "Y", "")
                End If
                If sDate.Contains("M") Then
                    iMonth = Mid(sDate, 1, sDate.IndexOf("M"))
                    sDate = sDate.Replace(iMonth & "M", "")
                End If
                If sDate.Contains("D") Then
                    iDay = Mid(sDate, 1, sDate.IndexOf("D"))
                    sDate = sDate.Replace(iDay & "D", "")
                End If
            End If
            If sTime.Length > 0 Then
                sTime = sTime.Replace("T", "")
                If InStr(sTime, "H") <> 0 Then
                    iHour = Mid(sTime, 1, sTime.IndexOf("H"))
                End If
                If InStr(sTime, "M") <> 0 Then
                    sTime = sTime.Replace(iHour & "H", "")
                    iMin = Mid(sTime, 1, sTime.IndexOf("M"))
                End If
                If InStr(sTime, "S") <> 0 Then
                    sTime = sTime.Replace(iMin & "M", "")
                    iSecond = Mid(sTime, 1, sTime.IndexOf("S"))
                End If
            End If

            decTotalHrs = CInt(iYear) * 365 * 24
            decTotalHrs = decTotalHrs + (CInt(iMonth) * 30 * 24)
            decTotalHrs = decTotalHrs + (CInt(iDay) * 24)
            decTotalHrs = decTotalHrs + CInt(iHour)
            decTotalHrs = decTotalHrs + (CInt(iMin) / 60)

            ConvertBDEPeriodDateToNumeric = decTotalHrs.ToString

        Catch ex As Exception
            ConvertBDEPeriodDateToNumeric = "-1"
        End Try
    End Function

    ''' <summary>
    ''' Builds the WHERE clause that identifies one row, using the key mappings stored in
    ''' g_PKCollection under entity_table and the values collected for that row pointer. It also
    ''' writes the matching count query into sSelectStmt for the existing-row check. The three
    ''' partner tags and the two warehouse tags are renamed first so they share one key set. A key
    ''' whose value was not collected is written as the text ????. With no key mappings the clause
    ''' is empty, so the update and delete carry no WHERE condition.
    ''' </summary>
    Public Function PrepareWhereCondition(ByVal sBDEName As String, ByVal sTablename As String, ByVal iRowPointer As Integer, ByVal oFieldColl As Collection, ByRef sSelectStmt As String) As String
        Dim iRowPointerCount As Integer
        Dim oKeyColl As Collection
        Dim oKeyDetails As New TABLEDATA
        Dim oDBMappingSchema As New MAPPINGSCHEMA
        Dim sBDEFieldName As String
        Dim sKey As String
        Dim sTemp As String = ""
        Dim sDBFieldName As String
        Dim sDBFieldValue As String
        Dim sDBTableName As String = ""
        Dim Output As String = ""
        Dim sStep As String = ""
        Dim bFieldExist As Boolean = False
        Dim sReturnValue As String = False

        Try
            oKeyColl = New Collection
            Select Case sBDEName

                Case "InvoiceFromBusinessPartner", "InvoiceToBusinessPartner", "SoldToBusinessPartner"
                    sBDEName = "BusinessPartner"
                Case "GeneralWarehouse", "Warehouses"
                    sBDEName = "Warehouses"
            End Select
            sKey = sBDEName & "_" & sTablename

            If g_PKCollection.Contains(sKey) Then
                oKeyColl = g_PKCollection.Item(sKey)
            End If
            For iRowPointerCount = 1 To oKeyColl.Count
                oDBMappingSchema = oKeyColl.Item(iRowPointerCount)

                sBDEFieldName = oDBMappingSchema.BDEFieldName
                sDBFieldName = oDBMappingSchema.DBFieldName
                sDBTableName = oDBMappingSchema.DBTableName

                ' The lookup key joins the possibly renamed entity, the BDE field name and the row
                ' pointer, the same shape under which ProcessRecordNode and
                ' AddParentPrimaryKeysToChild store entries.
                sKey = sBDEName & "_" & sBDEFieldName & "_" & iRowPointer
                If oFieldColl.Contains(sKey) Then    'Parent Primary Key field should have been parsed

                    oKeyDetails = oFieldColl.Item(sKey)
                    sDBFieldValue = oKeyDetails.DBFieldValue

                    Output = Output & sDBFieldName & " = " & sDBFieldValue & " AND "
                    sTemp = sTemp & sDBFieldName & " , "
                Else
                    Output = Output & sDBFieldName & " = ???? AND "

                End If
            Next
            ' Cutting at the last AND drops the trailing connector. For example, keys K1 and K2
            ' with values N'A1' and 10 give " WHERE K1 = N'A1' AND K2 = 10 ".
            If Output.Length > 0 Then
                Output = Output.Substring(0, Output.LastIndexOf("AND"))
                Output = " WHERE " & Output
            End If

            If sTemp.Length > 0 Then
                sTemp = sTemp.Substring(0, sTemp.LastIndexOf(","))
            End If

            ' The table comes from the last key mapping read, not from sTablename. The ORACLE form
            ' counts into the block variable iCount and the other form into @iCount, matching the
            ' declarations that ExecuteSQLCommands wraps around it.
            If g_DatabaseType = DB_TYPE.ORACLE Then
                sSelectStmt = "SELECT Count(*) into iCount FROM " & sDBTableName & Output
            Else
                sSelectStmt = "SELECT @iCount = Count(*)  FROM " & sDBTableName & Output
            End If
            sReturnValue = Output
        Catch ex As Exception
            WriteToLogFile("Error in PrepareWhereCondition at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try
        Return sReturnValue
    End Function

    ''' <summary>
    ''' Copies the parent's key entries onto a child record's row. Each entry gets the child's row
    ''' pointer and element name, takes the child's mapped table when a child_field mapping exists,
    ''' and is stored under child_field_row unless that key is already taken. PrepareWhereCondition
    ''' then finds the parent keys for the child's WHERE clause. An exception stops the loop,
    ''' leaving later parent keys uncopied.
    ''' </summary>
    Public Function AddParentPrimaryKeysToChild(ByVal sBDEName As String, ByVal oParentPKColl As Collection, ByVal iRowPointer As Integer, _
    ByRef oFieldCol As Collection) As Boolean

        Dim oParentData As TABLEDATA
        Dim oMappingSchema As MAPPINGSCHEMA
        Dim sBDEFieldName As String
        Dim sKey As String
        Dim sStep As String = ""
        Dim sCalendarCode As String = ""
        Try
            For Each oParentData In oParentPKColl
                oParentData.RowPointer = iRowPointer

                If Not MergeChildrenToParent() Then
                    oParentData.BDEName = sBDEName
                End If
                sBDEFieldName = oParentData.BDEFieldName 'sName is the actual BDE field mapping to the DB table field
                sKey = sBDEName & "_" & sBDEFieldName
                sStep = "processing " & sKey
                If g_MappingSchemaColl.Contains(sKey) Then
                    oMappingSchema = g_MappingSchemaColl.Item(sKey)
                    oParentData.DBTableName = oMappingSchema.DBTableName
                End If
                'Remove the additional child key field data for this child record. So that a new record could be generated if there
                'are more than one related child entries. 
                sKey = sBDEName & "_" & sBDEFieldName & "_" & iRowPointer
                sStep = "processing " & sKey
                ' sNative Key contains BDEName, Fieldname, and rowpointer. 

                If Not oFieldCol.Contains(sKey) Then
                    oFieldCol.Add(oParentData, sKey)

                End If
                If g_CurrentAppln = 4009 Then
                    'skip calendar case
                Else
                    If sCurrentBDE = "Calendar_v3" And sBDEFieldName = "calendarCode" Then
                        'calendar special case. here we have calar BDE name which need to be mapped to the primary key of the ragen record - ract in tcemp010.
                        'the calarcode is present in caar and cccp.
                        sStep = "calendar special case"
                        ' The ract value is the calendarCode text from character index 9 onward,
                        ' quoted with any quote doubled and without the N prefix; a 12-character
                        ' code keeps its last 3 characters. A code shorter than 9 characters makes
                        ' Substring throw, which ends the loop through the handler.
                        sKey = sBDEName & "_CCAL_" & iRowPointer
                        If Not oFieldCol.Contains(sKey) Then
                            oParentData.DBIsPKKey = Field_Type.PK
                            oParentData.DBFieldName = "ract"
                            sCalendarCode = oParentData.FieldValue.Substring(9, oParentData.FieldValue.Length - 9)
                            oParentData.DBFieldValue = "'" & sCalendarCode.Replace("'", "''") & "'"
                            oParentData.BDEFieldName = "CCAL"
                            oParentData.FieldValue = sCalendarCode
                            oFieldCol.Add(oParentData, sKey)

                        End If
                    End If
                End If

            Next
        Catch ex As Exception
            WriteToLogFile("Error in AddParentPrimaryKeysToChild at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try
    End Function
    ''' <summary>
    ''' This function is used to create an output file which is ment for the middleware to process the data received. 
    ''' The document is stored in Web directory 
    ''' </summary>
    ''' <param name="oFieldsCollection"></param>
    ''' <param name="iStartFrom">This is the start index of the row to be processed.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteChangeDataXMLForMobileService(ByVal oFieldsCollection As Collection, Optional ByVal iStartFrom As Integer = 1) As Boolean
        Dim sDBFieldName As String = ""
        Dim sDBFieldValue As String = ""
        Dim oTableData As TABLEDATA
        Dim iCount As Integer
        Dim bReturnValue As Boolean
        Dim oChangedDataVOM As System.Xml.XmlDocument = Nothing          '//-> Creating and Populating XML Document
        Dim oTempChangedDataVOM As System.Xml.XmlDocument = Nothing
        Dim oXMLWriter As System.Xml.XmlWriter = Nothing
        Dim sManipulationLevel As String = ""
        Dim sGenDate As String = ""
        Dim sFileName As String = ""
        Dim sFileTime As String = ""
        Dim sParentTableName As String = ""
        Dim sManipulationType As String = ""
        Dim sCurrentTableName As String = ""
        Dim sStep As String = ""
        Dim sPreviousTableName As String = ""
        Dim sServiceCenter As String = ""
        Dim sBDEActivityStatus As String = ""
        Try
            bReturnValue = False
            sStep = "Coverting Date to UTC Format"
            ' One timestamp pair is taken per call: sGenDate fills the TIME and GENDATE attributes
            ' and sFileTime goes into the file name.
            sGenDate = System.DateTime.UtcNow.ToString("yyyyMMddHHmmss")
            sFileTime = System.DateTime.UtcNow.ToString("yyyy-MM-dd HH-mm-ss")

            ' Walks the entries from iStartFrom and builds <VOMasterData COMP
            ' TIME><table><keycolumn keycolumn=value … GENDATE STATUS>field
            ' elements</keycolumn></table></VOMasterData> for one run of entries sharing a
            ' DBTableName. Every entry, key or not, is first collected under a scratch ROOT
            ' element, using its unformatted value. When the table changes, the collected elements
            ' except the newest move under the previous table, that file is saved, and the method
            ' calls itself from the current index so the next table starts a fresh document.
            For iCount = iStartFrom To oFieldsCollection.Count
                oTableData = oFieldsCollection.Item(iCount)
                sDBFieldName = oTableData.DBFieldName
                sDBFieldValue = oTableData.DBFieldActualValue
                sCurrentTableName = oTableData.DBTableName
                sParentTableName = sCurrentTableName
                sBDEActivityStatus = oTableData.BDEActionType

                ' Only key entries touch the master document. The first key entry creates it,
                ' along with the element named after that key column (sManipulationLevel); later
                ' keys of the same table become extra attributes inserted before GENDATE. The
                ' document exists only after a key entry, so a run without one fails when merging,
                ' and the handler logs it.
                If oTableData.DBIsPKKey = Field_Type.PK Then

                    sStep = "Processing PrimaryKey Field: " & sDBFieldName
                    If oChangedDataVOM Is Nothing Then

                        oChangedDataVOM = New System.Xml.XmlDocument
                        oChangedDataVOM.LoadXml("<VOMasterData/>")
                        oChangedDataVOM.SelectSingleNode("VOMasterData").Attributes.Append(GetAttribute(oChangedDataVOM, "COMP", g_CompanyNumber))
                        oChangedDataVOM.SelectSingleNode("VOMasterData").Attributes.Append(GetAttribute(oChangedDataVOM, "TIME", sGenDate))
                        oChangedDataVOM.SelectSingleNode("VOMasterData").AppendChild(GetXMLNode(oChangedDataVOM, sCurrentTableName, ""))
                        ' For OBJECTS, CONFIGURATIONS and CONFIGURATIONTOPOBJECTS, the table
                        ' element also carries SERVICECENTER, taken from the first MPDT or CWOC
                        ' entry anywhere in the collection.
                        If isServiceCenterDependentTable(sCurrentTableName) Then
                            sServiceCenter = GetServiceCenterValue(sCurrentTableName, oFieldsCollection)
                            oChangedDataVOM.SelectSingleNode("VOMasterData/" & sCurrentTableName).Attributes.Append(GetAttribute(oChangedDataVOM, "SERVICECENTER", sServiceCenter))
                        End If
                        oChangedDataVOM.SelectSingleNode("VOMasterData/" & sCurrentTableName).AppendChild(GetXMLNode(oChangedDataVOM, sDBFieldName, ""))
                        oChangedDataVOM.SelectSingleNode("VOMasterData/" & sCurrentTableName & "/" & sDBFieldName).Attributes.Append(GetAttribute(oChangedDataVOM, sDBFieldName, sDBFieldValue))
                        sManipulationLevel = sDBFieldName
                        Select Case g_BDEActionTaken
                            Case "create"
                                sManipulationType = "I"
                            Case "change"
                                Select Case sBDEActivityStatus
                                    Case "create"
                                        sManipulationType = "I"
                                    Case "change"
                                        sManipulationType = "M"
                                    Case "delete"
                                        sManipulationType = "D"
                                    Case Else
                                        sManipulationType = "M"
                                End Select
                            Case "delete"
                                sManipulationType = "D"
                        End Select

                        oChangedDataVOM.SelectSingleNode("VOMasterData/" & sCurrentTableName & "/" & sManipulationLevel).Attributes.Append(GetAttribute(oChangedDataVOM, "GENDATE", sGenDate))
                        oChangedDataVOM.SelectSingleNode("VOMasterData/" & sCurrentTableName & "/" & sManipulationLevel).Attributes.Append(GetAttribute(oChangedDataVOM, "STATUS", sManipulationType))

                    Else
                        If sPreviousTableName = sCurrentTableName Then
                            oChangedDataVOM.SelectSingleNode("VOMasterData/" & sCurrentTableName & "/" & sManipulationLevel).Attributes.InsertBefore(GetAttribute(oChangedDataVOM, sDBFieldName, sDBFieldValue), oChangedDataVOM.SelectSingleNode("VOMasterData/" & sCurrentTableName & "/" & sManipulationLevel).Attributes.ItemOf("GENDATE"))
                        End If
                    End If

                End If

                sStep = "Processing field: " & sDBFieldName
                ' The DSCA column of SERVICECONTRACTS is written as a DESC element.
                If sCurrentTableName = "SERVICECONTRACTS" And sDBFieldName = "DSCA" Then
                    sDBFieldName = "DESC"
                End If
                If oTempChangedDataVOM Is Nothing Then      'no records have previously been parsed.

                    oTempChangedDataVOM = New System.Xml.XmlDocument
                    oTempChangedDataVOM.LoadXml("<ROOT/>")
                    oTempChangedDataVOM.SelectSingleNode("ROOT").AppendChild(GetXMLNode(oTempChangedDataVOM, sDBFieldName, sDBFieldValue))
                Else
                    oTempChangedDataVOM.SelectSingleNode("ROOT").AppendChild(GetXMLNode(oTempChangedDataVOM, sDBFieldName, sDBFieldValue))
                End If
                ' A change to a different, non-empty table name ends the previous run. The loop
                ' stops at ChildNodes.Count - 2 because the newest scratch element belongs to the
                ' new table; the recursive call, which starts again at iCount, collects it again.
                If Not sPreviousTableName = sCurrentTableName And Not sPreviousTableName = "" And Not sCurrentTableName = "" Then
                    For i As Integer = 0 To oTempChangedDataVOM.SelectSingleNode("ROOT").ChildNodes.Count - 2
                        sStep = "Merging the first XML"
                        oChangedDataVOM.SelectSingleNode("VOMasterData/" & sPreviousTableName & "/" & sManipulationLevel).AppendChild(oChangedDataVOM.ImportNode(oTempChangedDataVOM.SelectSingleNode("ROOT").ChildNodes.Item(i), True))
                    Next
                    sStep = "Writing the XML to file"
                    sFileName = g_WebDirectoryPath & "\" & sPreviousTableName & "-" & sFileTime & ".xml"

                    oChangedDataVOM.Save(sFileName)

                    ' The recursive call handles the rest of the collection, one table run per
                    ' call level, so this level stops here.
                    Call WriteChangeDataXMLForMobileService(oFieldsCollection, iCount)
                    Exit Function
                Else
                    sPreviousTableName = sCurrentTableName
                End If

            Next
            sStep = "Merging the XML"
            ' The final run: all remaining scratch elements go under the last table's key element,
            ' and the file is named after the last entry's table.
            For i As Integer = 0 To oTempChangedDataVOM.SelectSingleNode("ROOT").ChildNodes.Count - 1
                oChangedDataVOM.SelectSingleNode("VOMasterData/" & sCurrentTableName & "/" & sManipulationLevel).AppendChild(oChangedDataVOM.ImportNode(oTempChangedDataVOM.SelectSingleNode("ROOT").ChildNodes.Item(i), True))
            Next
            sStep = "Writing the XML to file"

            sFileName = g_WebDirectoryPath & "\" & sParentTableName & "-" & sFileTime & ".xml"

            oChangedDataVOM.Save(sFileName)

            bReturnValue = True

        Catch ex As Exception
            WriteToLogFile("Exception occured in WriteChangeDataXMLForMobileService() : " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            bReturnValue = False
        End Try

        Return bReturnValue

    End Function


    ''' <summary>
    ''' This function is used to get the attribute element of an xml file from a collection.
    ''' </summary>
    ''' <param name="oXMLDocument"></param>
    ''' <param name="sFieldName"></param>
    ''' <param name="sFieldValue"></param>
    ''' <returns>XmlAttribute</returns>
    ''' <remarks></remarks>
    Public Function GetAttribute(ByRef oXMLDocument As XmlDocument, ByVal sFieldName As String, ByVal sFieldValue As String) As XmlAttribute


        Dim oReturnValue As XmlAttribute
        Try


            'Get the attributes
            Dim oAttribute As XmlAttribute
            ' Attributes must be created by the document they are appended to, which is why
            ' callers pass their own document. An invalid XML name makes CreateAttribute throw,
            ' and the method returns Nothing.
            oAttribute = oXMLDocument.CreateAttribute(sFieldName)
            oAttribute.Value = sFieldValue
            oReturnValue = oAttribute

        Catch ex As Exception
            WriteToLogFile("Exception occured in GetAttribute() : " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            oReturnValue = Nothing
        End Try

        Return oReturnValue

    End Function

    ''' <summary>
    ''' This function is used to Get the XML node from the xml collection
    ''' </summary>
    ''' <param name="oXMLDocument"></param>
    ''' <param name="sFieldName"></param>
    ''' <param name="sFieldValue"></param>
    ''' <returns>XmlNode</returns>
    ''' <remarks></remarks>
    Public Function GetXMLNode(ByRef oXMLDocument As XmlDocument, ByVal sFieldName As String, ByVal sFieldValue As String) As XmlNode

        Dim oReturnValue As XmlNode
        Try

            Dim oNewNode As XmlNode
            oNewNode = oXMLDocument.CreateNode(XmlNodeType.Element, sFieldName, "")
            ' Empty text, and the literal NULL produced for blank dates, leave the element empty,
            ' so missing values appear as empty elements rather than as the word NULL.
            If sFieldValue.Length > 0 And Not sFieldValue = "NULL" Then
                oNewNode.InnerText = sFieldValue
            End If
            oReturnValue = oNewNode

        Catch ex As Exception
            WriteToLogFile("Exception occured in GetAttribute() : " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            oReturnValue = Nothing
        End Try

        Return oReturnValue

    End Function

    ''' <summary>
    ''' This function retrieves the company number corresponding to the database copy of LN
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Function GetCompanyNumber() As String
        Dim oDBCommand As OdbcCommand
        Dim oDBDataReader As OdbcDataReader = Nothing
        Dim sSQL As String
        Dim sStep As String = ""

        ' Starts as "0", which remains the result when tsparameters has no row or the query fails;
        ' only the first row's COMP value is read.
        GetCompanyNumber = "0"

        Try
            sStep = "creating command "
            sSQL = "SELECT COMP from tsparameters"
            If g_Connection.State = ConnectionState.Closed Then
                sStep = "connection is closed, opening it again"

                g_Connection.Open()
            End If
            oDBCommand = g_Connection.CreateCommand
            oDBCommand.CommandText = sSQL
            oDBDataReader = oDBCommand.ExecuteReader
            sStep = "reader executed "
            If oDBDataReader.Read() Then
                GetCompanyNumber = oDBDataReader.Item("comp").ToString
            End If
            oDBDataReader.Close()

        Catch ex As Exception
            WriteToLogFile("Error occured in GetCompanyNumber at: " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            If oDBDataReader IsNot Nothing Then
                oDBDataReader.Close()
            End If
        End Try
    End Function

    Public Function ReadSSSFile(ByVal sSSSFile As Collection, ByRef sDSN As String, ByRef sUser As String, ByRef sPwd As String) As Boolean


    End Function

    ''' <summary>
    ''' XORs each character code with the code of Chr(1), which flips only the lowest bit, so
    ''' applying the method twice returns the input.
    ''' </summary>
    Public Function EncodePWD(ByVal sInputString As String) As String
        Dim sPWDEncodeString As String = Chr(1)
        Dim iLoopCounter As Integer
        Dim sEncodedString As String = ""
        Dim sString As String = sInputString

        For iLoopCounter = 1 To Len(sString)
            sEncodedString = sEncodedString & Chr(Asc(Mid(sString, iLoopCounter, 1)) Xor Asc(sPWDEncodeString))
        Next

        Return sEncodedString
    End Function

    ''' <summary>
    ''' This function has been implemented with respect to the S8 objective that the attachments does not have a parent node.
    ''' Therefore there are no primary keys. as a result, the child record can not be added into the record collection as
    ''' a primary key entity. 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcludeChildNodeProcess() As Boolean
        Dim bReturnValue As Boolean = False
        ' True makes ProcessRecordNode ignore every nested child record of the current entity.
        ' This holds for Warehouses, WageType_v2 and PriceBooks; for InstallationCluster only when
        ' g_CurrentAppln is 1028; and for Employee only when it is 4009. BusinessPartner and all
        ' other entities get False.
        Select Case sCurrentBDE
            Case "BusinessPartner"

            Case "InstallationCluster"
                If g_CurrentAppln = 1028 Then
                    bReturnValue = True
                End If
            Case "Employee"
                If g_CurrentAppln = 4009 Then
                    bReturnValue = True
                End If
            Case "Warehouses"
                bReturnValue = True
            Case "WageType_v2"
                bReturnValue = True
            Case "PriceBooks"
                bReturnValue = True

        End Select
        Return bReturnValue
    End Function

    ''' <summary>
    ''' True only for BusinessPartner and Warehouse. Nested records of those entities share their
    ''' parent's row pointer and key collection, so their fields land in the parent row's command
    ''' instead of on their own rows with copied keys.
    ''' </summary>
    Public Function MergeChildrenToParent() As Boolean
        Dim bReturnValue As Boolean = False
        Select Case sCurrentBDE
            Case "BusinessPartner"
                bReturnValue = True
            Case "Warehouse"
                bReturnValue = True
        End Select
        Return bReturnValue
    End Function

    ''' <summary>
    ''' Fill Duplicate Field If Any is a method which selects the duplicate fields from the duplicate field collection and 
    ''' adds it to the field collection. This collection will then be fed into the table processor and can be used to insert
    ''' the required data in appropriate tables. 
    ''' </summary>
    ''' <param name="oCurrentRecord">Record of current parsed BDE field data is a TABLEDATA object, collection of all the properties 
    ''' of field to be inserted into table</param>
    ''' <param name="oFieldColl">Collection based on which the tables are to be processed.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FillDuplicateFieldifAny(ByVal oCurrentRecord As TABLEDATA, ByVal oFieldColl As Collection) As Collection

        Dim oMappingSchema As MAPPINGSCHEMA
        Dim sKey As String
        Dim sUnformattedValue As String = ""
        ' With no DuplicateField mappings loaded, the collection is returned untouched.
        If g_DuplicateFieldCollection.Count = 0 Then
            Return oFieldColl
        End If
        ' A duplicate mapping applies when its tag equals the record's table name (ignoring case)
        ' and its BDE field name starts with the record's DB column name. The copy gets the
        ' mapping's column, is not a key, and has its value converted again from the original text
        ' using the mapping's sDataType rather than sBDEDataType. A conversion error propagates to
        ' ProcessRecordNode and fails the record. The tag_field_row key adds each duplicate once
        ' per row.
        For Each oMappingSchema In g_DuplicateFieldCollection
            If oCurrentRecord.BDEName.Equals(oMappingSchema.BDEXMLTagName, StringComparison.InvariantCultureIgnoreCase) Then
                Dim oNewRecord As TABLEDATA = oCurrentRecord
                sUnformattedValue = ""
                If oMappingSchema.BDEFieldName.StartsWith(oCurrentRecord.DBFieldName) Then
                    sKey = oMappingSchema.BDEXMLTagName & "_" & oMappingSchema.BDEFieldName & "_" & CType(oCurrentRecord.RowPointer, String)
                    If Not oFieldColl.Contains(sKey) Then
                        oNewRecord.BDEFieldName = oMappingSchema.BDEFieldName
                        oNewRecord.DBFieldName = oMappingSchema.DBFieldName
                        oNewRecord.DBIsPKKey = Field_Type.NONE

                        Dim oMappingSchemaForDuplicate As MAPPINGSCHEMA = g_MappingSchemaColl.Item(oMappingSchema.BDEXMLTagName & "_" & oMappingSchema.BDEFieldName)
                        oNewRecord.DBFieldValue = ParseValueByDataType(oMappingSchema.BDEFieldName, oCurrentRecord.FieldValue, oMappingSchemaForDuplicate.sDataType, oMappingSchemaForDuplicate.oEnum, sUnformattedValue)
                        oNewRecord.DBFieldActualValue = sUnformattedValue
                        oFieldColl.Add(oNewRecord, sKey)

                    End If
                End If
            End If
        Next
        Return oFieldColl

    End Function

    ''' <summary>
    ''' Finishes a full synchronisation of the current entity. It deletes every row still flagged
    ''' upd_Flag = 1 in all tables listed for the entity in tstables, refreshes the tstables
    ''' timestamps, and sends SYNEND and UPDTM (plus WTMB after a list) through g_oStatusCallBack.
    ''' All deletes go out as one command, wrapped in begin … end; in the ORACLE branch because
    ''' several terminated statements are sent together.
    ''' </summary>
    Private Function UpdateTableFlags() As Boolean
        Dim oDeleteSQLCommand As OdbcCommand
        Dim oDeleteCallBackCollection As New Hashtable
        Dim sDeleteCommand As String
        Dim sStep As String = ""
        Dim oFinalDeleteCmd As String = ""
        Dim sTableName As String = ""
        Dim oDBReader As OdbcDataReader = Nothing
        Dim bReturnValue As Boolean = False

        Try
            If g_Connection.State = ConnectionState.Closed Then
                sStep = "connection is closed, opening it again"
                g_Connection.Open()
            End If
            sStep = "Creating cmd object"
            oDeleteSQLCommand = g_Connection.CreateCommand


            '=============================Delete data with FLAG = 1================================

            If iImplimentationType = IMPLIMENTATIONTYPE.BOLBOR Then
                sDeleteCommand = "SELECT Distinct tablename FROM tstables WHERE BDENameBOLBOR = ?"
            Else
                sDeleteCommand = "SELECT Distinct tablename FROM tstables WHERE BDENameBStudio = ?"

            End If
            oDeleteSQLCommand.CommandText = sDeleteCommand
            oDeleteSQLCommand.Parameters.AddWithValue("@BDEName", sCurrentBDE)
            sStep = sDeleteCommand
            oDBReader = oDeleteSQLCommand.ExecuteReader()
            While oDBReader.Read
                sTableName = oDBReader.Item("tablename")

                oFinalDeleteCmd = oFinalDeleteCmd & "DELETE FROM " & sTableName & " WHERE upd_Flag = 1" & sOracleDelimitor

            End While


            oDBReader.Close()
            ' The parameters are cleared because the same command object is reused for the delete
            ' text, which has no placeholders.
            oDeleteSQLCommand.Parameters.Clear()
            If oFinalDeleteCmd.Length > 0 Then
                If g_DatabaseType = DB_TYPE.ORACLE Then
                    oFinalDeleteCmd = "begin " & oFinalDeleteCmd & " end;"
                End If
                oDeleteSQLCommand.CommandText = oFinalDeleteCmd
                oDeleteSQLCommand.ExecuteNonQuery()
                sStep = "Delete where upd_Flag = 1 DONE"
            End If

            'need to update ts table. 
            UpdateTstables(False)
            oDeleteCallBackCollection.Add("SYNEND", sCurrentBDE)
            oDeleteCallBackCollection.Add("UPDTM", sCurrentBDE)
            If g_BDEActionTaken = "list" Then
                oDeleteCallBackCollection.Add("WTMB", sCurrentBDE)
            End If
            g_oStatusCallBack.Invoke(oDeleteCallBackCollection)
            bReturnValue = True

        Catch ex As Exception
            WriteToLogFile("Error in UpdateTableFlags at " & sStep & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
            If oDBReader IsNot Nothing Then
                oDBReader.Close()
            End If
        End Try
        Return bReturnValue
    End Function

    ''' <summary>
    ''' Updates the table tstables for the current entity that is getting processed.
    ''' The lutm column stores the time of the last change performed for the BDE; LastPL is also set for list events.
    ''' </summary>
    ''' <param name="ResetIn_Use"></param>
    ''' <remarks></remarks>

    Private Sub UpdateTstables(ByVal ResetIn_Use As Boolean)
        ' lutm is written in UTC when g_CurrentAppln is 4009 and in local time otherwise, while
        ' LastPL always uses local time. Both become to_date(...) calls in the ORACLE branch and
        ' quoted strings otherwise. Rows are matched by the id column of the current
        ' implementation type against sCurrentBDE, and failures are only logged.
        Dim oUpdateSQLCommand As OdbcCommand
        Dim sStep As String = ""
        Dim sLutm As String
        Dim sLastPL As String
        Dim sSQLStmt As String
        Try
            'requirement Q1 --- Update lutm column of tstables with the date and time. This provides the source, BDE name, date and time 
            If g_Connection.State = ConnectionState.Closed Then
                sStep = "connection is closed, opening it again"

                g_Connection.Open()
            End If

            oUpdateSQLCommand = g_Connection.CreateCommand

            If g_CurrentAppln = 4009 Then

                sLutm = Date.UtcNow.ToString("yyyy-MM-dd HH:mm:ss")

            Else
                sLutm = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")

            End If

            sStep = "date converted to UTC"
            'Here we are just checking PL as this value will be same for both list and update event.
            'PL will only be 1 if list completes successfully.
            If g_DatabaseType = DB_TYPE.ORACLE Then

                sLutm = "to_date('" & sLutm & "','yyyy-mm-dd hh24:mi:ss')"
                sLastPL = "to_date('" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & "','yyyy-mm-dd hh24:mi:ss')"

            Else
                sLutm = "'" & sLutm & "'"
                sLastPL = "'" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'"

            End If
            If getControlAreaAttribute("eventAction") = "list" Then
                sSQLStmt = "Update tstables Set lutm = " & sLutm & ", LastPL = " & sLastPL
            Else
                sSQLStmt = "Update tstables Set lutm = " & sLutm

            End If
            If iImplimentationType = IMPLIMENTATIONTYPE.BOLBOR Then
                sSQLStmt = sSQLStmt & " where ERPTableIDBOLBOR = ?" & sOracleDelimitor
            Else
                sSQLStmt = sSQLStmt & " where ERPTableIDBStudio = ?" & sOracleDelimitor
            End If
            oUpdateSQLCommand.CommandText = sSQLStmt
            oUpdateSQLCommand.Parameters.AddWithValue("@BDEName", sCurrentBDE)
            sStep = sSQLStmt
            oUpdateSQLCommand.ExecuteNonQuery()
            sStep = "non query executed"

        Catch ex As Exception
            WriteToLogFile("Error in UpdateTstables at " & sStep & " " & Err.Description, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the hour unpadded followed by two-digit minutes, so 09:05 gives 905 and 14:30 gives
    ''' 1430. Seconds are dropped, and unparsable text gives 0.
    ''' </summary>
    Private Function ConvertTimeToNumeric(ByVal sValue As String) As String
        Dim dConvertedDate As Date
        Dim sHour As String
        Dim sMinutes As String
        Try
            dConvertedDate = Date.Parse(sValue)
            sHour = dConvertedDate.Hour.ToString
            sMinutes = dConvertedDate.Minute.ToString
            If dConvertedDate.Minute < 10 Then
                sMinutes = "0" & sMinutes
            End If

            ConvertTimeToNumeric = sHour & sMinutes
        Catch ex As Exception
            ConvertTimeToNumeric = "0"
        End Try
    End Function

    Private Function isServiceCenterDependentTable(ByVal sTable As String) As Boolean
        isServiceCenterDependentTable = False
        Select Case sTable
            Case "OBJECTS", "CONFIGURATIONS", "CONFIGURATIONTOPOBJECTS"
                isServiceCenterDependentTable = True
        End Select
    End Function

    ''' <summary>
    ''' Picks the column that holds the service center for the table (MPDT or CWOC) and returns the
    ''' unformatted value of the first entry with that column name anywhere in the collection,
    ''' whatever its table or row. No match gives "".
    ''' </summary>
    Private Function GetServiceCenterValue(ByVal sTableName As String, ByVal oFieldsCollection As Collection) As String
        Dim sDBFieldName As String = ""
        Dim sDBFieldValue As String = ""
        Dim oTableData As TABLEDATA
        Dim iCount As Integer
        Dim sCheckPoint As String = ""

        Dim sServiceCenterFieldName As String = ""
        Dim sServiceCenterFieldValue As String = ""

        Try
            sCheckPoint = "starting loop for fields"
            Select Case sTableName
                Case "OBJECTS"
                    sServiceCenterFieldName = "MPDT"    'Material Plant Code
                Case "CONFIGURATIONS"
                    sServiceCenterFieldName = "CWOC"    'Configuratioin Work Order Code
                Case "CONFIGURATIONTOPOBJECTS"
                    sServiceCenterFieldName = "CWOC"    'Configuration Work Order Code
            End Select

            For iCount = 1 To oFieldsCollection.Count
                oTableData = oFieldsCollection.Item(iCount)
                sDBFieldName = oTableData.DBFieldName
                If sDBFieldName = sServiceCenterFieldName Then
                    sServiceCenterFieldValue = oTableData.DBFieldActualValue
                    Exit For
                End If
            Next

        Catch ex As Exception
            sServiceCenterFieldValue = ""
            WriteToLogFile("error in GetServiceCenterValue at checkpoint" & sCheckPoint, LOGGING_LEVEL.LOG_ERRORS, False, False)
        End Try
        Return sServiceCenterFieldValue
    End Function

    'In case of Calendar entity, special case. primary key in table tcemp010 is join result of two fields
    'In future, if some other entity comes with same requirement of unique primary key, create method for entity
    'and have it check in if loop. 
    Private Function GetWhereConditionForCalendar(ByVal sSql As String) As String
        Dim sSQLCommand() As String
        Dim sWhereConditions() As String
        Dim sWhereConditionPart As String
        Dim sStdtFromStartCondition As String = ""
        Dim sStdtFromEndCondition As String = ""
        sStdtFromStartCondition = ""
        sStdtFromEndCondition = ""
        Dim sDbDatePattern As String = "yyyy-mm-dd"

        ' Keeps only the first two conditions of the count query and adds an stdt range from
        ' GetBssCalFilter. The text must contain " WHERE " followed by at least two conditions;
        ' otherwise indexing throws, and ExecuteSQLCommands logs the failure. The split pattern
        ' accepts an AND only when an even number of quotes follows it.
        sSQLCommand = sSql.Split(New String() {" WHERE "}, 2, StringSplitOptions.None)
        sWhereConditionPart = sSQLCommand(1)
        'the conjunctions between the conditions, not those inside the quoted key values
        sWhereConditions = System.Text.RegularExpressions.Regex.Split(sWhereConditionPart, " AND (?=(?:[^']*'[^']*')*[^']*$)")

        GetBssCalFilter(sStdtFromStartCondition, sStdtFromEndCondition)
        If g_DatabaseType = DB_TYPE.ORACLE Then
            sStdtFromStartCondition = "to_date('" & sStdtFromStartCondition & "','" & sDbDatePattern & "')"
            sStdtFromEndCondition = "to_date('" & sStdtFromEndCondition & "','" & sDbDatePattern & "')"

        Else
            sStdtFromStartCondition = "'" & sStdtFromStartCondition & "'"
            sStdtFromEndCondition = "'" & sStdtFromEndCondition & "'"
        End If
        ' For example, the conditions K1 = N'a', K2 = N'b AND c' and K3 = 1 give WHERE K1 = N'a'
        ' AND K2 = N'b AND c' AND stdt >= start AND stdt <= end. The third condition is dropped.
        GetWhereConditionForCalendar = "WHERE " & sWhereConditions(0) & " AND " & sWhereConditions(1) & " AND stdt >=" & sStdtFromStartCondition & " AND stdt <= " & sStdtFromEndCondition
    End Function

    ''' <summary>
    ''' Takes the window from the first tsparameters row: dateFrom is today minus BSSCalFrom days
    ''' and dateTo is today plus BSSCalTo days, both as yyyy-MM-dd. With 30 and 60, the window runs
    ''' from 30 days back to 60 days ahead. Without a row, or on an error before assignment, the
    ''' caller's values stay as passed in.
    ''' </summary>
    Private Sub GetBssCalFilter(ByRef dateFrom As String, ByRef dateTo As String)
        Dim sCheckPoint As String = ""

        Dim oDBCommand As OdbcCommand
        Dim iBssCalTo As Integer
        Dim iBssCalFrom As Integer
        Dim oDBDataReader As OdbcDataReader = Nothing
        Dim dToday As DateTime
        Dim dDateFrom As DateTime
        Try
            dToday = DateTime.Today
            dDateFrom = DateTime.Today
            If g_Connection.State = ConnectionState.Closed Then
                sCheckPoint = "connection is closed, opening it again"

                g_Connection.Open()

            End If

            oDBCommand = g_Connection.CreateCommand
            oDBCommand.CommandText = "SELECT * from tsparameters"
            oDBDataReader = oDBCommand.ExecuteReader
            If oDBDataReader.Read() Then
                iBssCalFrom = Integer.Parse(oDBDataReader.Item("BSSCalFrom"))
                iBssCalTo = Integer.Parse(oDBDataReader.Item("BSSCalTo"))
                dateFrom = dDateFrom.AddDays(-1 * iBssCalFrom).ToString("yyyy-MM-dd")
                dateTo = dToday.AddDays(iBssCalTo).ToString("yyyy-MM-dd")
            End If
            oDBDataReader.Close()

            oDBCommand = Nothing
            oDBDataReader = Nothing

        Catch ex As Exception
            WriteToLogFile("Error in GetBssCalFilter at " & sCheckPoint & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)

            If oDBDataReader IsNot Nothing AndAlso oDBDataReader.IsClosed = False Then
                oDBDataReader.Close()
            End If
            oDBCommand = Nothing
            oDBDataReader = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Reads the WriteSQL value under the service's key in HKEY_LOCAL_MACHINE, opened for writing.
    ''' A missing value is created as 0 and means no file; only the text 1 enables writing. Any
    ''' exception, such as a missing key or no write access, returns True, so the SQL file is then
    ''' written.
    ''' </summary>
    Public Function WriteSQLStatementsToLogFile() As Boolean
        Dim oRegistryMachineKey As Microsoft.Win32.RegistryKey
        Dim sRegistryMachineKeyPath As String
        Dim sWriteToSQLFile As String
        Dim bReturnValue As Boolean = False
        Try
            sRegistryMachineKeyPath = "SOFTWARE\SolraLio\CyraFen LN Service Synchronizer"
            oRegistryMachineKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sRegistryMachineKeyPath, True)

            sWriteToSQLFile = oRegistryMachineKey.GetValue("WriteSQL", "")
            If sWriteToSQLFile = "" Then
                oRegistryMachineKey.SetValue("WriteSQL", 0)
                sWriteToSQLFile = "0"
            End If

            oRegistryMachineKey.Close()
            If sWriteToSQLFile = "1" Then
                bReturnValue = True
            End If
        Catch ex As Exception
            bReturnValue = True
        End Try

        Return bReturnValue
    End Function

    ''' <summary>
    ''' Returns filterflag from the tstables row with tableid 212, or 0 when the row is missing or
    ''' the query fails. IsValidStatus calls it for every status field, so each check costs one
    ''' query.
    ''' </summary>
    Public Function GetCurrentServiceOrderFilter() As Integer
        Dim oDBCommand As OdbcCommand
        Dim oDBDataReader As OdbcDataReader = Nothing
        Dim sCheckPoint As String = ""
        Dim dToday As DateTime
        Dim dDateFrom As DateTime
        Dim iFilterValue As Integer
        Dim sSQLCommand As String = ""

        Try
            dToday = DateTime.Today
            dDateFrom = DateTime.Today
            If g_Connection.State = ConnectionState.Closed Then
                sCheckPoint = "connection is closed, opening it again"
                g_Connection.Open()
            End If

            sSQLCommand = "SELECT filterflag FROM tstables WHERE tableid = 212"
            sCheckPoint = sSQLCommand
            oDBCommand = g_Connection.CreateCommand
            oDBCommand.CommandText = sSQLCommand
            oDBDataReader = oDBCommand.ExecuteReader
            If oDBDataReader.Read() Then

                iFilterValue = oDBDataReader.Item("filterflag")
            End If
            GetCurrentServiceOrderFilter = iFilterValue

            oDBDataReader.Close()

            oDBCommand = Nothing
            oDBDataReader = Nothing

        Catch ex As Exception
            WriteToLogFile("Error in GetCurrentServiceOrderFilter at " & sCheckPoint & " " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)

            If oDBDataReader IsNot Nothing AndAlso oDBDataReader.IsClosed = False Then
                oDBDataReader.Close()
            End If
            oDBCommand = Nothing
            oDBDataReader = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Rejects a status by case-sensitive substring match: filter 95 rejects closed; 79 rejects
    ''' closed or costed; 71 rejects completed, closed or costed. Any other filter value accepts
    ''' every status.
    ''' </summary>
    Public Function IsValidStatus(ByVal sOrderActivityStatus As String) As Boolean
        IsValidStatus = True

        Dim iFilter As Integer = GetCurrentServiceOrderFilter()

        Select Case iFilter
            Case 95
                If sOrderActivityStatus.Contains("closed") Then
                    IsValidStatus = False
                End If
            Case 79
                If sOrderActivityStatus.Contains("closed") Or sOrderActivityStatus.Contains("costed") Then
                    IsValidStatus = False
                End If
            Case 71
                If sOrderActivityStatus.Contains("completed") Or sOrderActivityStatus.Contains("closed") Or sOrderActivityStatus.Contains("costed") Then
                    IsValidStatus = False
                End If
        End Select
        Return IsValidStatus
    End Function

    ''' <summary>
    ''' Turns each collected identifier into deletes sent as one command. order_line removes the
    ''' activity's rows from tssoc210 and tssoc206, while an identifier ending in "_" has an empty
    ''' line part and removes the whole order from tssoc200, tssoc210 and tssoc206. Quotes are
    ''' doubled before embedding. For example, SO1_20 gives DELETE FROM tssoc210 WHERE orno = 'SO1'
    ''' AND acln='20'; and the same for tssoc206. The collection is cleared afterwards whether or
    ''' not the deletes succeeded.
    ''' </summary>
    Public Function DeleteServiceOrderDataAsPerFilter(ByVal oServiceOrderIDCollection As Collection)
        Dim iItem As String
        Dim sOrNumber As String = ""
        Dim sActivityLineNumber As String = ""
        Dim sOutPut As String = ""
        Dim sStep As String = ""
        Dim oDBCommand As OdbcCommand
        If oServiceOrderIDCollection.Count > 0 Then
            For Each iItem In oServiceOrderIDCollection
                sOrNumber = iItem.Split("_")(0).Replace("'", "''")
                sActivityLineNumber = iItem.Split("_")(1).Replace("'", "''")
                If sActivityLineNumber.Length > 0 Then
                    sOutPut += "DELETE FROM tssoc210 WHERE orno = '" & sOrNumber & "' AND acln='" & sActivityLineNumber & "';" & Environment.NewLine
                    sOutPut += "DELETE FROM tssoc206 WHERE orno = '" & sOrNumber & "' AND acln='" & sActivityLineNumber & "';"

                Else
                    sOutPut += "DELETE FROM tssoc200 WHERE orno = '" & sOrNumber & "';" & Environment.NewLine
                    sOutPut += "DELETE FROM tssoc210 WHERE orno = '" & sOrNumber & "';" & Environment.NewLine
                    sOutPut += "DELETE FROM tssoc206 WHERE orno = '" & sOrNumber & "';"
                End If
                sOutPut += Environment.NewLine
            Next
            If sOutPut.Length > 0 Then
                Try
                    If g_Connection.State = ConnectionState.Closed Then
                        sStep = "connection is closed, opening it again"

                        g_Connection.Open()
                    End If
                    oDBCommand = g_Connection.CreateCommand
                    oDBCommand.CommandText = sOutPut
                    oDBCommand.ExecuteNonQuery()
                Catch ex As Exception
                    WriteToLogFile("Error in DeleteServiceOrderDataAsPerFilter() at :" & sStep & " SQL : " & sOutPut & " Error: " & ex.Message, LOGGING_LEVEL.LOG_ERRORS, False, False)
                End Try
            End If
        End If
        oServiceOrderIDCollection.Clear()
    End Function

End Class
