' Stand-in for the MPS update server. It answers plain HTTP requests on a loopback port for any
' host name, so that with http_proxy pointing at it, Daldeto's own URLs reach it unchanged. It
' serves the files of one folder (info.html, msg.html). expired.html stands for the licence side,
' which always refuses: it always holds "Expired", whatever the folder holds.
' Run as: Stubs.exe FOLDER PORT
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class UpdateServer
    Private ReadOnly folder As String
    Private ReadOnly listener As TcpListener

    Public Sub New(ByVal folder As String, ByVal port As Integer)
        Me.folder = folder
        listener = New TcpListener(IPAddress.Loopback, port)
    End Sub

    Public Shared Sub Main(ByVal args() As String)
        Dim server As New UpdateServer(args(0), CInt(args(1)))
        server.Start()
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub Start()
        listener.Start()
        Dim serving As New Thread(AddressOf Serve)
        serving.IsBackground = True
        serving.Start()
    End Sub

    Public Sub [Stop]()
        listener.Stop()
    End Sub

    Private Sub Serve()
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As SocketException
                Exit Do ' stopped
            End Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                ' The request line of a proxy request names the whole URL, "GET http://host/info.html HTTP/1.1".
                Dim target As String = reader.ReadLine().Split(" "c)(1)
                Do While reader.ReadLine() <> ""
                Loop
                Dim name As String = Path.GetFileName(New Uri(New Uri("http://localhost/"), target).AbsolutePath)
                Dim file As String = Path.Combine(folder, name)
                Dim body() As Byte = Nothing
                If name = "expired.html" Then
                    body = Encoding.ASCII.GetBytes("Expired")
                ElseIf name <> "" AndAlso IO.File.Exists(file) Then
                    body = IO.File.ReadAllBytes(file)
                End If
                Dim head As String = If(body Is Nothing, "HTTP/1.0 404 Not Found", "HTTP/1.0 200 OK") & vbCrLf & _
                    "Content-Length: " & If(body Is Nothing, 0, body.Length) & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
                stream.Write(Encoding.ASCII.GetBytes(head), 0, head.Length)
                If body IsNot Nothing Then stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Class
