Imports System.Collections.Generic
Imports MinoLix.Web.Presenters
Imports MinoLix.Web.Views
Imports MinoLix.Web.BusinessObjects
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Text
Imports System.Linq
Imports System.Web.Profile
Imports MinoLix.Web

Public Class CydeTec_Step1
    Inherits MinoLix.Web.UI.BasePage
    Implements IMembershipView
    Implements IStep1View
    Implements IAddressValidateView

#Region "Member Variables"

    Private _saveCartID As Integer = -1

    ' Presenters
    Private membershipPresenter As MembershipPresenter
    Private step1Presenter As Step1Presenter
    Private addressValidate As AddressValidatePresenter

    Private _isExistingUser As Boolean
    Private _userInformationList As List(Of UserInformation)

#End Region

#Region "Properties"

    Protected Shadows ReadOnly Property Profile() As ProfileCommon
        Get
            Return HttpContext.Current.Profile
        End Get
    End Property

    Protected Shadows ReadOnly Property ApplicationInstance() As HttpApplication
        Get
            Return HttpContext.Current.ApplicationInstance
        End Get
    End Property

#End Region

#Region "Write Only Properties"

    ' Write-only property for the existing user information
    Public WriteOnly Property LoginUserInformation() As UserInformation Implements IMembershipView.LoginUserInformation
        Set(ByVal value As UserInformation)
            If Not value Is Nothing Then
                ' Populate the page with the existing user's personal data
                txtfirstName.Text = value.FirstName
                txtLastName.Text = value.LastName
                txtEmail.Text = value.EmailAddress
                txtConfirmEmail.Text = value.EmailAddress
                txtAddress.Text = value.Address
                txtAddress2.Text = value.ApartmentSuite
                txtCity.Text = value.City
                ddlStates.SelectedValue = value.State
                txtZip.Text = value.Zip

                'Phone parse into text box
                Dim phoneParts As String() = value.Phone.Split(New Char() {"-"c}, 3)

                If phoneParts.Count = 3 Then
                    area.Text = phoneParts(0)
                    prefix.Text = phoneParts(1)
                    extension.Text = phoneParts(2)
                End If

                ' Set member variable...
                UserID = value.UserID
            End If
        End Set
    End Property

    Public WriteOnly Property LoginResult() As UserLogin Implements IMembershipView.LoginResult
        Set(ByVal value As UserLogin)
            ' Not implemented.
        End Set
    End Property

    ' Write-only property for the existing user status
    Public WriteOnly Property IsExistingUser() As Boolean Implements IMembershipView.IsExistingUser
        Set(ByVal value As Boolean)
            ' Set member variable...
            _isExistingUser = value
        End Set
    End Property

    ' Write-only property for the AddressChecker...
    Public WriteOnly Property ValidateAddress() As List(Of UserInformation) Implements IAddressValidateView.ValidateAddress
        Set(ByVal value As List(Of UserInformation))
            ' Set member variable...
            _userInformationList = value
        End Set
    End Property

    ' Write-only property for the collection of promotions
    Public WriteOnly Property Promotions() As List(Of Promotion) Implements IStep1View.Promotions
        Set(ByVal value As List(Of Promotion))
            ' Populate the Promotions drop downs
            ddlPromotion.Items.Clear()
            ddlPromotion.Items.Add(New ListItem("*Choose Your Promotion", String.Empty))
            ddlPromotion.DataSource = value
            ddlPromotion.DataValueField = "Value"
            ddlPromotion.DataTextField = "Text"
            ddlPromotion.DataBind()
            ' Set the selected index...
            ddlPromotion.SelectedIndex = 0
        End Set
    End Property

    ' Write-only property for the collection of years
    Public WriteOnly Property VehicleYears() As List(Of GenericListItem) Implements IStep1View.VehicleYears
        Set(ByVal value As List(Of GenericListItem))
            ' Populate the Vehicle Year drop downs
            ddlVehicleYear.Items.Clear()
            ddlVehicleYear.Items.Add(New ListItem(String.Empty, "-1"))
            ddlVehicleYear.DataSource = value
            ddlVehicleYear.DataValueField = "Value"
            ddlVehicleYear.DataTextField = "Text"
            ddlVehicleYear.DataBind()
            ' Set the selected index...
            ddlVehicleYear.SelectedIndex = 0
        End Set
    End Property

    ' Write-only property for the collection of makes
    Public WriteOnly Property VehicleMakes() As List(Of GenericListItem) Implements IStep1View.VehicleMakes
        Set(ByVal value As List(Of GenericListItem))
            ' Populate the Vehicle Make drop downs
            ddlVehicleMake.Items.Clear()
            ddlVehicleMake.Items.Add(New ListItem(String.Empty, "-1"))
            ddlVehicleMake.DataSource = value
            ddlVehicleMake.DataValueField = "Value"
            ddlVehicleMake.DataTextField = "Text"
            ddlVehicleMake.DataBind()
            ' Set the selected index...
            ddlVehicleMake.SelectedIndex = 0
        End Set
    End Property

    ' Write-only property for the collection of models
    Public WriteOnly Property VehicleModels() As List(Of GenericListItem) Implements IStep1View.VehicleModels
        Set(ByVal value As List(Of GenericListItem))
            ' Populate the Vehicle Model drop downs
            ddlVehicleModel.Items.Clear()
            ddlVehicleModel.Items.Add(New ListItem(String.Empty, "-1"))
            ddlVehicleModel.DataSource = value
            ddlVehicleModel.DataValueField = "Value"
            ddlVehicleModel.DataTextField = "Text"
            ddlVehicleModel.DataBind()
            ' Set the selected index...
            ddlVehicleModel.SelectedIndex = 0
        End Set
    End Property

    Public WriteOnly Property SurveyConfigurables() As List(Of SurveyQuestion) Implements IStep1View.SurveyConfigurables
        Set(ByVal value As List(Of SurveyQuestion))
            ' Display the configurables for the selected promotion...
            DisplaySurveyConfigurables(value)
        End Set
    End Property

    Public WriteOnly Property SaveCartID() As Integer Implements IStep1View.SaveCartID
        Set(ByVal value As Integer)
            ' Set
            _saveCartID = value
            ' Set Session Cart ID
            CartID = value
        End Set
    End Property

    Public WriteOnly Property LoginUserUID() As Integer Implements IStep1View.LoginUserUID
        Set(ByVal value As Integer)
            ' Set unique identifier id
            UniqueIdentifierID = value
        End Set
    End Property

    Public WriteOnly Property SavedData() As Step1Values Implements IStep1View.SavedData
        Set(ByVal value As Step1Values)
            ' Display the selections which have been saved...
            DisplaySavedSelections(value)
        End Set
    End Property

    Public WriteOnly Property ValidateData() As Step1ValidationItems Implements IStep1View.ValidateData
        Set(ByVal value As Step1ValidationItems)
            LoadValidatedData(value)
        End Set
    End Property

