Imports System.Net
Imports Xunit

' The tests share one started site and its database: one at a time
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Opening Step 1 and its survey lists, through the started site
Public Class Step1Tests

    <Fact>
    Public Sub NewVisitorOpensStep1()
        Dim browser As New Browser
        browser.Open()
        Assert.Matches("<title>\s*CydeTec Redemption Step 1\s*</title>", browser.Page)
        ' On a first visit only the promotion list is shown; the vehicle lists are absent until a
        ' promotion is chosen.
        Assert.Equal({"*Choose Your Promotion", "Spring Tire Rebate", "Winter Tire Bonus Card"}, browser.Options("ddlPromotion"))
        Assert.Null(browser.Options("ddlVehicleYear"))
        ' Checked as raw markup; &#39; is how the page encodes the quotes inside the key handler.
        For Each field As String In {"id=""txtEmail"" placeholder=""*Email Address""", "id=""txtConfirmEmail""", "id=""txtPassword""", "id=""Answer"" placeholder=""*Security Answer""", "onKeyUp=""TabNext(this,&#39;up&#39;,3,this.form.prefix)"""}
            Assert.Contains(field, browser.Page)
        Next
        Assert.Equal({"", "What is your mother's maiden name?", "What city were you born in?", "What was the name of your first pet?", "What was the make of your first car?"}, browser.Options("Question"))
        ' Open with another address fetches the script by GET and replaces Page with it.
        Assert.Contains("function TabNext", browser.Open("http://127.0.0.1:8080/Controls/autotab.js"))
    End Sub

    <Fact>
    Public Sub ChoosingAPromotionShowsItsSurvey()
        Dim browser As New Browser
        browser.Open()
        browser.Post(New Dictionary(Of String, String) From {{"ddlPromotion", "2"}}, "ddlPromotion")
        Assert.Equal({"", "2026", "2025", "2024"}, browser.Options("ddlVehicleYear"))
        Assert.Contains("Did your vehicle come with Garromex tires?", browser.Text())
        Assert.Equal({"", "Next winter", "In two winters or later"}, browser.Options("ddlExpectToPurchase"))
        Assert.Contains("The bonus card", browser.Text())
        ' Choosing the blank promotion hides the survey again.
        browser.Post(New Dictionary(Of String, String) From {{"ddlPromotion", ""}}, "ddlPromotion")
        Assert.Null(browser.Options("ddlVehicleYear"))
        Assert.DoesNotContain("Garromex", browser.Text())
    End Sub

    <Fact>
    Public Sub YearLoadsMakesAndMakeLoadsModels()
        Dim browser As New Browser
        browser.Open()
        browser.Post(New Dictionary(Of String, String) From {{"ddlPromotion", "1"}}, "ddlPromotion")
        browser.Post(New Dictionary(Of String, String) From {{"ddlVehicleYear", "2026"}}, "ddlVehicleYear")
        Assert.Equal({"", "Ford", "Honda"}, browser.Options("ddlVehicleMake"))
        browser.Post(New Dictionary(Of String, String) From {{"ddlVehicleMake", "1"}}, "ddlVehicleMake")
        Assert.Equal({"", "Escape", "F-150"}, browser.Options("ddlVehicleModel"))
        browser.Post(New Dictionary(Of String, String) From {{"ddlVehicleYear", "2025"}}, "ddlVehicleYear")
        Assert.Equal({"", "Ford", "Toyota"}, browser.Options("ddlVehicleMake"))
        ' Changing the year reloads the makes and leaves the models with only the blank option.
        Assert.Equal({""}, browser.Options("ddlVehicleModel"))
    End Sub

End Class

