<%@ Control AutoEventWireup="false" Inherits="AppCtrlSearch.UCSelect" %>
<script type="text/javascript" src="UCSelect.js"></script>
<%-- Only the hidden field carries the choice back: the lists belong to no form (form names none), so they post
     nothing, as Mono's ListBox fails on posted values when it has no items (it keeps no view state). --%>
<input type="hidden" id="TBSelectFiled" runat="server" />
<table>
    <tr>
        <td colspan="4"><asp:Label ID="LBTitle" runat="server" /></td>
    </tr>
    <tr>
        <td>
            <input type="button" id="BtnMoveTop" runat="server" value="移至最上" /><br />
            <input type="button" id="BtnMoveUp" runat="server" value="上移一項" /><br />
            <input type="button" id="BtnMoveDwn" runat="server" value="下移一項" /><br />
            <input type="button" id="BtnMoveBtn" runat="server" value="移至最下" />
        </td>
        <td>已選欄位<br />
            <asp:ListBox ID="LBSelect" runat="server" SelectionMode="Multiple" Rows="10" Width="160px" EnableViewState="false" form="UCSelectNoPost" />
        </td>
        <td>
            <input type="button" id="BtnMoveAllLeft" runat="server" value="&lt;&lt; 全部選取" /><br />
            <input type="button" id="BtnMoveLeft" runat="server" value="&lt; 選取" /><br />
            <input type="button" id="BtnMoveRight" runat="server" value="移除 &gt;" /><br />
            <input type="button" id="BtnMoveAllRight" runat="server" value="全部移除 &gt;&gt;" />
        </td>
        <td>可選欄位<br />
            <asp:ListBox ID="LBUnSelect" runat="server" SelectionMode="Multiple" Rows="10" Width="160px" EnableViewState="false" form="UCSelectNoPost" />
        </td>
    </tr>
</table>
