' Stands in for the front program's small shared libraries.
Namespace POSMySQL.POSControl
    Public Class CDBUtil
        Public Function List(ByVal strSQL As String, ByVal objCnn As MySqlConnection) As DataTable
            Dim tbl As New DataTable
            Dim adapter As New MySqlDataAdapter(strSQL, objCnn)
            adapter.Fill(tbl)
            Return tbl
        End Function
    End Class
End Namespace

Namespace POSTypeClass
    Public Class Data_StaffDetail
        Public iStaffID As Integer
    End Class
End Namespace

Namespace FrontUtil
    Public Class clsUtilData
        Public Shared POSProgramPropertyList As DataTable
        Public Shared POSShopID As Integer
        Public Shared POSInvID As Integer
        Public Shared POSCurrentDate As Date
        Public Shared POSCurrentSessionDate As Date
        Public Shared POSShopProperty As DataRow
    End Class

    Public Class POSLanguageFunction
        Public Shared POSLangID As Integer
    End Class
End Namespace

Namespace pRoMiSeUtil
    Public Class pRoMiSeUtil
        Public Shared Function FormatDateForMySQL(ByVal dateValue As Date) As String
            Return "'" & dateValue.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "'"
        End Function
    End Class
End Namespace

Namespace pRoMiSeProgramProperty
    Public Class ProgramPropertyFunction
        Public Shared Function GetProgramPropertyValue(ByVal propertyList As DataTable, ByVal propertyID As Integer, ByVal defaultValue As Object) As Object
            Dim rows() As DataRow
            rows = propertyList.Select("ProgramPropertyID = " & propertyID)
            If rows.Length = 0 Then
                Return defaultValue
            End If
            Return rows(0)("PropertyValue")
        End Function
    End Class
End Namespace
