<%@ Control Language="VB" AutoEventWireup="false" CodeBehind="ValidateAddressPopup.ascx.vb" Inherits="Controls_ValidateAddressPopup" %>
<asp:Panel ID="pnlPopup" runat="server" Visible="false" CssClass="popupBackground">
    <div class="popup" style="width:480px">
        <h3>Address Validation</h3>
        <p>The United States Postal Service corrected the address you entered. Please choose the address to use.</p>
        <table>
            <tr>
                <td><b>The address you entered</b><br /><asp:Literal ID="litEntered" runat="server" /><br /><asp:Button ID="btnEntered" runat="server" Text="Use the address I entered" CausesValidation="false" /></td>
                <td><b>The corrected address</b><br /><asp:Literal ID="litSuggested" runat="server" /><br /><asp:Button ID="btnSuggested" runat="server" Text="Use the corrected address" CausesValidation="false" /></td>
            </tr>
        </table>
    </div>
</asp:Panel>
