' Answers two lookups for one shop and date: whether that day's session is marked ended, and
' whether a type 57 document with status 2 exists.
Imports MySql.Data.MySqlClient
Imports POSMySQL

Class EndDaySQL
    Shared Function IsAlreadyEndDay(ByVal dbUtil As POSControl.CDBUtil, ByVal objCnn As MySqlConnection, ByVal saleDate As String, ByVal shopID As Integer) As Boolean
        Dim tbl As DataTable
        Dim strSQL As String

        ' The date string is inserted unquoted, so the caller must pass it already formatted as a
        ' SQL literal.
        strSQL = "Select * From SessionEndDayDetail Where ProductLevelID = " & shopID & " AND SessionDate = " & saleDate
        tbl = dbUtil.List(strSQL, objCnn)

        If tbl.Rows.Count = 0 Then
            Return False
        End If

        ' Only the first matching row is read, and an IsEndDay of 1 means the day is ended.
        If tbl.Rows(0)("IsEndDay") = 1 Then
            Return True
        Else
            Return False
        End If

    End Function

    Shared Function HasAdjustStockDocument(ByVal dbUtil As POSControl.CDBUtil, ByVal objCnn As MySqlConnection, ByVal documentDate As String, ByVal shopID As Integer) As Boolean
        Dim tbl As DataTable
        Dim strSQL As String

        strSQL = "Select * From Document Where ProductLevelID = " & shopID & " AND DocumentTypeID = " & 57 & " AND  DocumentDate = " & documentDate & " AND DocumentStatus = " & 2
        tbl = dbUtil.List(strSQL, objCnn)

        If tbl.Rows.Count = 0 Then
            Return False
        End If

        Return True

    End Function

End Class
