Imports System.Configuration
Imports System.Net.Configuration
Imports System.Net.Mail
Imports System.Web

Namespace MinoLix.Web

    ' Tracing and error mail for the current request
    Public Class Diagnostics

        Public Property PageName As String

        Public Shared ReadOnly Property CurrentContext As Diagnostics
            Get
                Dim items As IDictionary = HttpContext.Current.Items
                If items("MinoLix.Diagnostics") Is Nothing Then items("MinoLix.Diagnostics") = New Diagnostics
                Return items("MinoLix.Diagnostics")
            End Get
        End Property

        Public Sub AddTraceInfo(ByVal category As String, ByVal method As String, ByVal data As String)
            HttpContext.Current.Trace.Write(category, method & " " & data)
        End Sub

        ' Mails the error, with the page and the address asked for, to the pickup folder of web.config's smtp settings
        ' (Mono's SmtpClient reads no delivery method from them)
        Public Sub SendErrorEmail(ByVal ex As Exception)
            Dim smtp As SmtpSection = ConfigurationManager.GetSection("system.net/mailSettings/smtp")
            Dim body As String = "Page: " & PageName & vbCrLf & "Address: " & HttpContext.Current.Request.RawUrl & vbCrLf & vbCrLf & ex.ToString()
            Using mail As New MailMessage(ConfigurationManager.AppSettings("ErrorMailFrom"), ConfigurationManager.AppSettings("ErrorMailTo"), "Error on " & PageName, body)
                Call New SmtpClient() With {.DeliveryMethod = smtp.DeliveryMethod, .PickupDirectoryLocation = HttpContext.Current.Server.MapPath(smtp.SpecifiedPickupDirectory.PickupDirectoryLocation)}.Send(mail)
            End Using
        End Sub

    End Class

End Namespace
