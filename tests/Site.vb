Imports System.IO
Imports Mono.Data.Sqlite

' The started site's data folder: its database and its mail pickup folder
Public Class Site

    ''' <summary>
    ''' Resolved from the test output folder four levels up to the site's App_Data, so tests read
    ''' the same database and mail files the running site writes.
    ''' </summary>
    Public Shared ReadOnly AppData As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/App_Data"))

    ' The rows a query returns, a line each with its columns joined by |; values go in as @p0, @p1...
    Public Shared Function Sql(ByVal query As String, ByVal ParamArray values() As Object) As String
        ' Each call opens its own connection, so a schema change made by one call, such as a table
        ' rename, is seen by the next.
        Using conn As New SqliteConnection("Data Source=" & Path.Combine(AppData, "aspnetdb.sqlite")), command As SqliteCommand = conn.CreateCommand()
            conn.Open()
            command.CommandText = query
            For i As Integer = 0 To values.Length - 1
                ' Parameters are named by position: values(0) binds to @p0, values(1) to @p1.
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim rows As New List(Of String)
            Using reader As SqliteDataReader = command.ExecuteReader()
                While reader.Read()
                    ' Each column is turned into text and joined with |, a NULL giving an empty
                    ' string; a row Ann, Smith becomes "Ann|Smith".
                    rows.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(c) reader(c).ToString())))
                End While
            End Using
            ' No rows, as from an ALTER statement, gives an empty string.
            Return String.Join(vbLf, rows)
        End Using
    End Function

    Public Shared Function Mails() As String()
        ' Full paths of the mail files, so a test counts them or compares lists taken before and
        ' after.
        Return Directory.GetFiles(Path.Combine(AppData, "Mail"))
    End Function

    ' A new visitor's form, filled in as the page asks, with promotion 1's survey answered
    Public Shared Function NewVisitor(ByVal browser As Browser, Optional ByVal address As String = "12 MAIN ST", Optional ByVal zip As String = "62701") As Dictionary(Of String, String)
        ' Each choice is posted as its own auto-postback in this order, because the year list
        ' appears only after a promotion is chosen and each later list fills from the choice
        ' before it.
        browser.Open()
        browser.Post(New Dictionary(Of String, String) From {{"ddlPromotion", "1"}}, "ddlPromotion")
        browser.Post(New Dictionary(Of String, String) From {{"ddlVehicleYear", "2026"}}, "ddlVehicleYear")
        browser.Post(New Dictionary(Of String, String) From {{"ddlVehicleMake", "1"}}, "ddlVehicleMake")
        ' A fresh address on each call keeps the new member from colliding with those already
        ' saved in the shared database.
        Dim email As String = "v" & Guid.NewGuid().ToString("N") & "@example.com"
        ' Keys are the form's field names; cblFactors$1 and cblFactors$3 check two items of a
        ' checkbox list, with values 2 and 4.
        Return New Dictionary(Of String, String) From {
            {"txtfirstName", "Ann"}, {"txtLastName", "O'Hara-Smith"}, {"txtEmail", email}, {"txtConfirmEmail", email}, {"txtPassword", "secret!1"},
            {"Question", "What city were you born in?"}, {"Answer", "Boston"}, {"txtAddress", address}, {"txtCity", "Springfield"},
            {"ddlStates", "IL"}, {"txtZip", zip}, {"area", "555"}, {"prefix", "123"}, {"extension", "4567"},
            {"ddlVehicleModel", "2"}, {"ddlHasGarromexTires", "1"}, {"ddlExpectToPurchase", "2"}, {"ddlHowManyVehicles", "1"}, {"ddlAge", "2"},
            {"ddlHowManyYears", "3"}, {"ddlHowManyTires", "4"}, {"ddlWhatTireBrand", "1"}, {"ddlHowDidYouHear", "2"}, {"cblFactors$1", "2"}, {"cblFactors$3", "4"}}
    End Function

End Class
