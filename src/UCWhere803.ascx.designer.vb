Partial Public Class UCWhere803

    '''<summary>
    '''TableCtrl 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents TableCtrl As Global.System.Web.UI.HtmlControls.HtmlTable

    '''<summary>
    '''TBBDate 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents TBBDate As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TBEDate 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents TBEDate As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''DDLBgtSourName 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents DDLBgtSourName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLAccKind 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents DDLAccKind As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLBgtDepName 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents DDLBgtDepName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLWorkDepName 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents DDLWorkDepName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''TBAcmWorkUserName 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents TBAcmWorkUserName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TBAcmWordNum 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents TBAcmWordNum As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TBAcmMemo 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents TBAcmMemo As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''DDLPlanNamePN 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents DDLPlanNamePN As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLOulNamePN 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents DDLOulNamePN As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLPlanName 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents DDLPlanName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLOulName 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents DDLOulName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''DDLAcmPassFlag 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents DDLAcmPassFlag As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''TBBMoney 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents TBBMoney As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TBEMoney 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents TBEMoney As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''DDLTeamName 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''若要進行修改，請將欄位宣告從設計工具檔案移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents DDLTeamName As Global.System.Web.UI.WebControls.DropDownList
End Class
