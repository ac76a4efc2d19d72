Namespace MinoLix.Web.BusinessObjects

    ' A value and its text, bound to lists by name
    Public Class GenericListItem
        ''' <summary>
        ''' Db.Items fills this from a query's first column, converted to an integer.
        ''' </summary>
        Public Property Value As Integer
        ''' <summary>
        ''' Filled from the query's second column; a database null becomes an empty string.
        ''' </summary>
        Public Property Text As String
    End Class

    ''' <summary>
    ''' In Step1Presenter, Value holds the PromotionID and Text holds the promotion's name.
    ''' </summary>
    Public Class Promotion
        Inherits GenericListItem
    End Class

    ''' <summary>
    ''' In a saved cart, question 1's SelectedValue holds the vehicle year and question 2's holds
    ''' the make.
    ''' </summary>
    Public Class SurveyQuestion
        Public Property Number As Integer
        Public Property SelectedValue As Integer
        Public Property Text As String
        ''' <summary>
        ''' Starts as an empty list, so questions built without answers can still be enumerated.
        ''' </summary>
        Public Property Answers As New List(Of GenericListItem)
    End Class

    ''' <summary>
    ''' Controls_ValidateAddressPopup keeps these in ViewState, and that needs a serializable type.
    ''' </summary>
    <Serializable>
    Public Class UserInformation
        ''' <summary>
        ''' Each string starts as "", but the presenters may overwrite one with Nothing.
        ''' </summary>
        Public Property UserID As String = ""
        Public Property FirstName As String = ""
        Public Property LastName As String = ""
        Public Property EmailAddress As String = ""
        Public Property Password As String = ""
        Public Property SecurityQuestion As String = ""
        Public Property SecurityQuestionAnswer As String = ""
        Public Property Address As String = ""
        Public Property ApartmentSuite As String = ""
        Public Property City As String = ""
        Public Property State As String = ""
        Public Property Zip As String = ""
        Public Property Phone As String = ""
    End Class

    Public Class UserLogin
        ''' <summary>
        ''' IsAUser is the only member.
        ''' </summary>
        Public Enum Status
            IsAUser
        End Enum
        Public Property LoginName As String
        Public Property LoginStatus As Status
    End Class

    ''' <summary>
    ''' Step1Presenter.SaveData treats CartID 0 as a new cart, and IdentifierID -1 as "look the
    ''' member up by CreateUser".
    ''' </summary>
    Public Class Step1Values
        Public Property CartID As Integer
        Public Property IdentifierID As Integer
        Public Property UserID As String
        Public Property PromotionID As Integer
        Public Property OptIn As Boolean
        Public Property CreateUser As String
        Public Property Survey As New List(Of SurveyQuestion)
    End Class

    ''' <summary>
    ''' Step1Presenter.ValidatePageData stores one of these, as an integer, in
    ''' Step1ValidationItems.Valid.
    ''' </summary>
    Public Enum ValidationResult
        Invalid = 0
        Valid = 1
        InvalidFirstName = 2
        InvalidLastName = 3
    End Enum

    Public Class Step1ValidationItems
        Public Property FirstName As String
        Public Property Lastname As String
        Public Property Valid As Integer
    End Class

End Namespace
