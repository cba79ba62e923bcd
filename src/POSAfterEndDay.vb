' When a program property enables it, confirms the day's session is ended, resets stock to zero
' through the inventory module unless a type 57 document with status 2 exists for the date, then
' prints a stock summary report.
Imports POSFrontReport
Imports POSInventoryPOROModule
Imports POSTypeClass
Imports pRoMiSeUtil
Imports pRoMiSeProgramProperty
Imports FrontUtil


Public Class POSAfterEndDay
    Private clsVariable As ClassGlobalVariable

    Public Sub New(ByVal dbUtil As POSMySQL.POSControl.CDBUtil, ByVal conn As MySql.Data.MySqlClient.MySqlConnection)
        clsVariable = New ClassGlobalVariable(dbUtil, conn)
    End Sub

    Public Function AfterEndDayFunction(ByVal closeStaff As Data_StaffDetail, ByVal saleDate As Date, ByVal noPrintSession As Integer, ByRef resultText As String) As Boolean
        ' Any property value other than 2, including the default 0, turns the feature off and
        ' reports success with resultText untouched.
        If pRoMiSeProgramProperty.ProgramPropertyFunction.GetProgramPropertyValue(clsUtilData.POSProgramPropertyList, ClassGlobalVariable.VARIABLE_SHOP_AFTERENDDAYFUNCTION, 0) <> 2 Then
            Return True
        End If

        Dim strSaleDate As String = pRoMiSeUtil.pRoMiSeUtil.FormatDateForMySQL(saleDate)
        Dim hasAdjustStockDocument As Boolean
        Dim objDisplayFrontReport As POSDisplayFrontReport

        hasAdjustStockDocument = False

        If EndDaySQL.HasAdjustStockDocument(clsVariable.POSDBUtil, clsVariable.POSConn, strSaleDate, clsUtilData.POSShopID) = True Then
            hasAdjustStockDocument = True
        End If

        ' Stops with a message when the day's session is not marked ended, even if a matching
        ' document exists.
        If EndDaySQL.IsAlreadyEndDay(clsVariable.POSDBUtil, clsVariable.POSConn, strSaleDate, clsUtilData.POSShopID) = False Then
            resultText = "ไม่อนุญาตให้ปรับยอดสต๊อกในการนับรายวันเป็น 0 ได้เนื่องจากยังไม่ได้ปิดสิ้นวัน(End Day)"
            Return False
        End If

        If hasAdjustStockDocument = False Then
            Dim POSModule As New POSInventoryPOROModule.POSInventoryPOROModule(clsVariable.POSDBUtil, clsVariable.POSConn, closeStaff.iStaffID, clsUtilData.POSShopID, POSLanguageFunction.POSLangID)

            ' Uses document type 57, the same type HasAdjustStockDocument searches for; on failure
            ' it returns False with resultText as the module left it.
            If POSModule.StockCount_ResetAllStockToZeroForStockCount(clsUtilData.POSCurrentDate, clsUtilData.POSInvID, 57, resultText) = False Then
                Return False
            End If
        End If

        objDisplayFrontReport = New POSFrontReport.POSDisplayFrontReport(clsVariable.POSDBUtil, clsVariable.POSConn, closeStaff)
        objDisplayFrontReport.PrintSummaryStockByDocumentTypeReport_GroupByMaterialDeptListMaterialFromViewStockStock(clsUtilData.POSShopID, clsUtilData.POSShopProperty("ProductLevelName"), clsUtilData.POSCurrentSessionDate, noPrintSession)

        ' The report prints whether or not the reset ran; resultText is cleared only here.
        resultText = ""
        Return True
    End Function
End Class
