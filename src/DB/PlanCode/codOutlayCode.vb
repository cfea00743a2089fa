Imports DB.Base.DAT

Namespace Global.DB.PlanCode.DAT
    ''' <summary>
    ''' 用途別代碼
    ''' </summary>
    Public Class codOutlayCode
        ''' <summary>
        ''' 資料表 strTable（別名 A）中的用途別，欄位由 strSelect 指定；
        ''' 年度 0、單位空白、計畫空白時各不設限。
        ''' </summary>
        Public Shared Function GetDepPlanOutlayDT(ByVal intCodeVer As Integer, ByVal strDepCode As String, ByVal strPlanCode As String, ByVal objArg4 As Object, ByVal objArg5 As Object, ByVal objArg6 As Object, ByVal strSplit As String, ByVal blnArg8 As Boolean, ByVal objArg9 As Object, ByVal strSelect As String, ByVal objArg11 As Object, ByVal objArg12 As Object, ByVal strTable As String, ByVal strArg14 As String, ByVal blnArg15 As Boolean) As DataTable
            ' A version of 0 makes "@p0 = 0" true, which lifts the year filter. The select list
            ' and the table name are joined into the text and not bound.
            Dim strSql As String = "SELECT " & strSelect & " FROM " & strTable & " A WHERE (@p0 = 0 OR A.codCodeVer = @p0)"
            ' & "" makes Nothing count as blank, so a department filter is added only for a
            ' non-empty code. The plan filter below works the same way.
            If strDepCode & "" <> "" Then
                strSql = strSql & " AND A.oulDepCode = @p1"
            End If
            If strPlanCode & "" <> "" Then
                strSql = strSql & " AND A.oulPlanCode = @p2"
            End If
            ' All three values are always bound, so @p1 and @p2 keep their meanings whichever
            ' filters were added. For example, (115, "", "1101") gives (115 = 0 OR codCodeVer =
            ' 115) AND oulPlanCode = '1101'.
            Return DBHelper.GetDT(strSql & " ORDER BY Code", intCodeVer, strDepCode & "", strPlanCode & "")
        End Function
    End Class
End Namespace
