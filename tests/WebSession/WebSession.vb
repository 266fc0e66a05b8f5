Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

'A browser's visit to the pages that the web host serves: it keeps the cookies, and posts a page's
'form back as a browser would (its enabled fields, the clicked button, the changed values).
'It encodes with WebUtility: on Mono, System.Web's HttpUtility stops the test domain from reading
'its appSettings, which the forms under test read.
Public Class WebSession
    Private ReadOnly cookies As New CookieContainer
    Public Page As String
    Public Url As Uri

    Public Function Open(ByVal address As String, Optional ByVal referer As String = Nothing) As String
        Return Send(New Uri(address), Nothing, referer)
    End Function

    Public Function Post(ByVal ParamArray fields() As String) As String
        Dim values As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Page, "<input [^>]*>")
            Dim name As String = Attribute(input.Value, "name")
            If name IsNot Nothing AndAlso Attribute(input.Value, "type") <> "submit" AndAlso Attribute(input.Value, "disabled") Is Nothing Then
                values(name) = If(Attribute(input.Value, "value"), "")
            End If
        Next
        For Each list As Match In Regex.Matches(Page, "<select [^>]*>[\s\S]*?</select>")
            Dim options = Regex.Matches(list.Value, "<option[^>]*>").Cast(Of Match)().ToList()
            Dim chosen = options.FirstOrDefault(Function(o) Attribute(o.Value, "selected") IsNot Nothing)
            If Attribute(list.Value, "disabled") Is Nothing AndAlso options.Count > 0 Then
                values(Attribute(list.Value, "name")) = Attribute(If(chosen, options(0)).Value, "value")
            End If
        Next
        For i As Integer = 0 To fields.Length - 1 Step 2
            values(fields(i)) = fields(i + 1)
        Next
        Dim body As String = String.Join("&", values.Select(Function(v) WebUtility.UrlEncode(v.Key) & "=" & WebUtility.UrlEncode(v.Value)))
        Return Send(Url, body, Url.ToString())
    End Function

    'The value of a control's attribute on the current page.
    Public Function Field(ByVal id As String, ByVal name As String) As String
        Return Attribute(Regex.Match(Page, "<[^>]* id=""" & id & """[^>]*>").Value, name)
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Dim found As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

    Private Function Send(ByVal address As Uri, ByVal body As String, ByVal referer As String) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create(address), HttpWebRequest)
        request.CookieContainer = cookies
        request.Timeout = 120000
        If referer IsNot Nothing Then request.Referer = referer
        If body IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(body)
            End Using
        End If
        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Url = response.ResponseUri
            Using reader As New StreamReader(response.GetResponseStream())
                Page = reader.ReadToEnd()
            End Using
        End Using
        Return Page
    End Function
End Class
