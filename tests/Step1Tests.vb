Imports Xunit

' The jobs of Step 1, through the started site
Public Class Step1Tests

    <Fact>
    Public Sub NewVisitorOpensStep1()
        Dim browser As New Browser
        browser.Open()
        Assert.Matches("<title>\s*CydeTec Redemption Step 1\s*</title>", browser.Page)
        Assert.Equal({"*Choose Your Promotion", "Spring Tire Rebate", "Winter Tire Bonus Card"}, browser.Options("ddlPromotion"))
        Assert.Null(browser.Options("ddlVehicleYear"))
        For Each field As String In {"id=""txtEmail"" placeholder=""*Email Address""", "id=""txtConfirmEmail""", "id=""txtPassword""", "id=""Answer"" placeholder=""*Security Answer""", "onKeyUp=""TabNext(this,&#39;up&#39;,3,this.form.prefix)"""}
            Assert.Contains(field, browser.Page)
        Next
        Assert.Equal({"", "What is your mother's maiden name?", "What city were you born in?", "What was the name of your first pet?", "What was the make of your first car?"}, browser.Options("Question"))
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
        Assert.Equal({""}, browser.Options("ddlVehicleModel"))
    End Sub

End Class
