<%@ Control AutoEventWireup="false" Inherits="AppCtrlSearch.UCWhere" %>
<table id="TableCtrl" runat="server">
    <tr>
        <td>日期</td>
        <td><asp:TextBox ID="TBBDate" runat="server" Width="80px" /> ~ <asp:TextBox ID="TBEDate" runat="server" Width="80px" /></td>
    </tr>
    <tr>
        <td>預算來源</td>
        <td><asp:DropDownList ID="DDLBgtSourName" runat="server" /></td>
    </tr>
    <tr>
        <td>會計別</td>
        <td><asp:DropDownList ID="DDLAccKind" runat="server" /></td>
    </tr>
    <tr>
        <td>預算單位</td>
        <td><asp:DropDownList ID="DDLBgtDepName" runat="server" /></td>
    </tr>
    <tr>
        <td>執行單位</td>
        <td><asp:DropDownList ID="DDLWorkDepName" runat="server" /></td>
    </tr>
    <tr>
        <td>經辦人</td>
        <td><asp:TextBox ID="TBAcmWorkUserName" runat="server" /></td>
    </tr>
    <tr>
        <td>字號</td>
        <td><asp:TextBox ID="TBAcmWordNum" runat="server" /></td>
    </tr>
    <tr>
        <td>摘要</td>
        <td><asp:TextBox ID="TBAcmMemo" runat="server" /></td>
    </tr>
    <tr>
        <td>計畫</td>
        <td><asp:DropDownList ID="DDLPlanName" runat="server" /></td>
    </tr>
    <tr>
        <td>用途別</td>
        <td><asp:DropDownList ID="DDLOulName" runat="server" /></td>
    </tr>
    <tr>
        <td>審核狀態</td>
        <td><asp:DropDownList ID="DDLAcmPassFlag" runat="server">
                <asp:ListItem Value="">......</asp:ListItem>
                <asp:ListItem Value="0">未審核</asp:ListItem>
                <asp:ListItem Value="1">已審核</asp:ListItem>
            </asp:DropDownList></td>
    </tr>
    <tr>
        <td>金額</td>
        <td><asp:TextBox ID="TBBMoney" runat="server" Width="80px" /> ~ <asp:TextBox ID="TBEMoney" runat="server" Width="80px" /></td>
    </tr>
    <tr>
        <td>組別</td>
        <td><asp:DropDownList ID="DDLTeamName" runat="server" /></td>
    </tr>
</table>
