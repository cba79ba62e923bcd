''' <summary>
''' Holds the caller's database helper and MySQL connection, plus the program-property key that
''' decides whether after-end-day work runs.
''' </summary>
Class ClassGlobalVariable
    'Program Property List---------------------------------------------------------
    Friend Const VARIABLE_SHOP_AFTERENDDAYFUNCTION As Integer = 56 ' เปิดใช้งานการจัดการบางอย่าง เมื่อผู้ใช้โปรแกรม End Day ไปแล้ว
    '----------------------------------------------------------------------------
    Friend POSDBUtil As POSMySQL.POSControl.CDBUtil
    Friend POSConn As MySql.Data.MySqlClient.MySqlConnection
    ''' <summary>
    ''' Stores both references as given; nothing opens or checks the connection here.
    ''' </summary>
    Public Sub New(ByVal dbUtil As POSMySQL.POSControl.CDBUtil, ByVal objCnn As MySql.Data.MySqlClient.MySqlConnection)
        POSDBUtil = dbUtil
        POSConn = objCnn
    End Sub
End Class
