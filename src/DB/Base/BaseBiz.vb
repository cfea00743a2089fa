Namespace Global.DB.Base.BIZ
    ''' <summary>
    ''' 共用商業邏輯
    ''' </summary>
    Public Class BaseBiz
        ''' <summary>
        ''' 西元日期字串（如 2026/01/01）轉民國日期字串（115/01/01）；不是日期時傳回 ""。
        ''' </summary>
        Public Shared Function WDateToCDate(ByVal strWDate As String) As String
            ' TryParseExact with "yyyy/M/d" takes one- or two-digit months and days but needs a
            ' four-digit year and slashes; Nothing becomes "" through & "" and fails the parse.
            Dim dtDate As Date
            If Not Date.TryParseExact(Trim(strWDate & ""), "yyyy/M/d", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtDate) Then
                Return ""
            End If
            ' The year and the padded "/MM/dd" part are built separately, so 2026/1/5 gives 115 &
            ' "/01/05" = "115/01/05".
            Return (dtDate.Year - 1911) & dtDate.ToString("/MM/dd", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' 資料截止日：民國 intYear 年 intMonth 月的最後一天，西元日期字串（如 2026/12/31）。
        ''' </summary>
        Public Shared Function GetBasicDataStopDate(ByVal intYear As Integer, ByVal intMonth As Integer) As String
            ' Day 0 of the next month is the last day of intMonth, and month 13 rolls into the
            ' next year: (115, 2) gives DateSerial(2026, 3, 0) = 2026/02/28, and (115, 12) gives
            ' 2026/12/31.
            Return DateSerial(intYear + 1911, intMonth + 1, 0).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
