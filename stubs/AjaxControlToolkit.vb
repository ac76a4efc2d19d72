' Stand-in for the AjaxControlToolkit extenders the page uses (the toolkit isn't served here): each does its work in plain HTML.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace AjaxControlToolkit

    Public MustInherit Class ExtenderStandIn
        Inherits Control

        Public Property TargetControlID As String

        Protected ReadOnly Property TargetControl As Control
            Get
                Return NamingContainer.FindControl(TargetControlID)
            End Get
        End Property
    End Class

    ' The watermark is the text box's placeholder
    Public Class TextBoxWatermarkExtender
        Inherits ExtenderStandIn

        Public Property WatermarkText As String

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            CType(TargetControl, TextBox).Attributes("placeholder") = WatermarkText
            MyBase.OnPreRender(e)
        End Sub
    End Class

    ' The callout shows the validator's message beside its field
    Public Class ValidatorCalloutExtender
        Inherits ExtenderStandIn

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            Dim validator As BaseValidator = TargetControl
            validator.Display = ValidatorDisplay.Dynamic
            validator.CssClass = "callout"
            MyBase.OnPreRender(e)
        End Sub
    End Class

End Namespace
