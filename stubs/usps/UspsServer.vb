' Stand-in for the United States Postal Service's address verification (ShippingAPI.dll?API=Verify&XML=...), which can't be
' reached here. It standardizes each address against the small ZIP table zips.csv beside it: a ZIP not in the table, or a
' state that doesn't match it, is not found; otherwise the address comes back in upper case with the common street words
' shortened, and the table's city and state.
Imports System.IO
Imports System.Net
Imports System.Xml.Linq

Module UspsServer

    Private ReadOnly Abbreviations As New Dictionary(Of String, String) From {
        {"STREET", "ST"}, {"AVENUE", "AVE"}, {"ROAD", "RD"}, {"DRIVE", "DR"}, {"BOULEVARD", "BLVD"}, {"LANE", "LN"}, {"COURT", "CT"},
        {"PLACE", "PL"}, {"CIRCLE", "CIR"}, {"HIGHWAY", "HWY"}, {"PARKWAY", "PKWY"}, {"NORTH", "N"}, {"SOUTH", "S"}, {"EAST", "E"},
        {"WEST", "W"}, {"APARTMENT", "APT"}, {"SUITE", "STE"}}

    Private Zips As Dictionary(Of String, String())

    Sub Main(ByVal args() As String)
        Zips = File.ReadAllLines(Path.Combine(AppContext.BaseDirectory, "zips.csv")).Skip(1).Select(Function(line) line.Split(","c)).ToDictionary(Function(f) f(0))
        Dim listener As New HttpListener
        listener.Prefixes.Add(If(args.FirstOrDefault(), "http://127.0.0.1:8081/"))
        listener.Start()
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Dim response As New XElement("AddressValidateResponse", XElement.Parse(context.Request.QueryString("XML")).Elements("Address").Select(AddressOf Verify))
                Dim body() As Byte = Text.Encoding.UTF8.GetBytes(response.ToString())
                context.Response.ContentType = "text/xml"
                context.Response.OutputStream.Write(body, 0, body.Length)
            Catch ex As Exception
                context.Response.StatusCode = 400
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Function Verify(ByVal address As XElement) As XElement
        Dim zip As String = CStr(address.Element("Zip5")).Trim()
        Dim row() As String = Nothing
        If Not Zips.TryGetValue(zip, row) OrElse row(2) <> CStr(address.Element("State")).Trim().ToUpper() Then
            Return New XElement("Address", address.Attribute("ID"), New XElement("Error", New XElement("Number", "-2147219401"), New XElement("Description", "Address Not Found.")))
        End If
        Return New XElement("Address", address.Attribute("ID"), New XElement("Address1", Standardize(address.Element("Address1"))),
            New XElement("Address2", Standardize(address.Element("Address2"))), New XElement("City", row(1)), New XElement("State", row(2)), New XElement("Zip5", zip))
    End Function

    Private Function Standardize(ByVal text As String) As String
        Dim words() As String = text.ToUpper().Replace(".", " ").Replace(",", " ").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Return String.Join(" ", words.Select(Function(word) If(Abbreviations.ContainsKey(word), Abbreviations(word), word)))
    End Function

End Module
