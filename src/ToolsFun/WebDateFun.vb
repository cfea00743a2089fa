Namespace Global.ToolsFun
    ''' <summary>
    ''' 日期共用函式
    ''' </summary>
    Public Class WebDateFun
        ''' <summary>
        ''' 民國日期字串（如 115/01/01）轉西元日期字串（2026/01/01）；不是日期時傳回 ""。
        ''' </summary>
        Public Shared Function StrToDate(ByVal strCDate As String, ByVal intArg2 As Integer) As String
            ' The text must split on "/" into exactly three parts with a numeric year, or the
            ' result is "".
            Dim strPart() As String = Trim(strCDate & "").Split("/")
            Dim dtDate As Date
            If strPart.Length <> 3 OrElse Not IsNumeric(strPart(0)) Then
                Return ""
            End If
            ' Adding 1911 and reparsing lets TryParseExact check the month and day. "115/1/2"
            ' becomes "2026/1/2" and then "2026/01/02", while "115/02/30" fails. intArg2 is not
            ' read.
            If Not Date.TryParseExact((Val(strPart(0)) + 1911) & "/" & strPart(1) & "/" & strPart(2), "yyyy/M/d", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtDate) Then
                Return ""
            End If
            Return dtDate.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
