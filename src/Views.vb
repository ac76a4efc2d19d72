Imports MinoLix.Web.BusinessObjects

Namespace MinoLix.Web.Views

    ''' <summary>
    ''' Every property is write-only: presenters push their results in and never read them back.
    ''' </summary>
    Public Interface IMembershipView
        WriteOnly Property LoginUserInformation As UserInformation
        WriteOnly Property LoginResult As UserLogin
        WriteOnly Property IsExistingUser As Boolean
    End Interface

    ''' <summary>
    ''' Each Step1Presenter lookup sets one of these; LoadSavedData sets several.
    ''' </summary>
    Public Interface IStep1View
        WriteOnly Property Promotions As List(Of Promotion)
        WriteOnly Property VehicleYears As List(Of GenericListItem)
        WriteOnly Property VehicleMakes As List(Of GenericListItem)
        WriteOnly Property VehicleModels As List(Of GenericListItem)
        WriteOnly Property SurveyConfigurables As List(Of SurveyQuestion)
        ''' <summary>
        ''' The new or existing CartID, or -1 when the save failed.
        ''' </summary>
        WriteOnly Property SaveCartID As Integer
        ''' <summary>
        ''' Receives 0 when the login name has no Member row.
        ''' </summary>
        WriteOnly Property LoginUserUID As Integer
        WriteOnly Property SavedData As Step1Values
        WriteOnly Property ValidateData As Step1ValidationItems
    End Interface

    Public Interface IAddressValidateView
        ''' <summary>
        ''' Holds only the addresses that matched, in the service's order.
        ''' </summary>
        WriteOnly Property ValidateAddress As List(Of UserInformation)
    End Interface

End Namespace
