' Stand-in for Mono's SQLite profile provider, which can't save here (it writes through two connections and SQLite reports
' the database locked): keeps each user's profile properties as text in the table ProfileValue, through one connection.
Imports System.Configuration
Imports System.Data.Common
Imports System.Web.Profile
Imports MinoLix.Web

Public Class SqliteProfileProvider
    Inherits ProfileProvider

    Private _connectionStringName As String

    Public Overrides Property ApplicationName As String

    Public Overrides Sub Initialize(ByVal name As String, ByVal config As Specialized.NameValueCollection)
        _connectionStringName = config("connectionStringName")
        ' In this stub, every config entry except connectionStringName is dropped before the base
        ' call, so ApplicationName stays unset.
        MyBase.Initialize(name, New Specialized.NameValueCollection)
    End Sub

    Public Overrides Function GetPropertyValues(ByVal context As SettingsContext, ByVal collection As SettingsPropertyCollection) As SettingsPropertyValueCollection
        Dim values As New SettingsPropertyValueCollection
        Using conn As DbConnection = Db.Open(_connectionStringName)
            For Each prop As SettingsProperty In collection
                Dim value As New SettingsPropertyValue(prop)
                Dim stored As Object = Db.Scalar(conn, "SELECT Value FROM ProfileValue WHERE UserName = @p0 AND Name = @p1", context("UserName"), prop.Name)
                If stored IsNot Nothing Then
                    value.PropertyValue = Convert.ChangeType(stored, prop.PropertyType)
                    value.IsDirty = False
                End If
                values.Add(value)
            Next
        End Using
        Return values
    End Function

    Public Overrides Sub SetPropertyValues(ByVal context As SettingsContext, ByVal collection As SettingsPropertyValueCollection)
        Using conn As DbConnection = Db.Open(_connectionStringName)
            For Each value As SettingsPropertyValue In collection
                If value.IsDirty Then Db.Execute(conn, "INSERT OR REPLACE INTO ProfileValue (UserName, Name, Value) VALUES (@p0, @p1, @p2)", context("UserName"), value.Name, Convert.ToString(value.PropertyValue))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' This stub throws NotSupportedException for deleting, counting and finding profiles. A full
    ''' ProfileProvider, such as the SQLite provider it imitates, carries these out.
    ''' </summary>
    Public Overrides Function DeleteProfiles(ByVal profiles As ProfileInfoCollection) As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Function DeleteProfiles(ByVal usernames() As String) As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Function DeleteInactiveProfiles(ByVal authenticationOption As ProfileAuthenticationOption, ByVal userInactiveSinceDate As Date) As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Function GetNumberOfInactiveProfiles(ByVal authenticationOption As ProfileAuthenticationOption, ByVal userInactiveSinceDate As Date) As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Function GetAllProfiles(ByVal authenticationOption As ProfileAuthenticationOption, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByRef totalRecords As Integer) As ProfileInfoCollection
        Throw New NotSupportedException()
    End Function

    Public Overrides Function GetAllInactiveProfiles(ByVal authenticationOption As ProfileAuthenticationOption, ByVal userInactiveSinceDate As Date, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByRef totalRecords As Integer) As ProfileInfoCollection
        Throw New NotSupportedException()
    End Function

    Public Overrides Function FindProfilesByUserName(ByVal authenticationOption As ProfileAuthenticationOption, ByVal usernameToMatch As String, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByRef totalRecords As Integer) As ProfileInfoCollection
        Throw New NotSupportedException()
    End Function

    Public Overrides Function FindInactiveProfilesByUserName(ByVal authenticationOption As ProfileAuthenticationOption, ByVal usernameToMatch As String, ByVal userInactiveSinceDate As Date, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByRef totalRecords As Integer) As ProfileInfoCollection
        Throw New NotSupportedException()
    End Function

End Class
