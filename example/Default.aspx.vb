''' <summary>
''' The example host page: places UCWhere, UCWhere803 and UCSelect in one form, and after a postback
''' shows what each gives. The fields a host sets on the controls may come from the query string.
''' </summary>
Public Class _Default
    Inherits System.Web.UI.Page
    Protected UCWhere1 As AppCtrlSearch.UCWhere
    Protected UCWhere8031 As AppCtrlSearch.UCWhere803
    Protected UCSelect1 As AppCtrlSearch.UCSelect
    Protected LitWhereSql As Literal
    Protected LitWhere803Sql As Literal
    Protected GVSelect As GridView

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objDT As New DataTable
        Dim strField As String
        objDT.Columns.Add("seaFieldName")
        For Each strField In New String() {"acmMarkDate", "acmWordNum", "acmMemo", "acvAccKind", "acvPlanCode", "acvOutlayCode"}
            objDT.Rows.Add(strField)
        Next
        UCSelect1.SetUnSelectDataSource(objDT)
        UCSelect1.SetLBTitle = "請選擇查詢欄位"
        If Request.QueryString("UCReadFlag") IsNot Nothing Then
            UCSelect1.UCReadFlag = Val(Request.QueryString("UCReadFlag"))
        End If

        SetWhere(UCWhere1)
        SetWhere(UCWhere8031)

        If IsPostBack Then
            LitWhereSql.Text = UCWhere1.GetAllWhereSql
            LitWhere803Sql.Text = UCWhere8031.GetAllWhereSql
            GVSelect.DataSource = UCSelect1.GetSelectDataSource()
            GVSelect.DataBind()
        Else
            UCSelect1.SelectFieldVal = "acmMarkDate,acmWordNum"
        End If
    End Sub

    ''' <summary>
    ''' Sets a panel's fields as a host does: the default year (this year unless intDefYear is given),
    ''' the user's department (0100 unless strDefDepCode is given) and the other fields when given.
    ''' </summary>
    Private Sub SetWhere(ByVal objWhere As Object)
        objWhere.intDefYear = Val(IIf(Request.QueryString("intDefYear") Is Nothing, Today.Year - 1911, Request.QueryString("intDefYear")))
        objWhere.strDefDepCode = IIf(Request.QueryString("strDefDepCode") Is Nothing, "0100", Request.QueryString("strDefDepCode"))
        If Request.QueryString("strCtrlDefModFlag") IsNot Nothing Then
            objWhere.strCtrlDefModFlag = Request.QueryString("strCtrlDefModFlag")
        End If
        If Request.QueryString("strLoadAllBgtDepData") IsNot Nothing Then
            objWhere.strLoadAllBgtDepData = Request.QueryString("strLoadAllBgtDepData")
        End If
        If Request.QueryString("strLoadAllWorkDepData") IsNot Nothing Then
            objWhere.strLoadAllWorkDepData = Request.QueryString("strLoadAllWorkDepData")
        End If
    End Sub
End Class
