' Does the front program's part: fills its shared state, then calls the library.
Module Program
    Sub Main(ByVal args() As String)
        ' Arguments in order: connection string, shop ID, inventory ID, staff ID, date; fewer than
        ' five throw IndexOutOfRangeException.
        Dim conn As New MySqlConnection(args(0))
        Dim dbUtil As New POSMySQL.POSControl.CDBUtil
        Dim staff As New POSTypeClass.Data_StaffDetail
        Dim cmd As MySqlCommand
        Dim tbl As New DataTable
        Dim resultText As String = ""
        Dim result As Boolean

        conn.Open()
        clsUtilData.POSShopID = CInt(args(1))
        clsUtilData.POSInvID = CInt(args(2))
        staff.iStaffID = CInt(args(3))
        ' The invariant culture makes a date such as 2026-12-15 parse the same on any machine.
        clsUtilData.POSCurrentDate = Date.Parse(args(4), Globalization.CultureInfo.InvariantCulture)
        clsUtilData.POSCurrentSessionDate = clsUtilData.POSCurrentDate
        clsUtilData.POSProgramPropertyList = dbUtil.List("SELECT * FROM ProgramProperty", conn)
        cmd = New MySqlCommand("SELECT * FROM ProductLevel WHERE ProductLevelID = @shop", conn)
        cmd.Parameters.AddWithValue("@shop", clsUtilData.POSShopID)
        tbl.Load(cmd.ExecuteReader())
        ' Rows(0) throws when no ProductLevel row has this shop's ID.
        clsUtilData.POSShopProperty = tbl.Rows(0)
        result = New POSAfterEndDay.POSAfterEndDay(dbUtil, conn).AfterEndDayFunction(staff, clsUtilData.POSCurrentDate, 1, resultText)
        ' Prints True or False, a space, then resultText.
        Console.WriteLine(result & " " & resultText)
    End Sub
End Module
