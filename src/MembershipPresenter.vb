Imports System.Data.Common
Imports System.Web.Security
Imports MinoLix.Web.BusinessObjects
Imports MinoLix.Web.Views

Namespace MinoLix.Web.Presenters

    Public Class MembershipPresenter

        Private ReadOnly _view As IMembershipView

        Public Sub New(ByVal view As IMembershipView)
            _view = view
        End Sub

        Public Sub IsExistingUser(ByVal login As UserLogin)
            ' True when the membership provider knows the login name.
            _view.IsExistingUser = Membership.GetUser(login.LoginName) IsNot Nothing
        End Sub

        ' A new visitor becomes a member and is signed in; the member's details are inserted, or updated for a returning member
        Public Sub SaveUserInformation(ByVal user As UserInformation)
            ' The email address serves as the login name.
            Dim member As MembershipUser = Membership.GetUser(user.EmailAddress)
            Using conn As DbConnection = Db.Open()
                If member Is Nothing Then
                    ' This overload, with a status argument, returns Nothing on failure instead of
                    ' throwing. The member is created approved.
                    member = Membership.CreateUser(user.EmailAddress, user.Password, user.EmailAddress, user.SecurityQuestion, user.SecurityQuestionAnswer, True, Nothing)
                    If member Is Nothing Then Return
                    ' Only a newly created member is signed in here, with a cookie that lasts for
                    ' the session.
                    FormsAuthentication.SetAuthCookie(member.UserName, False)
                    ' The new row holds just the login name, and the UPDATE below fills in the
                    ' rest, so new and returning members share one write path.
                    Db.Execute(conn, "INSERT INTO Member (LoginName) VALUES (@p0)", member.UserName)
                End If
                ' @p0, the login name, is passed first even though the SQL uses it last. A
                ' returning member with no Member row updates nothing.
                Db.Execute(conn, "UPDATE Member SET FirstName = @p1, LastName = @p2, Address = @p3, ApartmentSuite = @p4, City = @p5, State = @p6, Zip = @p7, Phone = @p8 WHERE LoginName = @p0",
                           member.UserName, user.FirstName, user.LastName, user.Address, user.ApartmentSuite, user.City, user.State, user.Zip, user.Phone)
            End Using
        End Sub

        ' The signed-in member's saved details; the member's UserID is the login name
        Public Sub GetExistingUserInformation(ByVal login As UserLogin)
            ' When no row matches, the view is left unset.
            Using conn As DbConnection = Db.Open(), reader As DbDataReader = Db.Command(conn, "SELECT LoginName, FirstName, LastName, Address, ApartmentSuite, City, State, Zip, Phone FROM Member WHERE LoginName = @p0", login.LoginName).ExecuteReader()
                If reader.Read() Then
                    ' A database null in any column fails the conversion to String and throws.
                    _view.LoginUserInformation = New UserInformation With {.UserID = reader(0), .EmailAddress = reader(0), .FirstName = reader(1), .LastName = reader(2),
                        .Address = reader(3), .ApartmentSuite = reader(4), .City = reader(5), .State = reader(6), .Zip = reader(7), .Phone = reader(8)}
                End If
            End Using
        End Sub

    End Class

End Namespace
