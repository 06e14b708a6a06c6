'Published XML files dropped into the watched folder, processed by XMLFileWatcher against the seeded database.
Public Class XMLFileWatcherTests
    Implements IClassFixture(Of WatcherFixture)

    ''' <summary>
    ''' The fixture is shared by every test in the class, so all of them run against one watcher,
    ''' one inbox folder and one database.
    ''' </summary>
    Private ReadOnly F As WatcherFixture

    Public Sub New(ByVal oFixture As WatcherFixture)
        F = oFixture
        ' xUnit builds a new instance for each test, so Reset runs before every test; without it
        ' the registry flags, TST rows, order filter and events left by an earlier test would leak
        ' in.
        F.Reset()
    End Sub

    <Fact>
    Public Sub DeleteEventRemovesTheNamedOrderAndEndsTheSync()
        F.Execute("INSERT INTO tssoc200 (orno, osta, upd_flag) VALUES (?, 3, 0)", "TST000001")
        F.SetRegistry("RetainXML", 1)

        ' Drop returns only once the file has left the inbox, and ProcessFile deletes it only
        ' after UpdateDatabseFromXML returns, so the asserts below see the finished update.
        F.Drop("delete_order.xml")

        Assert.Equal(0, F.Rows("tssoc200", "TST000001"))
        Assert.Equal(1, F.Rows("tssoc200", "SO0000001"))
        ' TakeEvents sorts ordinally, so the expected array is written in sorted order and not in
        ' the order the events arrived.
        Assert.Equal({"SYNEND=ServiceOrder_V3", "UPDTM=ServiceOrder_V3"}, F.TakeEvents())
        ' RetainXML was set to 1 above, so ProcessFile copies the file to backup before deleting
        ' it.
        Assert.True(File.Exists(Path.Combine(F.InboxPath, "backup", "delete_order.xml")))
    End Sub

    <Fact>
    Public Sub RecordDeletedInAChangeBatchIsRemovedThoughTheNextIsKept()
        F.Execute("INSERT INTO tssoc200 (orno, osta, upd_flag) VALUES (?, 3, 0)", "TST000006")

        F.Drop("change_delete_then_keep.xml")

        Assert.Equal(0, F.Rows("tssoc200", "TST000006"))
    End Sub

    <Fact>
    Public Sub FullListDropsTheRowsNotResentOnlyAfterTheLastBatch()
        'the console marks the rows with upd_Flag = 1 before it requests a full list
        F.Execute("INSERT INTO tssoc200 (orno, osta, upd_flag) VALUES (?, 3, 1)", "TST000002")

        F.Drop("list_batch1.xml")
        ' After the first batch, only the batch event has come and the marked row is still there.
        Assert.Equal({"PBEVENT=ServiceOrder_V3"}, F.TakeEvents())
        Assert.Equal(1, F.Rows("tssoc200", "TST000002"))

        F.Drop("list_batch2.xml")
        Assert.Equal({"PLLASTBATCH=ServiceOrder_V3", "SYNEND=ServiceOrder_V3", "UPDTM=ServiceOrder_V3", "WTMB=ServiceOrder_V3"}, F.TakeEvents())
        Assert.Equal(0, F.Rows("tssoc200", "TST000002"))
        Assert.Equal(1, F.Rows("tssoc200", "SO0000002"))
        ' Reset set RetainXML to 0, so the processed file is deleted without a backup copy.
        Assert.False(File.Exists(Path.Combine(F.InboxPath, "backup", "list_batch2.xml")))
    End Sub

    <Fact>
    Public Sub WriteSqlOneWritesTheStatementsBuiltFromTheFile()
        Dim sSQLFile As String = Path.Combine(F.LogPath, "ServiceOrder_V3_SQLOutput.sql")
        F.Drop("change_order.xml")
        ' WriteSQL is 0 after Reset, so the first drop writes no statement file.
        Assert.False(File.Exists(sSQLFile))

        F.SetRegistry("WriteSQL", 1)
        ' The same file is dropped again after WriteSQL is set to 1, so only this second run is
        ' expected to write the statements.
        F.Drop("change_order.xml")

        Dim sSQL As String = File.ReadAllText(sSQLFile)
        ' The quote in O'Neill is doubled inside the N'' literal, and the date is written as
        ' CONVERT style 120.
        Assert.Contains("INSERT INTO tssoc200(orno,osta,dsca,plst,upd_flag) Values(N'TST000004',3,N'O''Neill boiler',CONVERT(DATETIME,'2026-12-20 08:00:00',120),0)", sSQL)
        'the activity row carries the order key of its parent
        Assert.Contains("UPDATE tssoc210 SET orno = N'TST000004',acln = 10,asta = 2,dura = 2.5,upd_flag=0  WHERE orno = N'TST000004' AND acln = 10", sSQL)
    End Sub

    <Fact>
    Public Sub MalformedFileIsLoggedAndTheWatcherGoesOn()
        F.Execute("INSERT INTO tssoc200 (orno, osta, upd_flag) VALUES (?, 3, 0)", "TST000001")

        ' The load failure is caught and logged with the file's path, and the file is still
        ' deleted, so Drop returns and the next file is processed.
        F.Drop("malformed.xml")
        F.Drop("delete_order.xml")

        Assert.Contains("malformed.xml", File.ReadAllText(Path.Combine(F.LogPath, "XMLToDBUpdate.log")))
        Assert.Equal(0, F.Rows("tssoc200", "TST000001"))
    End Sub

    <Fact>
    Public Sub ClosedOrderIsRemovedWhenTheOrderFilterExcludesClosedOrders()
        ' Uses filterflag 95 in place of the 127 that Reset restores; with it, the closed order
        ' and its tssoc210 and tssoc206 rows are expected to go.
        F.Execute("UPDATE tstables SET filterflag = 95 WHERE tableid = 212")
        F.Execute("INSERT INTO tssoc200 (orno, osta, upd_flag) VALUES (?, 3, 0)", "TST000005")
        F.Execute("INSERT INTO tssoc210 (orno, acln, asta, upd_flag) VALUES (?, 10, 3, 0)", "TST000005")
        F.Execute("INSERT INTO tssoc206 (orno, acln, emno, upd_flag) VALUES (?, 10, 'EMP001', 0)", "TST000005")

        F.Drop("change_closed_order.xml")

        Assert.Equal(0, F.Rows("tssoc200", "TST000005"))
        Assert.Equal(0, F.Rows("tssoc210", "TST000005"))
        Assert.Equal(0, F.Rows("tssoc206", "TST000005"))
    End Sub

    'change_order.xml through XMLToDBUpdate for the mobile service (4009); returns the folder of its master data files
    Private Function WriteMobileServiceMasterData() As String
        Dim sCompanyPath As String = Path.Combine(F.WebPath, "0")
        If Directory.Exists(sCompanyPath) Then Directory.Delete(sCompanyPath, True)
        ' The company folder is emptied so that the Single calls below find only files written by
        ' this run.
        Directory.CreateDirectory(sCompanyPath)
        Dim oXML As New XmlDocument
        oXML.Load(F.DataFile("change_order.xml"))
        Dim oUpdate As New SynchronizerDataCopyLN.XMLToDBUpdate
        Try
            Assert.True(oUpdate.Initalize(F.SSS("4009")))
            ' Runs synchronously on a separate instance, not through the watched folder.
            oUpdate.UpdateDatabseFromXML(oXML)
        Finally
            'the watcher's application (the settings are global)
            Call New SynchronizerDataCopyLN.XMLToDBUpdate().Initalize(F.SSS("1028"))
        End Try
        Return sCompanyPath
    End Function

    <Fact>
    Public Sub MobileServiceChangeWritesMasterDataWithEveryKeyOfTheTable()
        Dim sCompanyPath As String = WriteMobileServiceMasterData()

        Dim oOut As New XmlDocument
        ' Single throws when no file or more than one file matches.
        oOut.Load(Directory.GetFiles(sCompanyPath, "tssoc210-*.xml").Single())
        Dim oKey As XmlNode = oOut.SelectSingleNode("VOMasterData/tssoc210/orno")
        Assert.Equal("TST000004", oKey.Attributes("orno").Value)
        Assert.Equal("10", oKey.Attributes("acln").Value)
        Assert.Equal("M", oKey.Attributes("STATUS").Value)
    End Sub

    <Fact>
    Public Sub MobileServiceMasterDataOfATableHoldsOnlyItsOwnFields()
        Dim oOut As New XmlDocument
        oOut.Load(Directory.GetFiles(WriteMobileServiceMasterData(), "tssoc200-*.xml").Single())
        ' The element names are compared in document order.
        Assert.Equal({"orno", "osta", "dsca", "plst"}, oOut.SelectNodes("VOMasterData/tssoc200/orno/*").Cast(Of XmlNode).Select(Function(n) n.Name))
    End Sub
End Class
