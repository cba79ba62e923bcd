' Stands in for the front program's report library; the printer is a device, so it prints to standard output.
Namespace POSFrontReport
    Public Class POSDisplayFrontReport
        Private POSConn As MySqlConnection

        Public Sub New(ByVal dbUtil As POSMySQL.POSControl.CDBUtil, ByVal objCnn As MySqlConnection, ByVal staff As POSTypeClass.Data_StaffDetail)
            POSConn = objCnn
        End Sub

        Public Sub PrintSummaryStockByDocumentTypeReport_GroupByMaterialDeptListMaterialFromViewStockStock(ByVal shopID As Integer, ByVal shopName As String, ByVal sessionDate As Date, ByVal noPrintSession As Integer)
            Dim tbl As New DataTable
            Dim cmd As MySqlCommand
            Dim deptName As String = ""

            cmd = New MySqlCommand("SELECT m.MaterialDeptName, m.MaterialName, d.DocumentTypeID, SUM(dd.Amount) AS Amount FROM Document d JOIN DocumentDetail dd ON dd.DocumentID = d.DocumentID " &
                "JOIN Materials m ON m.MaterialID = dd.MaterialID " &
                "WHERE d.ProductLevelID = @shop AND d.DocumentDate = @date AND d.DocumentStatus = 2 GROUP BY 1, 2, 3 ORDER BY 1, 2, 3", POSConn)
            cmd.Parameters.AddWithValue("@shop", shopID)
            cmd.Parameters.AddWithValue("@date", sessionDate)
            tbl.Load(cmd.ExecuteReader())
            Console.WriteLine(shopName & " " & sessionDate.ToString("yyyy-MM-dd"))
            For Each row As DataRow In tbl.Rows
                If row("MaterialDeptName") <> deptName Then
                    deptName = row("MaterialDeptName")
                    Console.WriteLine(deptName)
                End If
                Console.WriteLine("  " & row("MaterialName") & ", type " & row("DocumentTypeID") & ": " & row("Amount"))
            Next
        End Sub
    End Class
End Namespace
