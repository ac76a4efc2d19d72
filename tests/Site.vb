Imports System.Diagnostics
Imports System.IO

' The started site's data folder: its database, read and changed with sqlite3, and its mail pickup folder
Public Class Site

    Public Shared ReadOnly AppData As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/App_Data"))

    Public Shared Function Sql(ByVal query As String) As String
        Dim info As New ProcessStartInfo("sqlite3", """" & Path.Combine(AppData, "aspnetdb.sqlite") & """ """ & query & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using process As Process = Process.Start(info)
            Dim output As String = process.StandardOutput.ReadToEnd().Trim()
            process.WaitForExit()
            Return output
        End Using
    End Function

    Public Shared Function Mails() As String()
        Return Directory.GetFiles(Path.Combine(AppData, "Mail"))
    End Function

    ' A new visitor's form, filled in as the page asks, with promotion 1's survey answered
    Public Shared Function NewVisitor(ByVal browser As Browser, Optional ByVal address As String = "12 MAIN ST", Optional ByVal zip As String = "62701") As Dictionary(Of String, String)
        browser.Open()
        browser.Post(New Dictionary(Of String, String) From {{"ddlPromotion", "1"}}, "ddlPromotion")
        browser.Post(New Dictionary(Of String, String) From {{"ddlVehicleYear", "2026"}}, "ddlVehicleYear")
        browser.Post(New Dictionary(Of String, String) From {{"ddlVehicleMake", "1"}}, "ddlVehicleMake")
        Dim email As String = "v" & Guid.NewGuid().ToString("N") & "@example.com"
        Return New Dictionary(Of String, String) From {
            {"txtfirstName", "Ann"}, {"txtLastName", "O'Hara-Smith"}, {"txtEmail", email}, {"txtConfirmEmail", email}, {"txtPassword", "secret!1"},
            {"Question", "What city were you born in?"}, {"Answer", "Boston"}, {"txtAddress", address}, {"txtCity", "Springfield"},
            {"ddlStates", "IL"}, {"txtZip", zip}, {"area", "555"}, {"prefix", "123"}, {"extension", "4567"},
            {"ddlVehicleModel", "2"}, {"ddlHasGarromexTires", "1"}, {"ddlExpectToPurchase", "2"}, {"ddlHowManyVehicles", "1"}, {"ddlAge", "2"},
            {"ddlHowManyYears", "3"}, {"ddlHowManyTires", "4"}, {"ddlWhatTireBrand", "1"}, {"ddlHowDidYouHear", "2"}, {"cblFactors$1", "2"}, {"cblFactors$3", "4"}}
    End Function

End Class
