Option Strict On
Option Explicit On


Partial Public Class CydeTec_Step1

    '''<summary>
    '''txtfirstName control.
    '''</summary>
    Protected WithEvents txtfirstName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender1 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender1 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator1 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator1 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender1 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender1 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''txtLastName control.
    '''</summary>
    Protected WithEvents txtLastName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender2 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender2 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator2 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator2 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender2 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender2 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''txtEmail control.
    '''</summary>
    Protected WithEvents txtEmail As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender3 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender3 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator3 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator3 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender3 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender3 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''regEmail control.
    '''</summary>
    Protected WithEvents regEmail As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''ValidatorCalloutExtender15 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender15 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''txtConfirmEmail control.
    '''</summary>
    Protected WithEvents txtConfirmEmail As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender5 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender5 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator5 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator5 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender5 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender5 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''RegularExpressionValidator1 control.
    '''</summary>
    Protected WithEvents RegularExpressionValidator1 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''ValidatorCalloutExtender14 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender14 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''CompareValidator1 control.
    '''</summary>
    Protected WithEvents CompareValidator1 As Global.System.Web.UI.WebControls.CompareValidator

    '''<summary>
    '''ValidatorCalloutExtender16 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender16 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''trEmailConfirm control.
    '''</summary>
    Protected WithEvents trEmailConfirm As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''txtPassword control.
    '''</summary>
    Protected WithEvents txtPassword As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender4 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender4 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator4 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator4 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender4 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender4 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''RegularExpressionValidator2 control.
    '''</summary>
    Protected WithEvents RegularExpressionValidator2 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''ValidatorCalloutExtender17 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender17 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''trEmailPassword control.
    '''</summary>
    Protected WithEvents trEmailPassword As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''Label1 control.
    '''</summary>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trEmailNote control.
    '''</summary>
    Protected WithEvents trEmailNote As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''Question control.
    '''</summary>
    Protected WithEvents Question As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''RequiredFieldValidator6 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator6 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender6 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender6 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''Answer control.
    '''</summary>
    Protected WithEvents Answer As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender6 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender6 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator7 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator7 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender7 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender7 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''trQuestionAnswer control.
    '''</summary>
    Protected WithEvents trQuestionAnswer As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''trAnswerNote control.
    '''</summary>
    Protected WithEvents trAnswerNote As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''txtAddress control.
    '''</summary>
    Protected WithEvents txtAddress As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender7 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender7 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator8 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator8 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender8 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender8 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''RegExpValAddress control.
    '''</summary>
    Protected WithEvents RegExpValAddress As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''ValidatorCalloutExtender25 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender25 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''txtAddress2 control.
    '''</summary>
    Protected WithEvents txtAddress2 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender8 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender8 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''txtCity control.
    '''</summary>
    Protected WithEvents txtCity As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender9 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender9 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator9 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator9 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender9 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender9 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''RegExpValCity control.
    '''</summary>
    Protected WithEvents RegExpValCity As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''ValidatorCalloutExtender12 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender12 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''ddlStates control.
    '''</summary>
    Protected WithEvents ddlStates As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''RequiredFieldValidator10 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator10 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender10 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender10 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''txtZip control.
    '''</summary>
    Protected WithEvents txtZip As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender10 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender10 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator11 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator11 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender11 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender11 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''RegularExpressionValidator3 control.
    '''</summary>
    Protected WithEvents RegularExpressionValidator3 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''ValidatorCalloutExtender18 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender18 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''area control.
    '''</summary>
    Protected WithEvents area As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''prefix control.
    '''</summary>
    Protected WithEvents prefix As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''extension control.
    '''</summary>
    Protected WithEvents extension As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TextBoxWatermarkExtender12 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender12 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator14 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator14 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender19 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender19 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''RegularExpressionValidator4 control.
    '''</summary>
    Protected WithEvents RegularExpressionValidator4 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''ValidatorCalloutExtender22 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender22 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''TextBoxWatermarkExtender13 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender13 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator15 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator15 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender20 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender20 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''RegularExpressionValidator5 control.
    '''</summary>
    Protected WithEvents RegularExpressionValidator5 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''ValidatorCalloutExtender23 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender23 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''TextBoxWatermarkExtender14 control.
    '''</summary>
    Protected WithEvents TextBoxWatermarkExtender14 As Global.AjaxControlToolkit.TextBoxWatermarkExtender

    '''<summary>
    '''RequiredFieldValidator16 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator16 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender21 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender21 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''RegularExpressionValidator6 control.
    '''</summary>
    Protected WithEvents RegularExpressionValidator6 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''ValidatorCalloutExtender24 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender24 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''Image2 control.
    '''</summary>
    Protected WithEvents Image2 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''ddlPromotion control.
    '''</summary>
    Protected WithEvents ddlPromotion As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''RequiredFieldValidator13 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator13 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''ValidatorCalloutExtender13 control.
    '''</summary>
    Protected WithEvents ValidatorCalloutExtender13 As Global.AjaxControlToolkit.ValidatorCalloutExtender

    '''<summary>
    '''trStaticText control.
    '''</summary>
    Protected WithEvents trStaticText As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblHowManyTires control.
    '''</summary>
    Protected WithEvents lblHowManyTires As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trHowManyTires1 control.
    '''</summary>
    Protected WithEvents trHowManyTires1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlHowManyTires control.
    '''</summary>
    Protected WithEvents ddlHowManyTires As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trHowManyTires2 control.
    '''</summary>
    Protected WithEvents trHowManyTires2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblWhatTireBrand control.
    '''</summary>
    Protected WithEvents lblWhatTireBrand As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trWhatTireBrand1 control.
    '''</summary>
    Protected WithEvents trWhatTireBrand1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlWhatTireBrand control.
    '''</summary>
    Protected WithEvents ddlWhatTireBrand As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trWhatTireBrand2 control.
    '''</summary>
    Protected WithEvents trWhatTireBrand2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblHowDidYouHear control.
    '''</summary>
    Protected WithEvents lblHowDidYouHear As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trHowDidYouHear1 control.
    '''</summary>
    Protected WithEvents trHowDidYouHear1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlHowDidYouHear control.
    '''</summary>
    Protected WithEvents ddlHowDidYouHear As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trHowDidYouHear2 control.
    '''</summary>
    Protected WithEvents trHowDidYouHear2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblHowManyVehicles control.
    '''</summary>
    Protected WithEvents lblHowManyVehicles As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trHowManyVehicles1 control.
    '''</summary>
    Protected WithEvents trHowManyVehicles1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlHowManyVehicles control.
    '''</summary>
    Protected WithEvents ddlHowManyVehicles As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trHowManyVehicles2 control.
    '''</summary>
    Protected WithEvents trHowManyVehicles2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblAge control.
    '''</summary>
    Protected WithEvents lblAge As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trAge1 control.
    '''</summary>
    Protected WithEvents trAge1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlAge control.
    '''</summary>
    Protected WithEvents ddlAge As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trAge2 control.
    '''</summary>
    Protected WithEvents trAge2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblHowManyYears control.
    '''</summary>
    Protected WithEvents lblHowManyYears As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trHowManyYears1 control.
    '''</summary>
    Protected WithEvents trHowManyYears1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlHowManyYears control.
    '''</summary>
    Protected WithEvents ddlHowManyYears As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trHowManyYears2 control.
    '''</summary>
    Protected WithEvents trHowManyYears2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblFactors control.
    '''</summary>
    Protected WithEvents lblFactors As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trFactors1 control.
    '''</summary>
    Protected WithEvents trFactors1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''cblFactors control.
    '''</summary>
    Protected WithEvents cblFactors As Global.System.Web.UI.WebControls.CheckBoxList

    '''<summary>
    '''trFactors2 control.
    '''</summary>
    Protected WithEvents trFactors2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''trStaticText2 control.
    '''</summary>
    Protected WithEvents trStaticText2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblVehicleYear control.
    '''</summary>
    Protected WithEvents lblVehicleYear As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trVehicleYear1 control.
    '''</summary>
    Protected WithEvents trVehicleYear1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlVehicleYear control.
    '''</summary>
    Protected WithEvents ddlVehicleYear As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trVehicleYear2 control.
    '''</summary>
    Protected WithEvents trVehicleYear2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblVehicleMake control.
    '''</summary>
    Protected WithEvents lblVehicleMake As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trVehicleMake1 control.
    '''</summary>
    Protected WithEvents trVehicleMake1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlVehicleMake control.
    '''</summary>
    Protected WithEvents ddlVehicleMake As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trVehicleMake2 control.
    '''</summary>
    Protected WithEvents trVehicleMake2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblVehicleModel control.
    '''</summary>
    Protected WithEvents lblVehicleModel As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trVehicleModel1 control.
    '''</summary>
    Protected WithEvents trVehicleModel1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlVehicleModel control.
    '''</summary>
    Protected WithEvents ddlVehicleModel As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trVehicleModel2 control.
    '''</summary>
    Protected WithEvents trVehicleModel2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblHasGarromexTires control.
    '''</summary>
    Protected WithEvents lblHasGarromexTires As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trHasGarromexTires1 control.
    '''</summary>
    Protected WithEvents trHasGarromexTires1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlHasGarromexTires control.
    '''</summary>
    Protected WithEvents ddlHasGarromexTires As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trHasGarromexTires2 control.
    '''</summary>
    Protected WithEvents trHasGarromexTires2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblExpectToPurchase control.
    '''</summary>
    Protected WithEvents lblExpectToPurchase As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''trExpectToPurchase1 control.
    '''</summary>
    Protected WithEvents trExpectToPurchase1 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ddlExpectToPurchase control.
    '''</summary>
    Protected WithEvents ddlExpectToPurchase As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''trExpectToPurchase2 control.
    '''</summary>
    Protected WithEvents trExpectToPurchase2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''chkEmail control.
    '''</summary>
    Protected WithEvents chkEmail As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''trEmailOptIn control.
    '''</summary>
    Protected WithEvents trEmailOptIn As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''upSurvey control.
    '''</summary>
    Protected WithEvents upSurvey As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''uprStep1 control.
    '''</summary>
    Protected WithEvents uprStep1 As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''btnNext control.
    '''</summary>
    Protected WithEvents btnNext As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Panel1 control.
    '''</summary>
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''ModalPopup control.
    '''</summary>
    Protected WithEvents ModalPopup As Global.GenericPopup

    '''<summary>
    '''mpeAddrValidate control.
    '''</summary>
    Protected WithEvents mpeAddrValidate As Global.Controls_ValidateAddressPopup
End Class
