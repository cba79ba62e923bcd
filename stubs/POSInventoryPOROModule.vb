' Stands in for the front program's inventory library: the stock-count reset alone.
Namespace POSInventoryPOROModule
    Public Class POSInventoryPOROModule
        Private POSConn As MySqlConnection
        Private POSStaffID As Integer
        Private POSShopID As Integer

        Public Sub New(ByVal dbUtil As POSMySQL.POSControl.CDBUtil, ByVal objCnn As MySqlConnection, ByVal staffID As Integer, ByVal shopID As Integer, ByVal langID As Integer)
            POSConn = objCnn
            POSStaffID = staffID
            POSShopID = shopID
        End Sub

        ' Writes one completed document that brings every non-zero stock of the inventory to zero.
        Public Function StockCount_ResetAllStockToZeroForStockCount(ByVal documentDate As Date, ByVal inventoryID As Integer, ByVal documentTypeID As Integer, ByRef resultText As String) As Boolean
            Dim objTrans As MySqlTransaction
            Dim cmd As MySqlCommand

            objTrans = POSConn.BeginTransaction()
            cmd = New MySqlCommand("INSERT INTO Document (DocumentTypeID, DocumentStatus, ProductLevelID, InventoryID, DocumentDate, StaffID) VALUES (@type, 2, @shop, @inv, @date, @staff)", POSConn, objTrans)
            cmd.Parameters.AddWithValue("@type", documentTypeID)
            cmd.Parameters.AddWithValue("@shop", POSShopID)
            cmd.Parameters.AddWithValue("@inv", inventoryID)
            cmd.Parameters.AddWithValue("@date", documentDate)
            cmd.Parameters.AddWithValue("@staff", POSStaffID)
            Try
                cmd.ExecuteNonQuery()
                cmd.Parameters.AddWithValue("@doc", cmd.LastInsertedId)
                cmd.CommandText = "INSERT INTO DocumentDetail (DocumentID, MaterialID, Amount) SELECT @doc, dd.MaterialID, -SUM(dd.Amount) FROM DocumentDetail dd JOIN Document d ON d.DocumentID = dd.DocumentID " &
                    "WHERE d.InventoryID = @inv AND d.DocumentStatus = 2 GROUP BY dd.MaterialID HAVING SUM(dd.Amount) <> 0"
                cmd.ExecuteNonQuery()
                objTrans.Commit()
                Return True
            Catch ex As MySqlException
                objTrans.Rollback()
                resultText = ex.Message
                Return False
            End Try
        End Function
    End Class
End Namespace
