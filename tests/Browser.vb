Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

' Drives the started site as a browser would: keeps its cookies and posts the form back with every field it holds
Public Class Browser

    ''' <summary>
    ''' Post always sends to this address, whichever page was opened last, so every postback in the
    ''' tests targets Step 1.
    ''' </summary>
    Public Const Step1Url As String = "http://127.0.0.1:8080/step1.aspx"

    ''' <summary>
    ''' Holds the session and sign-in cookies across every Open and Post on the same Browser, so a
    ''' new Browser starts as a new visitor while a reused one stays signed in.
    ''' </summary>
    Public ReadOnly Property Cookies As New CookieContainer

    ''' <summary>
    ''' Body of the last response, replaced by each Send, and the only source that Fields, Options
    ''' and Text read.
    ''' </summary>
    Public Property Page As String
    Public Property StatusCode As HttpStatusCode
    ''' <summary>
    ''' Location header of the last response, or Nothing when it has none; because redirects are not
    ''' followed, a redirect target is left here.
    ''' </summary>
    Public Property Location As String

    Public Function Open(Optional ByVal url As String = Step1Url) As String
        Return Send(WebRequest.Create(url), Nothing)
    End Function

    ' Posts the form back with the changed fields; target names an auto-post-back list, button an image button
    Public Function Post(ByVal changes As Dictionary(Of String, String), Optional ByVal target As String = "", Optional ByVal button As String = Nothing) As String
        ' Starts from every field of the last page, so view state and hidden fields go back with
        ' the post; the changes then override or add keys.
        Dim values As Dictionary(Of String, String) = Fields()
        For Each change As KeyValuePair(Of String, String) In changes
            values(change.Key) = change.Value
        Next
        ' Set on every post and empty unless a target is given, so a target from an earlier post
        ' never carries over.
        values("__EVENTTARGET") = target
        If button IsNot Nothing Then
            ' An image button is sent as its click coordinates under name.x and name.y, not under
            ' its own name, and Fields never supplies image inputs.
            values(button & ".x") = "5"
            values(button & ".y") = "5"
        End If
        ' Each key and value is URL-encoded, then the pairs are joined with &; for example
        ' {"txtZip", "12 a"} becomes txtZip=12+a.
        Return Send(WebRequest.Create(Step1Url), String.Join("&", values.Select(Function(v) WebUtility.UrlEncode(v.Key) & "=" & WebUtility.UrlEncode(v.Value))))
    End Function

    Public Function PressNext(ByVal changes As Dictionary(Of String, String)) As String
        Return Post(changes, button:="btnNext")
    End Function

    Private Function Send(ByVal request As HttpWebRequest, ByVal body As String) As String
        request.CookieContainer = Cookies
        ' Redirects are not followed so that tests can read the redirect status and its Location
        ' instead of the next page.
        request.AllowAutoRedirect = False
        If body IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            ' The body must be written to the request stream before GetResponse; disposing the
            ' writer closes the stream.
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(body)
            End Using
        End If
        Dim response As HttpWebResponse
        Try
            response = request.GetResponse()
        Catch ex As WebException When ex.Response IsNot Nothing
            response = ex.Response
        End Try
        Using response
            StatusCode = response.StatusCode
            Location = response.Headers("Location")
            Page = New StreamReader(response.GetResponseStream()).ReadToEnd()
        End Using
        Return Page
    End Function

    ' The fields the form would send: text, hidden and checked inputs, and each list's selected option; no button
    Public Function Fields() As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)
        ' Only attributes written as name="value" in double quotes are seen, and a tag that
        ' repeats an attribute makes ToDictionary throw.
        For Each input As Match In Regex.Matches(Page, "<input ([^>]*)>")
            Dim attributes As Dictionary(Of String, String) = Regex.Matches(input.Groups(1).Value, "(\w+)=""([^""]*)""").Cast(Of Match).ToDictionary(Function(a) a.Groups(1).Value, Function(a) WebUtility.HtmlDecode(a.Groups(2).Value))
            Dim type As String = If(attributes.ContainsKey("type"), attributes("type"), "text")
            ' Inputs with no name, buttons and unchecked checkboxes are skipped, matching what a
            ' browser submits.
            If Not attributes.ContainsKey("name") OrElse type = "image" OrElse type = "submit" OrElse (type = "checkbox" AndAlso Not attributes.ContainsKey("checked")) Then Continue For
            ' A checked checkbox with no value attribute sends "on".
            values(attributes("name")) = If(attributes.ContainsKey("value"), attributes("value"), If(type = "checkbox", "on", ""))
        Next
        ' A list is found only when name is its first attribute; Singleline lets the lazy body
        ' span lines and end at the first </select>.
        For Each list As Match In Regex.Matches(Page, "<select name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            ' A preselected option is recognised only when selected="selected" comes directly
            ' before value.
            Dim options As MatchCollection = Regex.Matches(list.Groups(2).Value, "<option( selected=""selected"")? value=""([^""]*)""")
            Dim selected As Match = options.Cast(Of Match).FirstOrDefault(Function(o) o.Groups(1).Success)
            ' With no option marked, the first option is sent, as a browser would; a list with no
            ' options sends nothing.
            If selected Is Nothing AndAlso options.Count > 0 Then selected = options(0)
            If selected IsNot Nothing Then values(list.Groups(1).Value) = WebUtility.HtmlDecode(selected.Groups(2).Value)
        Next
        Return values
    End Function

    ' The texts of a list's options, Nothing where the page doesn't show the list
    Public Function Options(ByVal name As String) As List(Of String)
        Dim list As Match = Regex.Match(Page, "<select name=""" & name & """[^>]*>(.*?)</select>", RegexOptions.Singleline)
        If Not list.Success Then Return Nothing
        ' Returns the visible texts, not the values, so tests compare what the visitor reads in
        ' the list.
        Return Regex.Matches(list.Groups(1).Value, "<option[^>]*>([^<]*)</option>").Cast(Of Match).Select(Function(o) WebUtility.HtmlDecode(o.Groups(1).Value)).ToList()
    End Function

    ' The text a visitor reads
    Public Function Text() As String
        ' Scripts and styles are removed first so their code is not counted as text, tags become
        ' spaces so words do not merge, and runs of whitespace collapse; "<b>Save</b><br>Error"
        ' gives " Save Error ".
        Return WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(Regex.Replace(Page, "(?s)<script.*?</script>|<style.*?</style>", ""), "<[^>]*>", " "), "\s+", " "))
    End Function

End Class
