<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="step1.aspx.vb" Inherits="CydeTec_Step1" %>
<%@ Register Assembly="App" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<%@ Register Src="~/Controls/GenericPopup.ascx" TagName="GenericPopup" TagPrefix="uc1" %>
<%@ Register Src="~/Controls/ValidateAddressPopup.ascx" TagName="ValidateAddressPopup" TagPrefix="uc1" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title></title>
    <style>
        .popupBackground { position: fixed; top: 0; left: 0; width: 100%; height: 100%; background: rgba(0,0,0,0.4); }
        .popup { margin: 10% auto; padding: 1em; background: #fff; border: 2px solid #666; }
        .callout { margin-left: 0.5em; padding: 0 0.3em; color: #900; background: #ffd; border: 1px solid #c90; }
    </style>
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <h2>Step 1: Your Information</h2>
        <table>
            <tr>
                <td><asp:TextBox ID="txtfirstName" runat="server" MaxLength="50" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender1" runat="server" TargetControlID="txtfirstName" WatermarkText="*First Name" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtfirstName" Display="None" ErrorMessage="First Name is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender1" runat="server" TargetControlID="RequiredFieldValidator1" /></td>
                <td><asp:TextBox ID="txtLastName" runat="server" MaxLength="50" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender2" runat="server" TargetControlID="txtLastName" WatermarkText="*Last Name" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtLastName" Display="None" ErrorMessage="Last Name is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender2" runat="server" TargetControlID="RequiredFieldValidator2" /></td>
            </tr>
            <tr id="trEmailConfirm" runat="server">
                <td><asp:TextBox ID="txtEmail" runat="server" MaxLength="100" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender3" runat="server" TargetControlID="txtEmail" WatermarkText="*Email Address" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="txtEmail" Display="None" ErrorMessage="Email Address is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender3" runat="server" TargetControlID="RequiredFieldValidator3" />
                <asp:RegularExpressionValidator ID="regEmail" runat="server" ControlToValidate="txtEmail" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" Display="None" ErrorMessage="Email Address is not a valid e-mail address." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender15" runat="server" TargetControlID="regEmail" /></td>
                <td><asp:TextBox ID="txtConfirmEmail" runat="server" MaxLength="100" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender5" runat="server" TargetControlID="txtConfirmEmail" WatermarkText="*Confirm Email Address" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator5" runat="server" ControlToValidate="txtConfirmEmail" Display="None" ErrorMessage="Confirm Email Address is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender5" runat="server" TargetControlID="RequiredFieldValidator5" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtConfirmEmail" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" Display="None" ErrorMessage="Confirm Email Address is not a valid e-mail address." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender14" runat="server" TargetControlID="RegularExpressionValidator1" />
                <asp:CompareValidator ID="CompareValidator1" runat="server" ControlToValidate="txtConfirmEmail" ControlToCompare="txtEmail" Display="None" ErrorMessage="Confirm Email Address must match Email Address." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender16" runat="server" TargetControlID="CompareValidator1" /></td>
            </tr>
            <tr id="trEmailPassword" runat="server">
                <td colspan="2"><asp:TextBox ID="txtPassword" runat="server" TextMode="Password" MaxLength="50" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender4" runat="server" TargetControlID="txtPassword" WatermarkText="*Password" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="txtPassword" Display="None" ErrorMessage="Password is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender4" runat="server" TargetControlID="RequiredFieldValidator4" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator2" runat="server" ControlToValidate="txtPassword" ValidationExpression="(?=.*[^a-zA-Z0-9]).{7,}" Display="None" ErrorMessage="Password must be at least 7 characters long and hold at least one character that is not a letter or a digit." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender17" runat="server" TargetControlID="RegularExpressionValidator2" /></td>
            </tr>
            <tr id="trEmailNote" runat="server">
                <td colspan="2"><asp:Label ID="Label1" runat="server" Text="Your e-mail address is your login name. Choose a security question to recover your password." /></td>
            </tr>
            <tr id="trQuestionAnswer" runat="server">
                <td><asp:DropDownList ID="Question" runat="server">
                    <asp:ListItem Value="" Text="" />
                    <asp:ListItem>What is your mother's maiden name?</asp:ListItem>
                    <asp:ListItem>What city were you born in?</asp:ListItem>
                    <asp:ListItem>What was the name of your first pet?</asp:ListItem>
                    <asp:ListItem>What was the make of your first car?</asp:ListItem>
                </asp:DropDownList>
                <asp:RequiredFieldValidator ID="RequiredFieldValidator6" runat="server" ControlToValidate="Question" InitialValue="" Display="None" ErrorMessage="Security Question is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender6" runat="server" TargetControlID="RequiredFieldValidator6" /></td>
                <td><asp:TextBox ID="Answer" runat="server" MaxLength="100" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender6" runat="server" TargetControlID="Answer" WatermarkText="*Security Answer" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator7" runat="server" ControlToValidate="Answer" Display="None" ErrorMessage="Security Answer is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender7" runat="server" TargetControlID="RequiredFieldValidator7" /></td>
            </tr>
            <tr id="trAnswerNote" runat="server">
                <td colspan="2">Keep your answer: you will need it if you forget your password.</td>
            </tr>
            <tr>
                <td><asp:TextBox ID="txtAddress" runat="server" MaxLength="100" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender7" runat="server" TargetControlID="txtAddress" WatermarkText="*Address" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator8" runat="server" ControlToValidate="txtAddress" Display="None" ErrorMessage="Address is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender8" runat="server" TargetControlID="RequiredFieldValidator8" />
                <asp:RegularExpressionValidator ID="RegExpValAddress" runat="server" ControlToValidate="txtAddress" ValidationExpression="[a-zA-Z0-9 .,#'/-]+" Display="None" ErrorMessage="Address may hold only letters, digits, spaces and . , # ' / -" />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender25" runat="server" TargetControlID="RegExpValAddress" /></td>
                <td><asp:TextBox ID="txtAddress2" runat="server" MaxLength="50" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender8" runat="server" TargetControlID="txtAddress2" WatermarkText="Apt./Suite" /></td>
            </tr>
            <tr>
                <td><asp:TextBox ID="txtCity" runat="server" MaxLength="50" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender9" runat="server" TargetControlID="txtCity" WatermarkText="*City" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator9" runat="server" ControlToValidate="txtCity" Display="None" ErrorMessage="City is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender9" runat="server" TargetControlID="RequiredFieldValidator9" />
                <asp:RegularExpressionValidator ID="RegExpValCity" runat="server" ControlToValidate="txtCity" ValidationExpression="[a-zA-Z .'-]+" Display="None" ErrorMessage="City may hold only letters, spaces and . ' -" />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender12" runat="server" TargetControlID="RegExpValCity" /></td>
                <td><asp:DropDownList ID="ddlStates" runat="server"><asp:ListItem Value="" Text="*State" /><asp:ListItem>AL</asp:ListItem><asp:ListItem>AK</asp:ListItem><asp:ListItem>AZ</asp:ListItem><asp:ListItem>AR</asp:ListItem><asp:ListItem>CA</asp:ListItem><asp:ListItem>CO</asp:ListItem><asp:ListItem>CT</asp:ListItem><asp:ListItem>DE</asp:ListItem><asp:ListItem>DC</asp:ListItem><asp:ListItem>FL</asp:ListItem><asp:ListItem>GA</asp:ListItem><asp:ListItem>HI</asp:ListItem><asp:ListItem>ID</asp:ListItem><asp:ListItem>IL</asp:ListItem><asp:ListItem>IN</asp:ListItem><asp:ListItem>IA</asp:ListItem><asp:ListItem>KS</asp:ListItem><asp:ListItem>KY</asp:ListItem><asp:ListItem>LA</asp:ListItem><asp:ListItem>ME</asp:ListItem><asp:ListItem>MD</asp:ListItem><asp:ListItem>MA</asp:ListItem><asp:ListItem>MI</asp:ListItem><asp:ListItem>MN</asp:ListItem><asp:ListItem>MS</asp:ListItem><asp:ListItem>MO</asp:ListItem><asp:ListItem>MT</asp:ListItem><asp:ListItem>NE</asp:ListItem><asp:ListItem>NV</asp:ListItem><asp:ListItem>NH</asp:ListItem><asp:ListItem>NJ</asp:ListItem><asp:ListItem>NM</asp:ListItem><asp:ListItem>NY</asp:ListItem><asp:ListItem>NC</asp:ListItem><asp:ListItem>ND</asp:ListItem><asp:ListItem>OH</asp:ListItem><asp:ListItem>OK</asp:ListItem><asp:ListItem>OR</asp:ListItem><asp:ListItem>PA</asp:ListItem><asp:ListItem>RI</asp:ListItem><asp:ListItem>SC</asp:ListItem><asp:ListItem>SD</asp:ListItem><asp:ListItem>TN</asp:ListItem><asp:ListItem>TX</asp:ListItem><asp:ListItem>UT</asp:ListItem><asp:ListItem>VT</asp:ListItem><asp:ListItem>VA</asp:ListItem><asp:ListItem>WA</asp:ListItem><asp:ListItem>WV</asp:ListItem><asp:ListItem>WI</asp:ListItem><asp:ListItem>WY</asp:ListItem></asp:DropDownList>
                <asp:RequiredFieldValidator ID="RequiredFieldValidator10" runat="server" ControlToValidate="ddlStates" InitialValue="" Display="None" ErrorMessage="State is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender10" runat="server" TargetControlID="RequiredFieldValidator10" />
                <asp:TextBox ID="txtZip" runat="server" MaxLength="5" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender10" runat="server" TargetControlID="txtZip" WatermarkText="*ZIP" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator11" runat="server" ControlToValidate="txtZip" Display="None" ErrorMessage="ZIP is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender11" runat="server" TargetControlID="RequiredFieldValidator11" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator3" runat="server" ControlToValidate="txtZip" ValidationExpression="\d{5}" Display="None" ErrorMessage="ZIP must be 5 digits." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender18" runat="server" TargetControlID="RegularExpressionValidator3" /></td>
            </tr>
            <tr>
                <td colspan="2">*Phone
                <asp:TextBox ID="area" runat="server" MaxLength="3" Columns="3" /> - <asp:TextBox ID="prefix" runat="server" MaxLength="3" Columns="3" /> - <asp:TextBox ID="extension" runat="server" MaxLength="4" Columns="4" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender12" runat="server" TargetControlID="area" WatermarkText="###" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator14" runat="server" ControlToValidate="area" Display="None" ErrorMessage="Phone area code is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender19" runat="server" TargetControlID="RequiredFieldValidator14" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator4" runat="server" ControlToValidate="area" ValidationExpression="\d{3}" Display="None" ErrorMessage="Phone area code must be 3 digits." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender22" runat="server" TargetControlID="RegularExpressionValidator4" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender13" runat="server" TargetControlID="prefix" WatermarkText="###" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator15" runat="server" ControlToValidate="prefix" Display="None" ErrorMessage="Phone prefix is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender20" runat="server" TargetControlID="RequiredFieldValidator15" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator5" runat="server" ControlToValidate="prefix" ValidationExpression="\d{3}" Display="None" ErrorMessage="Phone prefix must be 3 digits." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender23" runat="server" TargetControlID="RegularExpressionValidator5" />
                <ajaxToolkit:TextBoxWatermarkExtender ID="TextBoxWatermarkExtender14" runat="server" TargetControlID="extension" WatermarkText="####" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator16" runat="server" ControlToValidate="extension" Display="None" ErrorMessage="Phone line number is required." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender21" runat="server" TargetControlID="RequiredFieldValidator16" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator6" runat="server" ControlToValidate="extension" ValidationExpression="\d{4}" Display="None" ErrorMessage="Phone line number must be 4 digits." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender24" runat="server" TargetControlID="RegularExpressionValidator6" /></td>
            </tr>
        </table>
        <asp:UpdatePanel ID="upSurvey" runat="server">
            <ContentTemplate>
        <table>
            <tr>
                <td colspan="2"><asp:Image ID="Image2" runat="server" ImageUrl="~/images/blank.gif" AlternateText="Promotion" Width="1" Height="1" />
                <asp:DropDownList ID="ddlPromotion" runat="server" AppendDataBoundItems="true" AutoPostBack="true" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator13" runat="server" ControlToValidate="ddlPromotion" InitialValue="" Display="None" ErrorMessage="Please choose your promotion." />
                <ajaxToolkit:ValidatorCalloutExtender ID="ValidatorCalloutExtender13" runat="server" TargetControlID="RequiredFieldValidator13" /></td>
            </tr>
            <tr id="trStaticText" runat="server"><td colspan="2">Please tell us about yourself.</td></tr>
            <tr id="trHowManyTires1" runat="server"><td colspan="2"><asp:Label ID="lblHowManyTires" runat="server" /></td></tr>
            <tr id="trHowManyTires2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlHowManyTires" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trWhatTireBrand1" runat="server"><td colspan="2"><asp:Label ID="lblWhatTireBrand" runat="server" /></td></tr>
            <tr id="trWhatTireBrand2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlWhatTireBrand" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trHowDidYouHear1" runat="server"><td colspan="2"><asp:Label ID="lblHowDidYouHear" runat="server" /></td></tr>
            <tr id="trHowDidYouHear2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlHowDidYouHear" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trHowManyVehicles1" runat="server"><td colspan="2"><asp:Label ID="lblHowManyVehicles" runat="server" /></td></tr>
            <tr id="trHowManyVehicles2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlHowManyVehicles" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trAge1" runat="server"><td colspan="2"><asp:Label ID="lblAge" runat="server" /></td></tr>
            <tr id="trAge2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlAge" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trHowManyYears1" runat="server"><td colspan="2"><asp:Label ID="lblHowManyYears" runat="server" /></td></tr>
            <tr id="trHowManyYears2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlHowManyYears" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trFactors1" runat="server"><td colspan="2"><asp:Label ID="lblFactors" runat="server" /></td></tr>
            <tr id="trFactors2" runat="server"><td colspan="2"><asp:CheckBoxList ID="cblFactors" runat="server" RepeatColumns="2" /></td></tr>
            <tr id="trStaticText2" runat="server"><td colspan="2">Please tell us about your vehicle.</td></tr>
            <tr id="trVehicleYear1" runat="server"><td colspan="2"><asp:Label ID="lblVehicleYear" runat="server" Text="Vehicle Year" /></td></tr>
            <tr id="trVehicleYear2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlVehicleYear" runat="server" AppendDataBoundItems="true" AutoPostBack="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trVehicleMake1" runat="server"><td colspan="2"><asp:Label ID="lblVehicleMake" runat="server" Text="Vehicle Make" /></td></tr>
            <tr id="trVehicleMake2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlVehicleMake" runat="server" AppendDataBoundItems="true" AutoPostBack="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trVehicleModel1" runat="server"><td colspan="2"><asp:Label ID="lblVehicleModel" runat="server" Text="Vehicle Model" /></td></tr>
            <tr id="trVehicleModel2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlVehicleModel" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trHasGarromexTires1" runat="server"><td colspan="2"><asp:Label ID="lblHasGarromexTires" runat="server" /></td></tr>
            <tr id="trHasGarromexTires2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlHasGarromexTires" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trExpectToPurchase1" runat="server"><td colspan="2"><asp:Label ID="lblExpectToPurchase" runat="server" /></td></tr>
            <tr id="trExpectToPurchase2" runat="server"><td colspan="2"><asp:DropDownList ID="ddlExpectToPurchase" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="-1" Text="" /></asp:DropDownList></td></tr>
            <tr id="trEmailOptIn" runat="server"><td colspan="2"><input type="checkbox" id="chkEmail" runat="server" /> Yes, e-mail me news and offers.</td></tr>
        </table>
            </ContentTemplate>
        </asp:UpdatePanel>
        <asp:UpdateProgress ID="uprStep1" runat="server" AssociatedUpdatePanelID="upSurvey">
            <ProgressTemplate>Loading...</ProgressTemplate>
        </asp:UpdateProgress>
        <asp:Panel ID="Panel1" runat="server">
            <asp:ImageButton ID="btnNext" runat="server" ImageUrl="~/images/blank.gif" AlternateText="Next" Width="80" Height="24" BorderWidth="1" />
        </asp:Panel>
        <uc1:GenericPopup ID="ModalPopup" runat="server" />
        <uc1:ValidateAddressPopup ID="mpeAddrValidate" runat="server" />
    </form>
</body>
</html>
