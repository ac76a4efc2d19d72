Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports MinoLix.Web.BusinessObjects
Imports MinoLix.Web.Views

Namespace MinoLix.Web.Presenters

    Public Class Step1Presenter

        Private ReadOnly _view As IStep1View

        Public Sub New(ByVal view As IStep1View)
            _view = view
        End Sub

        ' The promotions of a site that have the given status
        Public Sub GetPromotions(ByVal siteID As Integer, ByVal statusID As Integer)
            ' Value is PromotionID and Text is Name.
            _view.Promotions = Db.Items(Of Promotion)("SELECT PromotionID, Name FROM Promotion WHERE SiteID = @p0 AND StatusID = @p1 ORDER BY PromotionID", siteID, statusID)
        End Sub

        ' The makes that have models in the year; the vehicles are the same for every promotion
        Public Sub GetVehicleMakes(ByVal promotionID As Integer, ByVal yearID As Integer)
            ' promotionID is not used. DISTINCT keeps one row per make even when the make has
            ' several models that year. LoadSavedData passes -1.
            _view.VehicleMakes = Db.Items(Of GenericListItem)("SELECT DISTINCT k.MakeID, k.Name FROM VehicleMake k JOIN VehicleModel m ON m.MakeID = k.MakeID WHERE m.YearID = @p0 ORDER BY k.Name", yearID)
        End Sub

        Public Sub GetVehicleModels(ByVal promotionID As Integer, ByVal makeID As Integer, ByVal yearID As Integer)
            ' promotionID is not used here either.
            _view.VehicleModels = Db.Items(Of GenericListItem)("SELECT ModelID, Name FROM VehicleModel WHERE MakeID = @p0 AND YearID = @p1 ORDER BY Name", makeID, yearID)
        End Sub

        ' The vehicle years, and the wording and answers of the promotion's survey questions
        Public Sub GetSurveyConfigurables(ByVal promotionID As Integer)
            ' YearID is selected twice, so the value and the text are both the year (2015 shows
            ' "2015"), newest first.
            _view.VehicleYears = Db.Items(Of GenericListItem)("SELECT YearID, YearID FROM VehicleYear ORDER BY YearID DESC")
            Dim questions As New List(Of SurveyQuestion)
            ' Runs one more query per question, fetching its answers by promotion and question
            ' number.
            For Each item As GenericListItem In Db.Items(Of GenericListItem)("SELECT Number, Text FROM SurveyQuestion WHERE PromotionID = @p0 ORDER BY Number", promotionID)
                questions.Add(New SurveyQuestion With {.Number = item.Value, .Text = item.Text,
                    .Answers = Db.Items(Of GenericListItem)("SELECT Value, Text FROM SurveyAnswer WHERE PromotionID = @p0 AND Number = @p1 ORDER BY Value", promotionID, item.Value)})
            Next
            _view.SurveyConfigurables = questions
        End Sub

        ' A name holds letters, spaces, apostrophes, hyphens and periods
        Public Sub ValidatePageData(ByVal items As Step1ValidationItems)
            ' The * also accepts an empty name. "O'Neil-Smith Jr." matches, while "Ann2" fails,
            ' and a Nothing name throws.
            Dim name As New Regex("^[\p{L} '\-.]*$")
            ' The first name is checked first, so when both names are bad, the result is
            ' InvalidFirstName.
            If Not name.IsMatch(items.FirstName) Then
                items.Valid = ValidationResult.InvalidFirstName
            ElseIf Not name.IsMatch(items.Lastname) Then
                items.Valid = ValidationResult.InvalidLastName
            Else
                items.Valid = ValidationResult.Valid
            End If
            ' The same object the caller passed is updated and handed back.
            _view.ValidateData = items
        End Sub

        ' The member's integer identifier
        Public Sub GetUniqueIdentifierID(ByVal userID As String)
            Using conn As DbConnection = Db.Open()
                ' With no member row, Scalar gives Nothing, and the Integer property receives 0.
                _view.LoginUserUID = Db.Scalar(conn, "SELECT IdentifierID FROM Member WHERE LoginName = @p0", userID)
            End Using
        End Sub

        ' Creates (CartID 0) or updates the member's cart with the promotion, the opt-in and the survey answers
        Public Sub SaveData(ByVal values As Step1Values)
            ' -1 is the result the view gets on any failure.
            Dim cartID As Integer = -1
            Using conn As DbConnection = Db.Open(), tx As DbTransaction = conn.BeginTransaction()
                Try
                    ' A member not found leaves the cart without its NOT NULL member, and the save fails
                    Dim identifierID As Object = values.IdentifierID
                    If values.IdentifierID = -1 Then identifierID = Db.Scalar(conn, "SELECT IdentifierID FROM Member WHERE LoginName = @p0", values.CreateUser)
                    If values.CartID = 0 Then
                        Db.Execute(conn, "INSERT INTO Cart (IdentifierID, PromotionID, OptIn, CreateUser) VALUES (@p0, @p1, @p2, @p3)", identifierID, values.PromotionID, values.OptIn, values.CreateUser)
                        ' last_insert_rowid is SQLite's. It is read on the same connection, so it
                        ' is the Cart row just inserted.
                        cartID = Db.Scalar(conn, "SELECT last_insert_rowid()")
                    Else
                        ' IdentifierID and CreateUser stay as they were first saved.
                        Db.Execute(conn, "UPDATE Cart SET PromotionID = @p1, OptIn = @p2 WHERE CartID = @p0", values.CartID, values.PromotionID, values.OptIn)
                        ' The old answers are removed, so the cart ends up holding exactly the
                        ' answers in values.Survey (none if it is empty).
                        Db.Execute(conn, "DELETE FROM CartAnswer WHERE CartID = @p0", values.CartID)
                        cartID = values.CartID
                    End If
                    For Each answer As SurveyQuestion In values.Survey
                        Db.Execute(conn, "INSERT INTO CartAnswer (CartID, Number, SelectedValue) VALUES (@p0, @p1, @p2)", cartID, answer.Number, answer.SelectedValue)
                    Next
                    tx.Commit()
                Catch ex As Exception
                    ' Any exception gives -1. The transaction is never committed, so disposing of
                    ' it rolls the work back.
                    cartID = -1
                End Try
            End Using
            _view.SaveCartID = cartID
        End Sub

        ' Hands the view the lists the saved answers need, then the saved cart
        Public Sub LoadSavedData(ByVal cartID As Integer)
            Dim values As New Step1Values With {.CartID = cartID}
            Using conn As DbConnection = Db.Open()
                Using reader As DbDataReader = Db.Command(conn, "SELECT PromotionID, OptIn FROM Cart WHERE CartID = @p0", cartID).ExecuteReader()
                    ' With no such cart, the method returns without setting anything on the view.
                    If Not reader.Read() Then Return
                    values.PromotionID = Convert.ToInt32(reader(0))
                    values.OptIn = Convert.ToBoolean(reader(1))
                End Using
                Using reader As DbDataReader = Db.Command(conn, "SELECT Number, SelectedValue FROM CartAnswer WHERE CartID = @p0", cartID).ExecuteReader()
                    While reader.Read()
                        values.Survey.Add(New SurveyQuestion With {.Number = Convert.ToInt32(reader(0)), .SelectedValue = Convert.ToInt32(reader(1))})
                    End While
                End Using
            End Using
            ' First throws InvalidOperationException if the saved cart has no answer to question 1
            ' or 2.
            Dim year As Integer = values.Survey.First(Function(x) x.Number = 1).SelectedValue
            Dim make As Integer = values.Survey.First(Function(x) x.Number = 2).SelectedValue
            ' For example, saved answers of 2015 to question 1 and 7 to question 2 give the years
            ' and questions, then the makes of 2015, then make 7's models for 2015.
            GetSurveyConfigurables(values.PromotionID)
            GetVehicleMakes(-1, year)
            GetVehicleModels(values.PromotionID, make, year)
            _view.SavedData = values
        End Sub

    End Class

End Namespace
