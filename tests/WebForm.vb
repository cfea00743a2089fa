Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' The example page as a browser holds it: GET it, then post the form back with its fields and cookie.
''' </summary>
Public Class WebForm
    Public Shared ReadOnly Property PageUrl As String = If(Environment.GetEnvironmentVariable("APP_URL"), "http://127.0.0.1:8080/Default.aspx")
    Private ReadOnly objClient As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Private strUrl As String
    Public Html As String

    Public Shared Function Open(Optional ByVal strQuery As String = "") As WebForm
        Dim objForm As New WebForm
        objForm.strUrl = PageUrl & strQuery
        objForm.Html = objForm.objClient.GetStringAsync(objForm.strUrl).Result
        Return objForm
    End Function

    ''' <summary>
    ''' Posts the form back with the submit button: every hidden and text input, each drop-down's selected
    ''' option, then the given fields (control ids, as "UCWhere1_TBBDate") over them.
    ''' </summary>
    Public Function Submit(ParamArray strFields() As String) As WebForm
        Dim objPost As New Dictionary(Of String, String)
        For Each objMatch As Match In Regex.Matches(Html, "<input[^>]*type=""(?:hidden|text)""[^>]*>")
            objPost(Attr(objMatch.Value, "name")) = Attr(objMatch.Value, "value")
        Next
        For Each objMatch As Match In Regex.Matches(Html, "<select name=""([^""]*)"" id=""([^""]*)"">(.*?)</select>", RegexOptions.Singleline)
            Dim objOptions = Regex.Matches(objMatch.Groups(3).Value, "<option( selected=""selected"")? value=""([^""]*)""")
            Dim objChosen = objOptions.FirstOrDefault(Function(o) o.Groups(1).Success)
            If objChosen Is Nothing Then objChosen = objOptions.FirstOrDefault()
            If objChosen IsNot Nothing Then objPost(objMatch.Groups(1).Value) = WebUtility.HtmlDecode(objChosen.Groups(2).Value)
        Next
        For intLoop As Integer = 0 To strFields.Length - 1 Step 2
            objPost(strFields(intLoop).Replace("_", "$")) = strFields(intLoop + 1)
        Next
        objPost("BtnSubmit") = "查詢"
        Html = objClient.PostAsync(strUrl, New FormUrlEncodedContent(objPost)).Result.Content.ReadAsStringAsync().Result
        Return Me
    End Function

    ''' <summary>The (value, text) pairs of a list's options.</summary>
    Public Function Options(ByVal strId As String) As List(Of String())
        Dim strSelect As String = Regex.Match(Html, "<select[^>]*id=""" & strId & """[^>]*>(.*?)</select>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Matches(strSelect, "<option[^>]*value=""([^""]*)"">([^<]*)</option>").Select(Function(o) New String() {WebUtility.HtmlDecode(o.Groups(1).Value), WebUtility.HtmlDecode(o.Groups(2).Value)}).ToList()
    End Function

    Public Function Values(ByVal strId As String) As String()
        Return Options(strId).Select(Function(o) o(0)).ToArray()
    End Function

    ''' <summary>The whole tag of the element with this id.</summary>
    Public Function Tag(ByVal strId As String) As String
        Return Regex.Match(Html, "<input[^<]*id=""" & strId & """[^<]*/>").Value
    End Function

    Public Function Value(ByVal strId As String) As String
        Return Attr(Tag(strId), "value")
    End Function

    ''' <summary>The fragment the page shows for a panel (WhereSql or Where803Sql).</summary>
    Public Function Sql(ByVal strId As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(Html, "<code id=""" & strId & """>(.*?)</code>", RegexOptions.Singleline).Groups(1).Value)
    End Function

    ''' <summary>The rows of UCSelect.GetSelectDataSource that the page shows.</summary>
    Public Function Rows() As String()
        Dim strGrid As String = Regex.Match(Html, "<table[^>]*id=""GVSelect""[^>]*>(.*?)</table>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Matches(strGrid, "<td>([^<]*)</td>").Select(Function(o) WebUtility.HtmlDecode(o.Groups(1).Value).Replace(ChrW(160), "")).ToArray()
    End Function

    Private Shared Function Attr(ByVal strTag As String, ByVal strName As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(strTag, "\s" & strName & "=""([^""]*)""").Groups(1).Value)
    End Function
End Class
