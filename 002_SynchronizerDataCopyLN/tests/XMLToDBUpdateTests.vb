'How XMLToDBUpdate turns a BDE value into the SQL literal of its mapped column (SQL Server path).
Public Class XMLToDBUpdateTests

    ''' <summary>
    ''' Each row gives the data type, the BDE value and the expected literal; for example, P1DT2H30M
    ''' is 24 + 2 + 0.5 = 26.5 hours.
    ''' </summary>
    <Theory>
    <InlineData("String", "O'Brien", "N'O''Brien'")>
    <InlineData("Enum", "closed", "6")>
    <InlineData("Date", "2026-12-20T08:30:00Z", "CONVERT(DATETIME,'2026-12-20 08:30:00',120)")>
    <InlineData("TimeOnly", "2026-12-20T08:30:00Z", "CONVERT(DATETIME,'08:30:00',108)")>
    <InlineData("Period", "P1DT2H30M", "26.5")>
    <InlineData("GanttPeriod", "PT1H30M", "N'1 Hours 30 Minutes'")>
    <InlineData("Decimal", "2.5", "2.5")>
    <InlineData("Decimal", "SC01", "N'SC01'")>
    Public Sub BdeValueBecomesTheSqlLiteralOfItsType(ByVal sType As String, ByVal sValue As String, ByVal sExpected As String)
        Dim oEnum As New Collection
        ' Maps the BDE value closed to 6, which the Enum row expects.
        oEnum.Add(6, "closed")
        Assert.Equal(sExpected, New SynchronizerDataCopyLN.XMLToDBUpdate().ParseValueByDataType("f", sValue, sType, oEnum, ""))
    End Sub

    <Fact>
    Public Sub ValueThatDoesNotFitItsTypeRefusesTheRecord()
        Dim oUpdate As New SynchronizerDataCopyLN.XMLToDBUpdate
        ' A Number value that cannot be read raises ApplicationException; an Enum value missing
        ' from the collection may raise any exception.
        Assert.Throws(Of ApplicationException)(Function() oUpdate.ParseValueByDataType("acln", "ten", "Number", Nothing, ""))
        Assert.ThrowsAny(Of Exception)(Function() oUpdate.ParseValueByDataType("osta", "unknown", "Enum", New Collection, ""))
    End Sub

    <Fact>
    Public Sub NumberWithADecimalPartIsReadTheSameInACommaDecimalCulture()
        Dim oCulture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ' de-DE reads the comma as the decimal separator, yet 10.0 must still give 10.
            Assert.Equal("10", New SynchronizerDataCopyLN.XMLToDBUpdate().ParseValueByDataType("acln", "10.0", "Number", Nothing, ""))
        Finally
            ' Restored in Finally so the culture does not leak into other tests on this thread.
            Threading.Thread.CurrentThread.CurrentCulture = oCulture
        End Try
    End Sub
End Class
