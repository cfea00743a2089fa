Imports DB.Base.DAT

Namespace Global.DB.BasicData.DAT
    ''' <summary>
    ''' 基本資料：各清單傳回 Code（代碼）與 Name（名稱）兩欄，依代碼排序。
    ''' </summary>
    Public Class BasicDataDT
        ''' <summary>
        ''' 組別
        ''' </summary>
        Public Shared Function GetTeamDT(ByVal objArg1 As Object, ByVal objArg2 As Object, ByVal objArg3 As Object, ByVal objArg4 As Object, ByVal objArg5 As Object, ByVal objArg6 As Object) As DataTable
            ' The six arguments are ignored, so every call lists all of codTeam. The Code and Name
            ' aliases are the column names that WebDDListFun.SetItems reads.
            Return DBHelper.GetDT("SELECT teaCode AS Code, teaName AS Name FROM codTeam ORDER BY teaCode")
        End Function

        ''' <summary>
        ''' 會計科目別
        ''' </summary>
        Public Shared Function GetAccKindDT(ByVal objArg1 As Object, ByVal objArg2 As Object, ByVal objArg3 As Object, ByVal objArg4 As Object, ByVal objArg5 As Object) As DataTable
            ' As with teams, the five arguments are ignored and all of codAccKind is listed.
            Return DBHelper.GetDT("SELECT akdCode AS Code, akdName AS Name FROM codAccKind ORDER BY akdCode")
        End Function

        ''' <summary>
        ''' 民國 intYear 年的預算來源
        ''' </summary>
        Public Shared Function GetBgtSourceDT(ByVal objArg1 As Object, ByVal intYear As Integer, ByVal objArg3 As Object, ByVal objArg4 As Object, ByVal intArg5 As Integer, ByVal objArg6 As Object, ByVal objArg7 As Object, ByVal objArg8 As Object, ByVal objArg9 As Object) As DataTable
            ' Only intYear is bound, as @p0 against codCodeVer, so the year acts as the code
            ' version. For example, 114 and 115 give different source lists.
            Return DBHelper.GetDT("SELECT bgsCode AS Code, bgsName AS Name FROM codBgtSource WHERE codCodeVer = @p0 ORDER BY bgsCode", intYear)
        End Function

        ''' <summary>
        ''' 單位：strDepCode 為 Nothing 時全部，否則只有該代碼的單位
        ''' </summary>
        Public Shared Function GetDepDT(ByVal objArg1 As Object, ByVal strDepCode As String, ByVal objArg3 As Object, ByVal objArg4 As Object, ByVal intArg5 As Integer, ByVal blnArg6 As Boolean, ByVal objArg7 As Object, ByVal objArg8 As Object) As DataTable
            ' Only Nothing selects the unfiltered list; "" takes the filtered branch and matches
            ' only a depCode equal to "".
            If strDepCode Is Nothing Then
                Return DBHelper.GetDT("SELECT depCode AS Code, depName AS Name FROM codDep ORDER BY depCode")
            End If
            ' With strDepCode "0100", the table holds that one department or no rows.
            Return DBHelper.GetDT("SELECT depCode AS Code, depName AS Name FROM codDep WHERE depCode = @p0 ORDER BY depCode", strDepCode)
        End Function
    End Class
End Namespace
