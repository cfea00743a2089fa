Option Strict On
Option Explicit On

Partial Public Class UCWhere

    '''<summary>
    '''TableCtrl control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TableCtrl As Global.System.Web.UI.HtmlControls.HtmlTable

    '''<summary>
    '''TBBDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TBBDate As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TBEDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TBEDate As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''DDLBgtSourName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DDLBgtSourName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLAccKind control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DDLAccKind As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLBgtDepName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DDLBgtDepName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLWorkDepName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DDLWorkDepName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''TBAcmWorkUserName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TBAcmWorkUserName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TBAcmWordNum control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TBAcmWordNum As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TBAcmMemo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TBAcmMemo As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''DDLPlanName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DDLPlanName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLOulName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DDLOulName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLAcmPassFlag control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DDLAcmPassFlag As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''TBBMoney control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TBBMoney As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TBEMoney control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TBEMoney As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''DDLTeamName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DDLTeamName As Global.System.Web.UI.WebControls.DropDownList
End Class