#End Region

#Region "Properties"

    Public Property UserID() As String

        Get
            ' Check for nothing, if we get a request for a User ID.
            ' This is due to Page Callbacks which can nullify the data
            ' contained in the property (_userID).
            If _userID = "" Then
                ' Set value
                _userID = ViewState("UserID")
            End If
            Return _userID
        End Get
        Set(ByVal value As String)
            ' Set value
            _userID = value
            ViewState("UserID") = value
        End Set
    End Property

    Public Property CartID() As Integer

        Get
            If _cartID = 0 Then
                ' Retrieve the cart ID from view-state
                _cartID = ViewState("CartID")
            End If
            Return _cartID
        End Get
        Set(ByVal value As Integer)
            ' Set value
            _cartID = value
            ' Set view-state value
            ViewState("CartID") = value
        End Set
    End Property

    Public Property UniqueIdentifierID() As Integer

        Get
            If _uniqueIdentifierID = 0 Then
                ' Retrieve the UniqueIdentifierID from view-state
                _uniqueIdentifierID = ViewState("UniqueIdentifierID")
            End If
            Return _uniqueIdentifierID
        End Get
        Set(ByVal value As Integer)
            ' Set value
            _uniqueIdentifierID = value
            ' Set view-state value
            ViewState("UniqueIdentifierID") = value
        End Set
    End Property

    Public Property Step1ValidationResult() As Integer

        Get
            ' Retrieve the validation result...
            _step1ValidationResult = ViewState("Step1ValidationResult")
            Return _step1ValidationResult
        End Get
        Set(ByVal value As Integer)
            ' Set value
            _step1ValidationResult = value
            ' Set view-state value
            ViewState("Step1ValidationResult") = value
        End Set
    End Property

#End Region

#Region "Member Variables"
    Private _userID As String
    Private _cartID As Integer
    Private _uniqueIdentifierID As Integer
    Private _step1ValidationResult As Integer
#End Region

