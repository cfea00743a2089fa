Imports DB.PlanCode.DAT

Namespace Global.DB.LSBAct.DAT
    ''' <summary>
    ''' 計畫與用途別代碼（codPlanCode、codOutlayCode 資料表）
    ''' </summary>
    Public Class BaseCodeDT
        ''' <summary>
        ''' 民國 intYear 年的計畫，見 codPlanCodeDT.GetDepPlanDT
        ''' </summary>
        Public Shared Function GetDepPlanDT(ByVal objArg1 As Object, ByVal intYear As Integer, ByVal strDepCode As String, ByVal objArg4 As Object, ByVal strStopDate As String, ByVal intArg6 As Integer, ByVal strSplit As String, ByVal blnArg8 As Boolean, ByVal intArg9 As Integer, ByVal objArg10 As Object, ByVal objArg11 As Object, ByVal blnArg12 As Boolean, ByVal blnArg13 As Boolean) As DataTable
            ' The arguments are passed by position into a different parameter list. objArg1,
            ' objArg4, objArg10 and objArg11 are dropped, the table is fixed to codPlanCode, and
            ' intArg6, blnArg8 and intArg9 land in the target's fifth, seventh and eighth
            ' parameters. Any change here must follow codPlanCodeDT.GetDepPlanDT's order.
            Return codPlanCodeDT.GetDepPlanDT(intYear, strDepCode, Nothing, strStopDate, intArg6, strSplit, blnArg8, intArg9, Nothing, Nothing, Nothing, blnArg12, blnArg13, False, "codPlanCode", "", "")
        End Function

        ''' <summary>
        ''' 用途別，見 codOutlayCode.GetDepPlanOutlayDT
        ''' </summary>
        Public Shared Function GetDepPlanOutlayDT(ByVal strSelect As String, ByVal intCodeVer As Integer, ByVal strDepCode As String, ByVal strPlanCode As String, ByVal objArg5 As Object, ByVal objArg6 As Object, ByVal objArg7 As Object, ByVal strSplit As String, ByVal blnArg9 As Boolean, ByVal objArg10 As Object, ByVal objArg11 As Object, ByVal objArg12 As Object) As DataTable
            ' strSelect moves from the first parameter to the tenth, and intCodeVer, strDepCode
            ' and strPlanCode keep their first three places. Because the target sorts by Code, the
            ' select list given here must produce a Code column.
            Return codOutlayCode.GetDepPlanOutlayDT(intCodeVer, strDepCode, strPlanCode, Nothing, Nothing, Nothing, strSplit, blnArg9, Nothing, strSelect, Nothing, Nothing, "codOutlayCode", "", False)
        End Function
    End Class
End Namespace
