Imports System.Configuration
Imports System.Net
Imports System.Web
Imports System.Xml.Linq
Imports MinoLix.Web.BusinessObjects
Imports MinoLix.Web.Views

Namespace MinoLix.Web.Presenters

    ''' <summary>
    ''' Sends every address in one request, and the view gets one list holding only the addresses
    ''' the service could match.
    ''' </summary>
    Public Class AddressValidatePresenter

        Private ReadOnly _view As IAddressValidateView

        Public Sub New(ByVal view As IAddressValidateView)
            _view = view
        End Sub

        ' Asks the postal service's address verification for each address; the view gets the standardized addresses it found
        Public Sub AddressValidate(ByVal addresses As List(Of UserInformation))
            ' Each address gets its position in the list as its ID. The apartment or suite goes in
            ' Address1 and the street in Address2, and Zip4 is sent empty.
            Dim request As New XElement("AddressValidateRequest", New XAttribute("USERID", ConfigurationManager.AppSettings("USPSUserID")))
            For i As Integer = 0 To addresses.Count - 1
                request.Add(New XElement("Address", New XAttribute("ID", i),
                    New XElement("Address1", addresses(i).ApartmentSuite), New XElement("Address2", addresses(i).Address),
                    New XElement("City", addresses(i).City), New XElement("State", addresses(i).State),
                    New XElement("Zip5", addresses(i).Zip), New XElement("Zip4", String.Empty)))
            Next
            ' The request is serialized on a single line and URL-encoded, so the whole XML travels
            ' in the query string.
            Dim url As String = ConfigurationManager.AppSettings("USPSAddressValidateUrl") & "?API=Verify&XML=" & HttpUtility.UrlEncode(request.ToString(SaveOptions.DisableFormatting))
            Dim found As New List(Of UserInformation)
            Using client As New WebClient()
                ' An entry with an Error child is skipped, so positions in found need not match
                ' the input. For example, if address 0 fails and address 1 matches, found holds
                ' one item, which is address 1's correction. A failed download or parse throws
                ' before the view is set.
                For Each address As XElement In XElement.Parse(client.DownloadString(url)).Elements("Address")
                    If address.Element("Error") Is Nothing Then
                        ' A missing Address1 becomes an empty string. Any other missing element
                        ' converts to Nothing, not to the class's "" default.
                        found.Add(New UserInformation With {.ApartmentSuite = If(CStr(address.Element("Address1")), String.Empty), .Address = CStr(address.Element("Address2")),
                            .City = CStr(address.Element("City")), .State = CStr(address.Element("State")), .Zip = CStr(address.Element("Zip5"))})
                    End If
                Next
            End Using
            _view.ValidateAddress = found
        End Sub

    End Class

End Namespace
