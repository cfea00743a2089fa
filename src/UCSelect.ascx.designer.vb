Partial Public Class UCSelect

    '''<summary>
    '''TBSelectFiled 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents TBSelectFiled As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''LBTitle 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents LBTitle As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''BtnMoveTop 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents BtnMoveTop As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''BtnMoveUp 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents BtnMoveUp As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''BtnMoveDwn 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents BtnMoveDwn As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''BtnMoveBtn 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents BtnMoveBtn As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''LBSelect 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents LBSelect As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''BtnMoveAllLeft 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents BtnMoveAllLeft As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''BtnMoveLeft 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents BtnMoveLeft As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''BtnMoveRight 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents BtnMoveRight As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''BtnMoveAllRight 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents BtnMoveAllRight As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''LBUnSelect 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''若要进行修改，请将字段声明从设计器文件移到代码隐藏文件。
    '''</remarks>
    Protected WithEvents LBUnSelect As Global.System.Web.UI.WebControls.ListBox
End Class
