Imports System.Web.UI.WebControls
Imports MinoLix.Web.BusinessObjects

' Shows the address entered and the one the postal service corrected it to; choosing one hides it and raises SelectionMade
Partial Public Class Controls_ValidateAddressPopup
    Inherits System.Web.UI.UserControl

    Public Event SelectionMade(ByVal sender As Object, ByVal e As AddressArgs)

    Protected WithEvents pnlPopup As Panel
    Protected WithEvents litEntered As Literal
    Protected WithEvents litSuggested As Literal
    Protected WithEvents btnEntered As Button
    Protected WithEvents btnSuggested As Button

    Public Sub ShowPopup(ByVal entered As UserInformation, ByVal suggested As UserInformation)
        ViewState("Entered") = entered
        ViewState("Suggested") = suggested
        litEntered.Text = FormatAddress(entered)
        litSuggested.Text = FormatAddress(suggested)
        pnlPopup.Visible = True
    End Sub

    Private Function FormatAddress(ByVal address As UserInformation) As String
        Return Server.HtmlEncode(address.Address & " " & address.ApartmentSuite) & "<br />" & Server.HtmlEncode(address.City & ", " & address.State & " " & address.Zip)
    End Function

    ' Keeping the entered address over the correction is an override of the postal service
    Private Sub Choice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEntered.Click, btnSuggested.Click
        Session("useroverridden") = (sender Is btnEntered)
        pnlPopup.Visible = False
        RaiseEvent SelectionMade(Me, New AddressArgs With {.ChosenAddress = ViewState(If(sender Is btnEntered, "Entered", "Suggested"))})
    End Sub

End Class

Public Class AddressArgs
    Inherits EventArgs

    Public Property ChosenAddress As UserInformation
End Class
