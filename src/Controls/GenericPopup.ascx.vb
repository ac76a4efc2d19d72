Imports System.Web.UI.WebControls

' A box over the page with a title, a message and OK, or Yes and No; a click hides it and raises PopUpComplete
Partial Public Class GenericPopup
    Inherits System.Web.UI.UserControl

    Public Enum PopUpButton
        OK
        YesNo
    End Enum

    Public Enum PopUpIcon
        ''' <summary>
        ''' The trailing underscore is trimmed off when the CSS class is built.
        ''' </summary>
        Error_
        Warning
    End Enum

    Public Enum PopUpWidth
        ''' <summary>
        ''' ShowPopup multiplies this by 240 pixels: OneCol gives 240 and ThreeCol gives 720.
        ''' </summary>
        OneCol = 1
        ThreeCol = 3
    End Enum

    ''' <summary>
    ''' Raised after the popup has hidden itself, so a handler may show it again.
    ''' </summary>
    Public Event PopUpComplete(ByVal sender As Object, ByVal e As PopUpCompleteEventArgs)

    Protected WithEvents pnlPopup As Panel
    Protected WithEvents pnlBox As Panel
    Protected WithEvents imgIcon As Image
    Protected WithEvents litTitle As Literal
    Protected WithEvents litMessage As Literal
    Protected WithEvents btnOK As Button
    Protected WithEvents btnYes As Button
    Protected WithEvents btnNo As Button

    ' The message is HTML; the two trailing strings have no use here
    Public Sub ShowPopup(ByVal buttons As PopUpButton, ByVal icon As PopUpIcon, ByVal width As PopUpWidth, ByVal title As String, ByVal message As String, ByVal extra1 As String, ByVal extra2 As String)
        ' Only the title is HTML-encoded; the message is written as given.
        litTitle.Text = Server.HtmlEncode(title)
        litMessage.Text = message
        ' Error_ gives the class "iconError", and Warning gives "iconWarning".
        imgIcon.CssClass = "icon" & icon.ToString().TrimEnd("_"c)
        pnlBox.Width = Unit.Pixel(240 * width)
        ' Exactly one button set shows: OK alone, or Yes and No.
        btnOK.Visible = (buttons = PopUpButton.OK)
        btnYes.Visible = (buttons = PopUpButton.YesNo)
        btnNo.Visible = (buttons = PopUpButton.YesNo)
        pnlPopup.Visible = True
    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click, btnYes.Click, btnNo.Click
        pnlPopup.Visible = False
        ' The clicked button's Text is parsed as a PopUpResult, so the buttons must read exactly
        ' "OK", "Yes" and "No". Enum.Parse is case-sensitive here and throws on any other text.
        RaiseEvent PopUpComplete(Me, New PopUpCompleteEventArgs With {.Result = [Enum].Parse(GetType(PopUpCompleteEventArgs.PopUpResult), CType(sender, Button).Text)})
    End Sub

End Class

Public Class PopUpCompleteEventArgs
    Inherits EventArgs

    Public Enum PopUpResult
        OK
        Yes
        No
    End Enum

    Public Property Result As PopUpResult
End Class
