<%@ Page AutoEventWireup="false" Inherits="Example._Default" %>
<%@ Register TagPrefix="uc" TagName="UCWhere" Src="~/UCWhere.ascx" %>
<%@ Register TagPrefix="uc" TagName="UCWhere803" Src="~/UCWhere803.ascx" %>
<%@ Register TagPrefix="uc" TagName="UCSelect" Src="~/UCSelect.ascx" %>
<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>AppCtrlSearch 範例</title>
</head>
<body>
    <form id="form1" runat="server">
        <h3>查詢條件 (UCWhere)</h3>
        <uc:UCWhere ID="UCWhere1" runat="server" />
        <h3>查詢條件 (UCWhere803)</h3>
        <uc:UCWhere803 ID="UCWhere8031" runat="server" />
        <h3>查詢欄位 (UCSelect)</h3>
        <uc:UCSelect ID="UCSelect1" runat="server" />
        <asp:Button ID="BtnSubmit" runat="server" Text="查詢" />
        <h3>結果</h3>
        <p>UCWhere: <code id="WhereSql"><asp:Literal ID="LitWhereSql" runat="server" Mode="Encode" /></code></p>
        <p>UCWhere803: <code id="Where803Sql"><asp:Literal ID="LitWhere803Sql" runat="server" Mode="Encode" /></code></p>
        <asp:GridView ID="GVSelect" runat="server" />
    </form>
</body>
</html>
