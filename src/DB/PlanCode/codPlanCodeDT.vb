Imports DB.Base.DAT

Namespace Global.DB.PlanCode.DAT
    ''' <summary>
    ''' 計畫代碼
    ''' </summary>
    Public Class codPlanCodeDT
        ''' <summary>
        ''' 資料表 strTable 中民國 intYear 年的計畫：Code 為「年度 strSplit 計畫代碼」、Name 為計畫名稱；
        ''' strDepCode 空白時不限單位；在資料截止日 strStopDate 之前停用的計畫不列出。
        ''' </summary>
        Public Shared Function GetDepPlanDT(ByVal intYear As Integer, ByVal strDepCode As String, ByVal objArg3 As Object, ByVal strStopDate As String, ByVal intArg5 As Integer, ByVal strSplit As String, ByVal blnArg7 As Boolean, ByVal intArg8 As Integer, ByVal objArg9 As Object, ByVal objArg10 As Object, ByVal objArg11 As Object, ByVal blnArg12 As Boolean, ByVal blnArg13 As Boolean, ByVal blnArg14 As Boolean, ByVal strTable As String, ByVal strArg16 As String, ByVal strArg17 As String) As DataTable
            ' CONCAT joins the version, the separator and the plan code, so 115, ":" and 1101 give
            ' "115:1101". A plan is kept when its stop date is null or falls on or after the
            ' cutoff.
            Dim strSql As String = "SELECT CONCAT(A.codCodeVer, @p0, A.plnPlanCode) AS Code, A.plnPlanName AS Name FROM " & strTable & " A" &
                " WHERE A.codCodeVer = @p1 AND (A.plnStopDate IS NULL OR A.plnStopDate >= @p2)"
            ' & "" turns Nothing into "", so blank and Nothing both leave out the department
            ' filter.
            If strDepCode & "" <> "" Then
                strSql = strSql & " AND A.plnDepCode = @p3"
            End If
            ' The binding order is @p0 separator, @p1 year, @p2 cutoff and @p3 department. CDate
            ' throws for a non-date string, so strStopDate must be a parsable date such as one
            ' from BaseBiz.GetBasicDataStopDate.
            Return DBHelper.GetDT(strSql & " ORDER BY Code", strSplit, intYear, CDate(strStopDate), strDepCode & "")
        End Function
    End Class
End Namespace
