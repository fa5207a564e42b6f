' Stand-in for the Microsoft.XMLHTTP object, which Daldeto's Server module makes with
' CreateObject("Microsoft.XMLHTTP"). The request is a real one, made with the framework's web
' client, which goes through the proxy that http_proxy names. A failed request throws.
Imports System.Net
Imports System.Runtime.InteropServices

<ProgId("Microsoft.XMLHTTP")> _
Public Class XMLHTTP
    Private method As String
    Private url As String
    Public Property responseText As String

    ''' <summary>
    ''' Requests are always made synchronously, in send.
    ''' </summary>
    Public Sub Open(ByVal method As String, ByVal url As String, ByVal async As Boolean)
        Me.method = method.ToUpperInvariant()
        Me.url = url
    End Sub

    Public Sub send(ByVal body As String)
        Using client As New WebClient()
            responseText = If(method = "GET", client.DownloadString(url), client.UploadString(url, method, body))
        End Using
    End Sub
End Class
