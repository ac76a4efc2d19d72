Imports System.Configuration
Imports System.Data.Common
Imports MinoLix.Web.BusinessObjects

Namespace MinoLix.Web

    ' The site's own data, through the provider and connection string named in web.config; values go in as @p0, @p1...
    Friend Class Db

        ''' <summary>
        ''' A name missing from connectionStrings gives Nothing settings and a
        ''' NullReferenceException. The connection comes back open, and the caller must dispose of
        ''' it.
        ''' </summary>
        Public Shared Function Open(Optional ByVal name As String = "CydeTec") As DbConnection
            Dim settings As ConnectionStringSettings = ConfigurationManager.ConnectionStrings(name)
            Dim conn As DbConnection = DbProviderFactories.GetFactory(settings.ProviderName).CreateConnection()
            conn.ConnectionString = settings.ConnectionString
            conn.Open()
            Return conn
        End Function

        Public Shared Function Command(ByVal conn As DbConnection, ByVal sql As String, ByVal ParamArray values() As Object) As DbCommand
            Dim cmd As DbCommand = conn.CreateCommand()
            cmd.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                Dim p As DbParameter = cmd.CreateParameter()
                p.ParameterName = "@p" & i
                ' A Nothing value is sent as a database null.
                p.Value = If(values(i), DBNull.Value)
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Returns the first column of the first row, or Nothing when there are no rows. The
        ''' command is disposed, but the connection stays open for the caller.
        ''' </summary>
        Public Shared Function Scalar(ByVal conn As DbConnection, ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using cmd As DbCommand = Command(conn, sql, values)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Returns the number of rows affected.
        ''' </summary>
        Public Shared Function Execute(ByVal conn As DbConnection, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using cmd As DbCommand = Command(conn, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ' Rows of (value, text) as list items
        Public Shared Function Items(Of T As {GenericListItem, New})(ByVal sql As String, ByVal ParamArray values() As Object) As List(Of T)
            Dim list As New List(Of T)
            ' Opens and closes its own connection; the reader is disposed first, then the
            ' connection.
            Using conn As DbConnection = Open(), reader As DbDataReader = Command(conn, sql, values).ExecuteReader()
                While reader.Read()
                    ' A null in column 0 makes Convert.ToInt32 throw, while a null in column 1
                    ' becomes "".
                    list.Add(New T With {.Value = Convert.ToInt32(reader(0)), .Text = Convert.ToString(reader(1))})
                End While
            End Using
            Return list
        End Function

    End Class

End Namespace