' Next, its checks, the address check, the save, the returning member and the error mail
Public Class NextTests

    ''' <summary>
    ''' Builds a field dictionary from name and value pairs; a repeated name makes ToDictionary
    ''' throw.
    ''' </summary>
    Private Shared Function Page(ByVal ParamArray fields()() As String) As Dictionary(Of String, String)
        Return fields.ToDictionary(Function(f) f(0), Function(f) f(1))
    End Function

    <Fact>
    Public Sub NextWithFieldsMissingOrMalformedListsEachMessage()
        Dim browser As New Browser
        browser.Open()
        ' Posted on a fresh page, so every other field goes back empty or at its default.
        browser.PressNext(Page({"txtZip", "12a"}, {"txtEmail", "ann@"}, {"txtCity", "Springfield"}))
        Assert.Contains("Save Error", browser.Text())
        For Each message As String In {"First Name is required.", "ZIP must be 5 digits.", "Email Address is not a valid e-mail address.", "Please choose your promotion."}
            ' Each message must appear both in the summary after a line break and in the callout
            ' beside its field.
            Assert.Contains("<br />" & message, browser.Page)
            Assert.Matches("class=""callout""[^>]*>" & message, browser.Page)
        Next
        ' City was given, so its message must not appear.
        Assert.DoesNotContain("City is required.", browser.Page)
    End Sub

    <Theory>
    <InlineData("txtfirstName", "Ann#", "There was an error validating your First Name.")>
    <InlineData("txtLastName", "Smith#", "There was an error validating your Last Name.")>
    Public Sub NameWithSpecialCharactersIsRefused(ByVal field As String, ByVal name As String, ByVal message As String)
        Dim browser As New Browser
        Dim form As Dictionary(Of String, String) = Site.NewVisitor(browser)
        form(field) = name
        browser.PressNext(form)
        Assert.Contains(message, browser.Text())
        ' The password must appear neither in the page nor in its base64 view state decoded as
        ' UTF-8 text.
        Assert.DoesNotContain(form("txtPassword"), browser.Page & Text.Encoding.UTF8.GetString(Convert.FromBase64String(browser.Fields()("__VIEWSTATE"))))
        ' A count of 0 shows the refusal happens before any user row is written.
        Assert.Equal("0", Site.Sql("SELECT COUNT(*) FROM Users WHERE Username = @p0", form("txtEmail")))
    End Sub

    <Fact>
    Public Sub EmailOfAMemberIsInUse()
        Dim member As New Browser
        Dim form As Dictionary(Of String, String) = Site.NewVisitor(member)
        member.PressNext(form)
        ' A second Browser has no cookies, so it arrives as a new visitor that reuses the member's
        ' email.
        Dim visitor As New Browser
        Dim again As Dictionary(Of String, String) = Site.NewVisitor(visitor)
        again("txtEmail") = form("txtEmail")
        again("txtConfirmEmail") = form("txtEmail")
        visitor.PressNext(again)
        Assert.Contains("The email address you entered is already in use by another person.", visitor.Text())
    End Sub

    <Fact>
    Public Sub AddressNotFoundAsksAndYesGoesOn()
        Dim browser As New Browser
        browser.PressNext(Site.NewVisitor(browser, zip:="99999"))
        Assert.Contains("was not found by the United States Postal Service", browser.Text())
        ' The Yes button is sent by its name and value, since Fields never includes submit inputs.
        browser.Post(Page({"ModalPopup$btnYes", "Yes"}))
        Assert.Equal("/CydeTec/User/Step2.aspx?adr=0", browser.Location)
    End Sub

    <Theory>
    <InlineData("mpeAddrValidate$btnSuggested", "12 MAIN ST", "0")>
    <InlineData("mpeAddrValidate$btnEntered", "12 Main Street", "1")>
    Public Sub CorrectedAddressIsChosen(ByVal button As String, ByVal chosen As String, ByVal adr As String)
        Dim browser As New Browser
        browser.PressNext(Site.NewVisitor(browser, address:="12 Main Street"))
        Assert.Contains("The address you entered 12 Main Street Springfield, IL 62701 The corrected address 12 MAIN ST SPRINGFIELD, IL 62701", browser.Text())
        ' Whichever button is posted sets adr to 0 for the suggested address or 1 for the entered
        ' one, and the chosen text is what the reopened page shows in txtAddress.
        browser.Post(Page({button, "x"}))
        Assert.Equal("/CydeTec/User/Step2.aspx?adr=" & adr, browser.Location)
        browser.Open()
        Assert.Equal(chosen, browser.Fields()("txtAddress"))
    End Sub

    <Fact>
    Public Sub NewVisitorCompletesStep1()
        Dim browser As New Browser
        Dim form As Dictionary(Of String, String) = Site.NewVisitor(browser)
        browser.PressNext(form)
        ' The Found status can be seen only because Send does not follow redirects.
        Assert.Equal(HttpStatusCode.Found, browser.StatusCode)
        Assert.Equal("/CydeTec/User/Step2.aspx?adr=0", browser.Location)
        Dim email As String = form("txtEmail")
        ' The phone is saved as area, prefix and extension joined by dashes.
        Assert.Equal("Ann|O'Hara-Smith|12 MAIN ST|Springfield|IL|62701|555-123-4567", Site.Sql("SELECT FirstName, LastName, Address, City, State, Zip, Phone FROM Member WHERE LoginName = @p0", email))
        Dim cart As String = Site.Sql("SELECT CartID FROM Cart WHERE CreateUser = @p0 AND PromotionID = 1", email)
        ' Answers are sorted by question and value; the two checked cblFactors items, values 2 and
        ' 4, give two answers to question 12, shown as "12:2 12:4".
        Assert.Equal("1:2026 2:1 3:2 4:1 5:2 6:1 7:2 8:3 9:4 10:1 11:2 12:2 12:4", Site.Sql("SELECT group_concat(Number || ':' || SelectedValue, ' ') FROM (SELECT * FROM CartAnswer WHERE CartID = @p0 ORDER BY Number, SelectedValue)", cart))
        ' Rows come ordered by Name, so CartID, PromotionID and SubmissionID appear in that order.
        Assert.Equal("CartID|" & cart & vbLf & "PromotionID|1" & vbLf & "SubmissionID|0", Site.Sql("SELECT Name, Value FROM ProfileValue WHERE UserName = @p0 ORDER BY Name", email))
        ' Signed in: Step 1 opens as the member's
        browser.Open()
        Assert.DoesNotContain("txtEmail", browser.Page)
    End Sub

    <Fact>
    Public Sub ReturningMemberSeesSavedDetailsAndAnswers()
        Dim browser As New Browser
        browser.PressNext(Site.NewVisitor(browser))
        browser.Open()
        Assert.DoesNotContain("txtEmail", browser.Page)
        ' A member's page omits the email and security question fields.
        Assert.DoesNotContain("id=""Question""", browser.Page)
        Dim fields As Dictionary(Of String, String) = browser.Fields()
        For Each saved As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {{"txtfirstName", "Ann"}, {"txtZip", "62701"}, {"ddlStates", "IL"}, {"area", "555"}, {"extension", "4567"},
                                        {"ddlPromotion", "1"}, {"ddlVehicleYear", "2026"}, {"ddlVehicleMake", "1"}, {"ddlVehicleModel", "2"}, {"ddlHowManyYears", "3"}, {"cblFactors$3", "4"}}
            Assert.Equal(saved.Value, fields(saved.Key))
        Next
        ' The unchecked first item is absent because Fields skips unchecked checkboxes.
        Assert.False(fields.ContainsKey("cblFactors$0"))
    End Sub

    <Fact>
    Public Sub ReturningMemberChangesAndResubmits()
        Dim browser As New Browser
        Dim form As Dictionary(Of String, String) = Site.NewVisitor(browser)
        Dim email As String = form("txtEmail")
        browser.PressNext(form)
        browser.Open()
        ' Only the changed fields are given; the rest come from the reopened member page.
        browser.PressNext(Page({"ddlAge", "3"}, {"txtfirstName", "Anna"}))
        Assert.Equal("/CydeTec/User/Step2.aspx?adr=0", browser.Location)
        Assert.Equal("Anna", Site.Sql("SELECT FirstName FROM Member WHERE LoginName = @p0", email))
        ' One distinct cart shows the resubmit updates the existing cart, and question 7, the age
        ' list, now holds 3.
        Assert.Equal("1|3", Site.Sql("SELECT COUNT(DISTINCT c.CartID), max(a.SelectedValue) FROM Cart c JOIN CartAnswer a ON a.CartID = c.CartID AND a.Number = 7 WHERE c.CreateUser = @p0", email))
    End Sub

    <Fact>
    Public Sub FailedSaveIsMailedAndSaid()
        Dim browser As New Browser
        Dim form As Dictionary(Of String, String) = Site.NewVisitor(browser)
        Dim mails As Integer = Site.Mails().Length
        ' Renaming Cart makes the save fail; Finally renames it back even if PressNext throws,
        ' since later tests share the database.
        Site.Sql("ALTER TABLE Cart RENAME TO CartAway")
        Try
            browser.PressNext(form)
        Finally
            Site.Sql("ALTER TABLE CartAway RENAME TO Cart")
        End Try
        Assert.Contains("An error occurred while attempting to save the page data.", browser.Text())
        ' Exactly one new mail is expected for the failed save.
        Assert.Equal(mails + 1, Site.Mails().Length)
    End Sub

    <Fact>
    Public Sub UnhandledErrorIsMailedNamingThePage()
        Dim browser As New Browser
        browser.Open()
        Dim mails As String() = Site.Mails()
        ' Replacing the view state with text that is not valid view state makes the post fail with
        ' a server error.
        browser.Post(Page({"__VIEWSTATE", "tampered"}))
        Assert.Equal(HttpStatusCode.InternalServerError, browser.StatusCode)
        ' Except against the earlier list finds the new file, and Single throws unless exactly one
        ' was added.
        Dim mail As String = Site.Mails().Except(mails).Single()
        Assert.Contains("Subject: Error on CydeTec/Step1.aspx", IO.File.ReadAllText(mail))
    End Sub

End Class
