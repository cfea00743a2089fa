Imports System.Web.UI.WebControls

Namespace Global.ToolsFun
    ''' <summary>
    ''' 下拉選單共用函式
    ''' </summary>
    Public Class WebDDListFun
        ''' <summary>
        ''' 以資料表的 Code（值）與 Name（文字）欄重填清單，strFirstText 為第一項（值 ""）；
        ''' blnShowCode 為 True 時文字前加代碼。
        ''' </summary>
        Public Shared Sub SetItems(ByVal objList As ListControl, ByVal objDT As DataTable, ByVal strFirstText As String, ByVal objArg4 As Object, ByVal blnArg5 As Boolean, ByVal blnShowCode As Boolean)
            ' objArg4 and blnArg5 are not read.
            Dim objDR As DataRow
            Dim strText As String
            ' Clearing first means that refilling on a postback does not pile up duplicate items.
            objList.Items.Clear()
            ' The blank-valued first item is what a list sends when nothing is chosen.
            objList.Items.Add(New ListItem(strFirstText, ""))
            For Each objDR In objDT.Rows
                ' Every row must have Name and Code columns; a row without one throws when it is
                ' read.
                strText = objDR("Name") & ""
                If blnShowCode Then
                    ' A single space joins the code and the name, so code 1 with 普通基金 shows as "1
                    ' 普通基金".
                    strText = objDR("Code") & " " & strText
                End If
                objList.Items.Add(New ListItem(strText, objDR("Code") & ""))
            Next
        End Sub
    End Class
End Namespace
