<%@ Control Language="VB" AutoEventWireup="false" CodeBehind="GenericPopup.ascx.vb" Inherits="GenericPopup" %>
<asp:Panel ID="pnlPopup" runat="server" Visible="false" CssClass="popupBackground">
    <asp:Panel ID="pnlBox" runat="server" CssClass="popup">
        <h3><asp:Image ID="imgIcon" runat="server" ImageUrl="~/images/blank.gif" Width="16" Height="16" /> <asp:Literal ID="litTitle" runat="server" /></h3>
        <div class="popupMessage"><asp:Literal ID="litMessage" runat="server" /></div>
        <asp:Button ID="btnOK" runat="server" Text="OK" CausesValidation="false" />
        <asp:Button ID="btnYes" runat="server" Text="Yes" CausesValidation="false" />
        <asp:Button ID="btnNo" runat="server" Text="No" CausesValidation="false" />
    </asp:Panel>
</asp:Panel>