#Region "Event Procedures"

    Protected Sub CydeTec_Step1_Error(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Error
        Dim objErr As Exception = Server.GetLastError()
        Diagnostics.CurrentContext.PageName = "CydeTec/Step1.aspx"
        Diagnostics.CurrentContext.SendErrorEmail(objErr)
    End Sub

    Protected Sub CydeTec_Step1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        ' Instantiate the presenters
        membershipPresenter = New MembershipPresenter(Me)
        step1Presenter = New Step1Presenter(Me)
        addressValidate = New AddressValidatePresenter(Me)
    End Sub

    Protected Sub CydeTec_Step1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Page.Title = Server.UrlDecode(System.Configuration.ConfigurationManager.AppSettings("CydeTecWebSiteName")) & "Redemption Step 1"

        ' Register autotab method
        Page.ClientScript.RegisterClientScriptInclude(Page.GetType, "Global", ResolveClientUrl("~/Controls/autotab.js"))

        'Autotab
        area.Attributes.Add("onKeyDown", "TabNext(this,'down',3)")
        area.Attributes.Add("onKeyUp", "TabNext(this,'up',3,this.form." & prefix.ClientID & ")")
        prefix.Attributes.Add("onKeyDown", "TabNext(this,'down',3)")
        prefix.Attributes.Add("onKeyUp", "TabNext(this,'up',3,this.form." & extension.ClientID & ")")

        'Make the Password value remain after submit, kept on the server and not in the page
        If Page.IsPostBack AndAlso txtPassword.Text = String.Empty Then
            txtPassword.Text = Session("password")
        Else
            Session("password") = txtPassword.Text
        End If

        If Request.IsAuthenticated Then

            If Profile.CartID > 0 Then
                CartID = Profile.CartID
            Else
                CartID = 0
            End If

            ' Process post back
            If Page.IsPostBack Then Return

            ' Continue with non-post back functionality for the existing user
            ' Load the existing user information
            LoadUserData()

            ' Load promotion data
            LoadPromotionData()

            ' Check current CartID status to decide between displaying saved data or new data
            If CartID = 0 Then

                ' Cart ID not saved to Profile
                ' New data (i.e. empty form with just user data)
                ' Hide survey when page is initially loaded
                HideSurvey()

            Else

                ' CartID = # -- Vehicle/Iteration is being edited.
                ' Survey data has been saved
                ' Populate form with saved data
                LoadSavedData()

            End If

        Else

            ' User is not authenticated

            ' Process post back
            If Page.IsPostBack Then Return

            ' Continue with non-post back functionality for the new user

            ' Cart ID not saved to Profile
            ' New data (i.e. empty form)
            CartID = 0

            ' Set unique identifier id
            UniqueIdentifierID = -1

            ' Load promotion data
            LoadPromotionData()

            ' Hide survey when page is initially loaded
            HideSurvey()

        End If

    End Sub

    Protected Sub ddlPromotion_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlPromotion.SelectedIndexChanged

        ' Check index to see if the top item is selected...
        If (ddlPromotion.SelectedIndex > 0) Then
            ' Check if the value is valid...
            Dim promotionID As Integer
            If (Integer.TryParse(ddlPromotion.SelectedValue, promotionID)) Then
                ' Reset the drop downs for the makes and models...
                ddlVehicleMake.Items.Clear()
                ddlVehicleMake.Items.Add(New ListItem(String.Empty, "-1"))
                ddlVehicleModel.Items.Clear()
                ddlVehicleModel.Items.Add(New ListItem(String.Empty, "-1"))

                ' Display the survey...
                ShowSurvey()

                ' Load the survey data...
                LoadSurveyData(promotionID)
            End If
        Else
            ' Hide survey
            HideSurvey()
        End If

    End Sub

    Protected Sub ddlVehicleYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlVehicleYear.SelectedIndexChanged

        ' Reset the drop downs for the makes and models...
        ddlVehicleMake.Items.Clear()
        ddlVehicleMake.Items.Add(New ListItem(String.Empty, "-1"))
        ddlVehicleModel.Items.Clear()
        ddlVehicleModel.Items.Add(New ListItem(String.Empty, "-1"))

        ' Check index to see if the top item is selected...
        If ddlVehicleYear.SelectedIndex > 0 Then
            ' Check if the value is valid...
            Dim yearID As Integer
            If (Integer.TryParse(ddlVehicleYear.SelectedValue, yearID)) Then
                ' Load the makes
                LoadVehicleMakeData(yearID)
            End If
        End If

    End Sub

    Protected Sub ddlVehicleMake_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlVehicleMake.SelectedIndexChanged

        ' Reset the models
        ddlVehicleModel.Items.Clear()
        ddlVehicleModel.Items.Add(New ListItem(String.Empty, "-1"))

        ' Check index to see if the top item is selected...
        If ddlVehicleMake.SelectedIndex > 0 Then
            ' Check if the value is valid...
            Dim makeID As Integer
            If (Integer.TryParse(ddlVehicleMake.SelectedValue, makeID)) Then
                ' Load the models
                LoadVehicleModelData(-1, makeID, Integer.Parse(ddlVehicleYear.SelectedValue))
            End If
        End If

    End Sub

    Protected Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        Page.Validate()
        If (Page.IsValid) Then
            ' Validate the page data..
            If (ValidatePageData() AndAlso ValidateAddressDataEntry()) Then


                'set the viewstate item for tracking user overruled address validation
                If Not HttpContext.Current.Session("useroverridden") Is Nothing Then
                    ViewState("useroverridden") = HttpContext.Current.Session("useroverridden")
                Else
                    ViewState("useroverridden") = False
                End If

                ' Save the user information before the transaction
                If (SaveUserProfile()) Then


                    ' Save the page data
                    SavePageData()
                    ' Check if the data was saved successfully...
                    If (_saveCartID = -1) Then
                        ' An error occurred somewhere in the save operation...
                        Dim objErr As New Exception("Stored procedure returned -1.")
                        ' Log the error
                        Diagnostics.CurrentContext.SendErrorEmail(objErr)
                        ' Display a popup for feedback
                        ModalPopup.ShowPopup(GenericPopup.PopUpButton.OK, GenericPopup.PopUpIcon.Error_, GenericPopup.PopUpWidth.OneCol, "Save Page Data", "An error occurred while attempting to save the page data.", String.Empty, String.Empty)
                    Else

                        If Request.IsAuthenticated Then
                            ' Update CartID variable in the Profile object
                            Profile.CartID = _saveCartID
                            ' Update PromotionID variable in the Profile object
                            Profile.PromotionID = ddlPromotion.SelectedValue
                            ' Update SubmissionID variable in the Profile object
                            Profile.SubmissionID = 0
                            ' Commit Profile properties to database
                            Profile.Save()
                        Else

                            Dim currentprofile As ProfileCommon = Profile.GetProfile(txtEmail.Text.Trim())

                            ' Update CartID variable in the Profile object
                            currentprofile.CartID = _saveCartID
                            ' Update PromotionID variable in the Profile object
                            currentprofile.PromotionID = ddlPromotion.SelectedValue
                            ' Update SubmissionID variable in the Profile object
                            currentprofile.SubmissionID = 0
                            ' Commit Profile properties to database
                            currentprofile.Save()

                        End If

                        ' Redirect to step 2
                        Dim adr As Boolean = False
                        If Not ViewState("useroverridden") Is Nothing Then
                            Boolean.TryParse(ViewState("useroverridden").ToString(), adr)

                        End If
                        HttpContext.Current.Response.Redirect("~/CydeTec/User/Step2.aspx?adr=" & If(adr, "1", "0"), False)
                        HttpContext.Current.ApplicationInstance.CompleteRequest()

                    End If
                Else
                    ' Display error popup
                    Dim objErr As New Exception("An error occurred while attempting to save the user profile information. The user profile does not exist.")
                    ' Log the error
                    Diagnostics.CurrentContext.SendErrorEmail(objErr)
                    ' Display a popup for feedback
                    ModalPopup.ShowPopup(GenericPopup.PopUpButton.OK, GenericPopup.PopUpIcon.Error_, GenericPopup.PopUpWidth.OneCol, "Save User Profile", "An error occurred while attempting to save the user profile information.", String.Empty, String.Empty)
                End If
            End If

        Else
            ' Page validation did not succeeded
            ' Display error messages
            Dim validationErrorMessage As String = String.Empty
            For Each validator As IValidator In Page.Validators
                If Not validator.IsValid Then
                    validationErrorMessage &= "<br />" & validator.ErrorMessage
                End If
            Next
            ModalPopup.ShowPopup(GenericPopup.PopUpButton.OK, GenericPopup.PopUpIcon.Error_, GenericPopup.PopUpWidth.OneCol, "Save Error", "There was an error saving your information. Please check the following and try again.<br />" & validationErrorMessage, String.Empty, String.Empty)
        End If


    End Sub

    Protected Sub mpeAddrValidate_SelectionMade(ByVal sender As Object, ByVal e As AddressArgs) Handles mpeAddrValidate.SelectionMade
        ' Set the address values to the controls
        txtAddress.Text = e.ChosenAddress.Address
        txtAddress2.Text = e.ChosenAddress.ApartmentSuite
        txtCity.Text = e.ChosenAddress.City
        txtZip.Text = e.ChosenAddress.Zip
        ddlStates.SelectedValue = e.ChosenAddress.State

        ' Submit the page again, passing the next button as the sender
        btnNext_Click(Page.FindControl("btnNext"), Nothing)

    End Sub

    Protected Sub ModalPopup_PopUpComplete(ByVal sender As Object, ByVal e As PopUpCompleteEventArgs) Handles ModalPopup.PopUpComplete

        If ViewState("addressconfirm") IsNot Nothing AndAlso e.Result = PopUpCompleteEventArgs.PopUpResult.Yes Then
            'the user chose to continue with original address -  need to repost
            btnNext_Click(Page.FindControl("btnNext"), Nothing)

        Else
            ViewState("addressconfirm") = Nothing
        End If

    End Sub

#End Region

#Region "Protected Methods"

    Protected Function ValidateAddressDataEntry() As Boolean
        Dim ret As Boolean = True


        Dim addresslist As New List(Of UserInformation)
        Dim AddressOriginal As New UserInformation
        AddressOriginal.Address = txtAddress.Text.Trim()
        AddressOriginal.ApartmentSuite = txtAddress2.Text.Trim()
        AddressOriginal.City = txtCity.Text.Trim()
        AddressOriginal.State = ddlStates.SelectedItem.Value
        AddressOriginal.Zip = txtZip.Text.Trim()

        addresslist.Add(AddressOriginal)

        addressValidate.AddressValidate(addresslist)


        If _userInformationList.Count = 0 Then

            'only pop-up modal if it has not been done yet.
            If ViewState("addressconfirm") Is Nothing Then
                ModalPopup.ShowPopup(GenericPopup.PopUpButton.YesNo, GenericPopup.PopUpIcon.Warning, GenericPopup.PopUpWidth.OneCol, "Address Validation", "The Address below was not found by the United States Postal Service. Are you sure you want to save this address?", String.Empty, String.Empty)
                ViewState("addressconfirm") = 0
                ret = False

            Else
                'do nothing, already complete
                ret = True
            End If

        Else

            If Not ViewState("addressvalidated") Is Nothing Then
                ViewState("addressvalidated") = Nothing
                ret = True
            Else
                If Not _userInformationList(0).Address.ToLower() = AddressOriginal.Address.ToLower() Then
                    ret = False
                ElseIf Not _userInformationList(0).ApartmentSuite.ToLower() = AddressOriginal.ApartmentSuite.ToLower() Then
                    ret = False
                ElseIf Not _userInformationList(0).City.ToLower() = AddressOriginal.City.ToLower() Then
                    ret = False
                ElseIf Not _userInformationList(0).Zip = AddressOriginal.Zip Then
                    ret = False
                ElseIf Not _userInformationList(0).State = AddressOriginal.State Then
                    ret = False
                End If

                If Not ret Then
                    mpeAddrValidate.ShowPopup(AddressOriginal, _userInformationList(0))

                    'have user input sent into validation again
                    ViewState("addressvalidated") = 1
                End If
            End If

        End If
        Return ret

    End Function
    Protected Function ValidatePageData() As Boolean
        Dim errCount As Integer = 0
        Dim ret As Boolean
        Dim errMessage As New StringBuilder(" error(s) found.<br />Please correct the following item(s) and try again:<br /><hr />")
        ' Buisness object used to validate
        Dim valid As New Step1ValidationItems
        valid.FirstName = txtfirstName.Text.Trim()
        valid.Lastname = txtLastName.Text.Trim()

        valid.Valid = ValidationResult.Invalid
        'call presenter to validate Step1 Data        
        step1Presenter.ValidatePageData(valid)

        ' Check the validation result which is set when the data is validated
        Select Case Step1ValidationResult
            Case ValidationResult.Invalid
                ' Increment the error counter
                errCount += 1
                errMessage.Append("There was an error validating your data.  Please recheck your information and try again.")
            Case ValidationResult.Valid
                ' Check if the user is authenticated or not
                If (Not Request.IsAuthenticated) Then
                    Dim userLoginInfo As New UserLogin
                    userLoginInfo.LoginName = txtEmail.Text.Trim()
                    userLoginInfo.LoginStatus = UserLogin.Status.IsAUser
                    membershipPresenter.IsExistingUser(userLoginInfo)
                    ' Check the user status...
                    If (_isExistingUser) Then
                        ' The user already exists, this is not an acceptable case...
                        errMessage.Append("The email address you entered is already in use by another person. If you forgot your password click <a href='LostPassword.aspx'>here</a> to lookup your password.")
                        ' Increment the error counter
                        errCount += 1
                    End If
                End If

            Case ValidationResult.InvalidFirstName
                ' Increment the error counter
                errCount += 1
                errMessage.Append("There was an error validating your First Name.  Special Characters are not allowed in this field.  Please update your information and try again.")
            Case ValidationResult.InvalidLastName
                ' Increment the error counter
                errCount += 1
                errMessage.Append("There was an error validating your Last Name.  Special Characters are not allowed in this field.  Please update your information and try again.")
            Case Else
                ' Increment the error counter
                errCount += 1
                errMessage.Append("There was an error validating your data.  Please recheck your information and try again.")
        End Select
        If (errCount > 0) Then
            ' Display popup
            ModalPopup.ShowPopup(GenericPopup.PopUpButton.OK, GenericPopup.PopUpIcon.Error_, GenericPopup.PopUpWidth.ThreeCol, "Validation Error", errCount.ToString() & errMessage.ToString(), String.Empty, String.Empty)
            ret = False
        Else
            ret = True
        End If

        Return ret

    End Function

    Protected Sub LoadUserData()

        Diagnostics.CurrentContext.AddTraceInfo(Me.GetType().Name, "LoadUserData", String.Empty)

        ' Turn off validation for the email, password etc. controls
        txtEmail.Visible = False
        txtConfirmEmail.Visible = False
        txtPassword.Visible = False
        Question.Visible = False
        Answer.Visible = False
        RequiredFieldValidator3.Enabled = False
        RequiredFieldValidator4.Enabled = False
        RequiredFieldValidator5.Enabled = False
        RequiredFieldValidator6.Enabled = False
        RequiredFieldValidator7.Enabled = False
        trEmailPassword.Visible = False
        trEmailConfirm.Visible = False
        trEmailNote.Visible = False
        trQuestionAnswer.Visible = False
        trAnswerNote.Visible = False

        ' Retrieve the existing user information for the authenticated user

        Dim loginInfo As New UserLogin
        loginInfo.LoginName = User.Identity.Name
        loginInfo.LoginStatus = UserLogin.Status.IsAUser
        membershipPresenter.GetExistingUserInformation(loginInfo)

        ' Retreive the often needed unique identifier ID...
        step1Presenter.GetUniqueIdentifierID(UserID)

    End Sub

    Protected Function SaveUserProfile() As Boolean
        Diagnostics.CurrentContext.AddTraceInfo(Me.GetType().Name, "SaveUserProfile", String.Empty)

        Dim userTo As New UserInformation
        userTo.FirstName = txtfirstName.Text.Trim()
        userTo.LastName = txtLastName.Text.Trim()
        userTo.EmailAddress = txtEmail.Text.Trim()
        userTo.Password = txtPassword.Text.Trim()
        userTo.SecurityQuestion = Question.SelectedValue
        userTo.SecurityQuestionAnswer = Answer.Text.Trim()
        userTo.Address = txtAddress.Text.Trim()
        userTo.ApartmentSuite = txtAddress2.Text.Trim()
        userTo.City = txtCity.Text.Trim()
        userTo.State = ddlStates.SelectedValue
        userTo.Zip = txtZip.Text.Trim()
        userTo.Phone = area.Text.Trim() & "-" & prefix.Text.Trim() & "-" & extension.Text.Trim()
        ' Save the user information
        membershipPresenter.SaveUserInformation(userTo)
        ' Check to make sure that is not a new user...
        Dim loginInfo As New UserLogin
        loginInfo.LoginName = txtEmail.Text.Trim()
        loginInfo.LoginStatus = UserLogin.Status.IsAUser
        membershipPresenter.IsExistingUser(loginInfo)
        ' Check the user status...
        Return _isExistingUser
    End Function

    Protected Sub LoadPromotionData()
        ' Trace information...
        Diagnostics.CurrentContext.AddTraceInfo(Me.GetType.Name, "LoadPromotionData", String.Empty)
        ' Load the promotions
        step1Presenter.GetPromotions(2, 2)
    End Sub

    Protected Sub LoadVehicleMakeData(ByVal yearID As Integer)
        Dim logData As String = "yearID=" & yearID.ToString
        ' Trace information...
        Diagnostics.CurrentContext.AddTraceInfo(Me.GetType.Name, "LoadVehicleMakeData", logData)
        ' Load the vehicle makes...
        step1Presenter.GetVehicleMakes(-1, yearID)
    End Sub

    Protected Sub LoadVehicleModelData(ByVal promotionID As Integer, ByVal makeID As Integer, ByVal yearID As Integer)
        Dim logData As String = "promotionID=" & promotionID.ToString
        logData &= ";makeID=" & makeID.ToString
        logData &= ";yearID=" & yearID.ToString
        ' Trace information...
        Diagnostics.CurrentContext.AddTraceInfo(Me.GetType.Name, "LoadVehicleModelData", logData)
        ' Load the vehicle models...
        step1Presenter.GetVehicleModels(promotionID, makeID, yearID)
    End Sub

    Protected Sub LoadSurveyData(ByVal promotionID As Integer)
        Dim logData As String = "promotionID=" & promotionID.ToString
        ' Trace information...
        Diagnostics.CurrentContext.AddTraceInfo(Me.GetType.Name, "LoadSurveyData", logData)
        ' Load the survey data...
        step1Presenter.GetSurveyConfigurables(promotionID)
    End Sub

    Protected Sub SavePageData()
        ' Trace information...
        Diagnostics.CurrentContext.AddTraceInfo(Me.GetType.Name, "SavePageData", String.Empty)
        ' Set the values collection for the data to be saved...
        Dim stepData As New Step1Values
        stepData.CartID = CartID
        stepData.IdentifierID = UniqueIdentifierID
        stepData.UserID = UserID
        stepData.PromotionID = Integer.Parse(ddlPromotion.SelectedValue)
        stepData.OptIn = chkEmail.Checked
        ' Check if the user is authenticated or not...
        If Request.IsAuthenticated Then
            ' Set the user name
            stepData.CreateUser = User.Identity.Name
        Else
            ' Set the user name
            stepData.CreateUser = txtEmail.Text.Trim()
        End If

        Dim includedSurveyQuestions As Integer = 0

        ' Initialize the survey values
        Dim surveyItems As New List(Of SurveyQuestion)

        ' Add the drop down questions
        surveyItems.Add(New SurveyQuestion With {.Number = 1, .SelectedValue = Integer.Parse(ddlVehicleYear.SelectedValue)})
        surveyItems.Add(New SurveyQuestion With {.Number = 2, .SelectedValue = Integer.Parse(ddlVehicleMake.SelectedValue)})
        surveyItems.Add(New SurveyQuestion With {.Number = 3, .SelectedValue = Integer.Parse(ddlVehicleModel.SelectedValue)})
        surveyItems.Add(New SurveyQuestion With {.Number = 4, .SelectedValue = Integer.Parse(ddlHasGarromexTires.SelectedValue)})
        surveyItems.Add(New SurveyQuestion With {.Number = 5, .SelectedValue = Integer.Parse(ddlExpectToPurchase.SelectedValue)})
        surveyItems.Add(New SurveyQuestion With {.Number = 6, .SelectedValue = Integer.Parse(ddlHowManyVehicles.SelectedValue)})
        surveyItems.Add(New SurveyQuestion With {.Number = 7, .SelectedValue = Integer.Parse(ddlAge.SelectedValue)})
        surveyItems.Add(New SurveyQuestion With {.Number = 8, .SelectedValue = Integer.Parse(ddlHowManyYears.SelectedValue)})
        surveyItems.Add(New SurveyQuestion With {.Number = 9, .SelectedValue = Integer.Parse(ddlHowManyTires.SelectedValue)})
        surveyItems.Add(New SurveyQuestion With {.Number = 10, .SelectedValue = Integer.Parse(ddlWhatTireBrand.SelectedValue)})
        surveyItems.Add(New SurveyQuestion With {.Number = 11, .SelectedValue = Integer.Parse(ddlHowDidYouHear.SelectedValue)})

        ' Add the checkbox selections
        For Each item As ListItem In cblFactors.Items
            If item.Selected Then
                surveyItems.Add(New SurveyQuestion With {.Number = 12, .SelectedValue = Integer.Parse(item.Value)})
                includedSurveyQuestions += 1
            End If
        Next

        ' Check if at least one checkbox is selected...
        If includedSurveyQuestions = 0 Then

            ' Add the data so it can be processed by the procedure...

            surveyItems.Add(New SurveyQuestion With {.Number = 12, .SelectedValue = -1})
        End If


        ' Set the survey items for the survey values...
        stepData.Survey = surveyItems
        ' Call the function to store the page data...
        step1Presenter.SaveData(stepData)

    End Sub

    Protected Sub LoadSavedData()
        ' Trace information...
        Diagnostics.CurrentContext.AddTraceInfo(Me.GetType.Name, "LoadSavedData", String.Empty)
        ' Show survey
        ShowSurvey()
        ' Load the promotions
        LoadPromotionData()
        ' Load the saved information...
        step1Presenter.LoadSavedData(CartID)
    End Sub

    Protected Sub LoadValidatedData(ByVal dataReturn As Step1ValidationItems)

        ' Set the validation result...
        Step1ValidationResult = dataReturn.Valid

    End Sub

    Protected Sub DisplaySavedSelections(ByVal selections As Step1Values)

        ' Set the promotion
        ddlPromotion.SelectedValue = selections.PromotionID
        ' Set the opt in flag
        chkEmail.Checked = selections.OptIn

        Dim list As List(Of SurveyQuestion) = selections.Survey

        Dim surveyQuestion As SurveyQuestion

        ' Select the drop down answers
        ' Vehicle Year drop down
        surveyQuestion = list.Where(Function(x) x.Number = 1).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlVehicleYear.SelectedValue = surveyQuestion.SelectedValue.ToString

        surveyQuestion = list.Where(Function(x) x.Number = 2).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlVehicleMake.SelectedValue = surveyQuestion.SelectedValue.ToString

        surveyQuestion = list.Where(Function(x) x.Number = 3).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlVehicleModel.SelectedValue = surveyQuestion.SelectedValue.ToString

        surveyQuestion = list.Where(Function(x) x.Number = 4).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlHasGarromexTires.SelectedValue = surveyQuestion.SelectedValue.ToString

        surveyQuestion = list.Where(Function(x) x.Number = 5).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlExpectToPurchase.SelectedValue = surveyQuestion.SelectedValue.ToString

        surveyQuestion = list.Where(Function(x) x.Number = 6).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlHowManyVehicles.SelectedValue = surveyQuestion.SelectedValue.ToString

        surveyQuestion = list.Where(Function(x) x.Number = 7).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlAge.SelectedValue = surveyQuestion.SelectedValue.ToString

        surveyQuestion = list.Where(Function(x) x.Number = 8).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlHowManyYears.SelectedValue = surveyQuestion.SelectedValue.ToString

        surveyQuestion = list.Where(Function(x) x.Number = 9).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlHowManyTires.SelectedValue = surveyQuestion.SelectedValue.ToString

        surveyQuestion = list.Where(Function(x) x.Number = 10).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlWhatTireBrand.SelectedValue = surveyQuestion.SelectedValue.ToString

        surveyQuestion = list.Where(Function(x) x.Number = 11).SingleOrDefault
        If surveyQuestion IsNot Nothing Then ddlHowDidYouHear.SelectedValue = surveyQuestion.SelectedValue.ToString


        ' Checkbox selections

        ' Set selected items
        Dim factors As List(Of SurveyQuestion) = list.Where(Function(x) x.Number = 12).ToList
        For Each cbl As ListItem In cblFactors.Items
            Dim lValue As Integer = cbl.Value
            surveyQuestion = factors.Where(Function(x) x.SelectedValue = lValue).SingleOrDefault
            If surveyQuestion IsNot Nothing Then cbl.Selected = True
        Next


    End Sub

    Protected Sub DisplaySurveyConfigurables(ByVal configurables As List(Of SurveyQuestion))
        ' Trace information...
        Dim logData As String = "configurables=" & configurables.ToString
        Diagnostics.CurrentContext.AddTraceInfo(Me.GetType.Name, "DisplaySurveyConfigurables", logData)
        ' Show/hide and display the labels based on the selected promotion

        Dim surveyQuestion As SurveyQuestion

        surveyQuestion = configurables.Where(Function(x) x.Number = 4).SingleOrDefault
        If surveyQuestion IsNot Nothing Then DisplaySurveyQuestionDropDown(surveyQuestion, lblHasGarromexTires, ddlHasGarromexTires)

        surveyQuestion = configurables.Where(Function(x) x.Number = 5).SingleOrDefault
        If surveyQuestion IsNot Nothing Then DisplaySurveyQuestionDropDown(surveyQuestion, lblExpectToPurchase, ddlExpectToPurchase)

        surveyQuestion = configurables.Where(Function(x) x.Number = 6).SingleOrDefault
        If surveyQuestion IsNot Nothing Then DisplaySurveyQuestionDropDown(surveyQuestion, lblHowManyVehicles, ddlHowManyVehicles)

        surveyQuestion = configurables.Where(Function(x) x.Number = 7).SingleOrDefault
        If surveyQuestion IsNot Nothing Then DisplaySurveyQuestionDropDown(surveyQuestion, lblAge, ddlAge)

        surveyQuestion = configurables.Where(Function(x) x.Number = 8).SingleOrDefault
        If surveyQuestion IsNot Nothing Then DisplaySurveyQuestionDropDown(surveyQuestion, lblHowManyYears, ddlHowManyYears)

        surveyQuestion = configurables.Where(Function(x) x.Number = 9).SingleOrDefault
        If surveyQuestion IsNot Nothing Then DisplaySurveyQuestionDropDown(surveyQuestion, lblHowManyTires, ddlHowManyTires)

        surveyQuestion = configurables.Where(Function(x) x.Number = 10).SingleOrDefault
        If surveyQuestion IsNot Nothing Then DisplaySurveyQuestionDropDown(surveyQuestion, lblWhatTireBrand, ddlWhatTireBrand)

        surveyQuestion = configurables.Where(Function(x) x.Number = 11).SingleOrDefault
        If surveyQuestion IsNot Nothing Then DisplaySurveyQuestionDropDown(surveyQuestion, lblHowDidYouHear, ddlHowDidYouHear)

        surveyQuestion = configurables.Where(Function(x) x.Number = 12).SingleOrDefault
        If surveyQuestion IsNot Nothing Then DisplaySurveyQuestionCheckBoxes(surveyQuestion, lblFactors, cblFactors)

    End Sub

    Protected Sub DisplaySurveyQuestionDropDown(ByVal surveyQuestion As SurveyQuestion, ByVal lbl As Label, ByVal ddl As DropDownList)
        lbl.Text = surveyQuestion.Text
        ddl.Items.Clear()
        ddl.Items.Add(New ListItem(String.Empty, "-1"))
        ddl.DataSource = surveyQuestion.Answers
        ddl.DataValueField = "Value"
        ddl.DataTextField = "Text"
        ddl.DataBind()
        ' Set the selected index...
        ddl.SelectedIndex = 0
    End Sub

    Protected Sub DisplaySurveyQuestionCheckBoxes(ByVal surveyQuestion As SurveyQuestion, ByVal lbl As Label, ByVal cbl As CheckBoxList)
        lbl.Text = surveyQuestion.Text
        cbl.Items.Clear()
        cbl.DataSource = surveyQuestion.Answers
        cbl.DataValueField = "Value"
        cbl.DataTextField = "Text"
        cbl.DataBind()
    End Sub

    Protected Sub HideSurvey()
        ' Hides the survey rows
        trStaticText.Visible = False
        trStaticText2.Visible = False
        trVehicleYear1.Visible = False
        trVehicleYear2.Visible = False
        trVehicleMake1.Visible = False
        trVehicleMake2.Visible = False
        trVehicleModel1.Visible = False
        trVehicleModel2.Visible = False
        trHasGarromexTires1.Visible = False
        trHasGarromexTires2.Visible = False
        trExpectToPurchase1.Visible = False
        trExpectToPurchase2.Visible = False
        trHowManyVehicles1.Visible = False
        trHowManyVehicles2.Visible = False
        trAge1.Visible = False
        trAge2.Visible = False
        trHowManyYears1.Visible = False
        trHowManyYears2.Visible = False
        trHowManyTires1.Visible = False
        trHowManyTires2.Visible = False
        trWhatTireBrand1.Visible = False
        trWhatTireBrand2.Visible = False
        trHowDidYouHear1.Visible = False
        trHowDidYouHear2.Visible = False
        trFactors1.Visible = False
        trFactors2.Visible = False
        trEmailOptIn.Visible = False
    End Sub

    Protected Sub ShowSurvey()
        ' Shows the survey rows
        trStaticText.Visible = True
        trStaticText2.Visible = True
        trVehicleYear1.Visible = True
        trVehicleYear2.Visible = True
        trVehicleMake1.Visible = True
        trVehicleMake2.Visible = True
        trVehicleModel1.Visible = True
        trVehicleModel2.Visible = True
        trHasGarromexTires1.Visible = True
        trHasGarromexTires2.Visible = True
        trExpectToPurchase1.Visible = True
        trExpectToPurchase2.Visible = True
        trHowManyVehicles1.Visible = True
        trHowManyVehicles2.Visible = True
        trAge1.Visible = True
        trAge2.Visible = True
        trHowManyYears1.Visible = True
        trHowManyYears2.Visible = True
        trHowManyTires1.Visible = True
        trHowManyTires2.Visible = True
        trWhatTireBrand1.Visible = True
        trWhatTireBrand2.Visible = True
        trHowDidYouHear1.Visible = True
        trHowDidYouHear2.Visible = True
        trFactors1.Visible = True
        trFactors2.Visible = True
        trEmailOptIn.Visible = True
    End Sub

#End Region

End Class
