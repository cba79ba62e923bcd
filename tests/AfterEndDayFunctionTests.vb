' Each test starts on a fresh database from schema.sql and sample.sql.
Public Class AfterEndDayFunctionTests
    Private conn As MySqlConnection
    ''' <summary>
    ''' Console.SetOut in the constructor sends all console writes here, so tests can check what the
    ''' report printed.
    ''' </summary>
    Private output As New IO.StringWriter
    Private resultText As String = ""

    Public Sub New()
        ' POS_TEST_DB, when set, replaces the default local connection string.
        conn = New MySqlConnection(If(Environment.GetEnvironmentVariable("POS_TEST_DB"), "server=127.0.0.1;uid=pos;pwd=pos"))
        conn.Open()
        ' Rebuilt in the constructor, which xUnit runs for each test, so tests share no rows.
        Execute("DROP DATABASE IF EXISTS pos_test; CREATE DATABASE pos_test")
        conn.ChangeDatabase("pos_test")
        Execute(IO.File.ReadAllText("../../../../src/schema.sql") & IO.File.ReadAllText("../../../../example/sample.sql"))
        Console.SetOut(output)
    End Sub

    Private Function Execute(ByVal strSQL As String) As Object
        ' ExecuteScalar gives the first column of the first row, and MySQL's COUNT(*) comes back
        ' as Long, hence the 1L and 0L expectations.
        Return New MySqlCommand(strSQL, conn).ExecuteScalar()
    End Function

    Private Function RunAfterEndDay() As Boolean
        Dim dbUtil As New POSMySQL.POSControl.CDBUtil
        Dim staff As New POSTypeClass.Data_StaffDetail
        staff.iStaffID = 1
        clsUtilData.POSShopID = 1
        clsUtilData.POSInvID = 1
        ' VB date literals are month/day/year, so this is 15 December 2026.
        clsUtilData.POSCurrentDate = #12/15/2026#
        clsUtilData.POSCurrentSessionDate = #12/15/2026#
        clsUtilData.POSProgramPropertyList = dbUtil.List("SELECT * FROM ProgramProperty", conn)
        ' Takes the first ProductLevel row without filtering on shop 1.
        clsUtilData.POSShopProperty = dbUtil.List("SELECT * FROM ProductLevel", conn).Rows(0)
        Return New POSAfterEndDay.POSAfterEndDay(dbUtil, conn).AfterEndDayFunction(staff, #12/15/2026#, 1, resultText)
    End Function

    Private Function CountResetDocuments() As Long
        Return Execute("SELECT COUNT(*) FROM Document WHERE DocumentTypeID = 57 AND DocumentStatus = 2")
    End Function

    <Fact>
    Public Sub ResetsStockToZeroAndPrintsReport()
        Assert.True(RunAfterEndDay())
        Assert.Equal("", resultText)
        Assert.Equal(1L, CountResetDocuments())
        ' Sums over every inventory's DocumentDetail rows, so any material left non-zero fails the
        ' test.
        Assert.Equal(0L, Execute("SELECT COUNT(*) FROM (SELECT MaterialID FROM DocumentDetail GROUP BY MaterialID HAVING SUM(Amount) <> 0) s"))
        Assert.Contains("Cola", output.ToString())
    End Sub

    <Fact>
    Public Sub RefusesWhenDayNotClosed()
        ' Covers a day that is present but not closed, then a day with no row at all.
        Execute("UPDATE SessionEndDayDetail SET IsEndDay = 0")
        Assert.False(RunAfterEndDay())
        Assert.Contains("End Day", resultText)
        Execute("DELETE FROM SessionEndDayDetail")
        ' Cleared so the second message check cannot pass on the first run's text.
        resultText = ""
        Assert.False(RunAfterEndDay())
        Assert.Contains("End Day", resultText)
        Assert.Equal(0L, CountResetDocuments())
        Assert.Equal("", output.ToString())
    End Sub

    <Fact>
    Public Sub CompletedDocumentSkipsResetButPrintsReport()
        RunAfterEndDay()
        ' Only the second run's output is checked; it must still print while the document count
        ' stays at one.
        output.GetStringBuilder().Clear()
        Assert.True(RunAfterEndDay())
        Assert.Equal(1L, CountResetDocuments())
        Assert.Contains("Main Shop", output.ToString())
    End Sub

    <Fact>
    Public Sub SkipsWhenPropertyAbsent()
        Execute("DELETE FROM ProgramProperty")
        Assert.True(RunAfterEndDay())
        Assert.Equal(0L, CountResetDocuments())
        Assert.Equal("", output.ToString())
    End Sub

    <Fact>
    Public Sub ResetFailureReturnsErrorWithoutReport()
        ' Statements on DocumentDetail now fail, so the run must end false with the table named in
        ' resultText, no completed type-57 document and no report.
        Execute("RENAME TABLE DocumentDetail TO DocumentDetailGone")
        Assert.False(RunAfterEndDay())
        Assert.Contains("DocumentDetail", resultText)
        Assert.Equal(0L, CountResetDocuments())
        Assert.Equal("", output.ToString())
    End Sub
End Class
