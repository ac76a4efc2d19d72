Imports System.Web.Profile

Namespace MinoLix.Web

    ' The member's profile: the cart, promotion and submission that Step 1 leaves for the steps after it. It isn't global:
    ' Mono builds the global ProfileCommon itself, deriving it from this class (the profile's inherits in web.config).
    Public Class ProfileCommon
        Inherits ProfileBase

        Public Property CartID As Integer
            Get
                Return GetPropertyValue("CartID")
            End Get
            Set(ByVal value As Integer)
                SetPropertyValue("CartID", value)
            End Set
        End Property

        Public Property PromotionID As Integer
            Get
                Return GetPropertyValue("PromotionID")
            End Get
            Set(ByVal value As Integer)
                SetPropertyValue("PromotionID", value)
            End Set
        End Property

        Public Property SubmissionID As Integer
            Get
                Return GetPropertyValue("SubmissionID")
            End Get
            Set(ByVal value As Integer)
                SetPropertyValue("SubmissionID", value)
            End Set
        End Property

        Public Function GetProfile(ByVal userName As String) As ProfileCommon
            Return ProfileBase.Create(userName)
        End Function

    End Class

End Namespace
