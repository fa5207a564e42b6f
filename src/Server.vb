' Fetches small text files from a web server with a synchronous XMLHTTP GET and acts on their
' contents through the application's forms. Connect reads a command word from Form1.Label15 and
' runs the matching manual check, which reports every outcome in a message box, failures included.
' MPS_Info, Message_Info and Expired_Info use the same request pattern but stay silent when there
' is nothing to show or the request fails.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Module Server

    ''' <summary>
    ''' Dispatches on the label text, so any other value, including empty, runs nothing; the label
    ''' is cleared afterwards either way so the same request does not repeat on the next call.
    ''' </summary>
    Sub Connect()
        Select Case Form1.Label15.Text

            Case "Update"
                MPS_Manual_Update()
            Case "Message"
                Manual_Message_Info()

        End Select
        Form1.Label15.Text = ""
    End Sub

    Sub MPS_Manual_Update()
        Dim strURL As String
        Dim objHttp As Object
        On Error GoTo Comerror
        Dim strHTML As Object
        strURL = "http://updates.example/info.html"
        objHttp = CreateObject("Microsoft.XMLHTTP")
        ' The False argument makes the request synchronous, so send blocks until the response
        ' arrives and responseText can be read right after.
        objHttp.Open("Get", strURL, False)
        objHttp.send("")
        strHTML = objHttp.responseText
        If Application.ProductVersion <> strHTML Then
            Form3.Show()
            Form3.Label8.Text = strHTML
        Else
            MsgBox("No New Update are available", 0, "Update Info")
        End If
        objHttp = Nothing
        strURL = Nothing
        Exit Sub
Comerror:
        MsgBox("There was a problem connecting to the MPS server", 0, "Failed to connect")
    End Sub

    Sub Manual_Message_Info()
        Dim strURL As String
        Dim objHttp As Object
        On Error GoTo Comerror
        Dim strHTML As Object
        strURL = "http://updates.example/msg.html"
        objHttp = CreateObject("Microsoft.XMLHTTP")
        objHttp.Open("Get", strURL, False)
        objHttp.send("")

        strHTML = objHttp.responseText


        ' An empty body means no message; any nonempty text, even whitespace, is shown.
        If strHTML <> "" Then
            Form4.Show()
            Form4.Label2.Text = strHTML
        Else
            MsgBox("No New Message", 0, "Message Info")
        End If
        objHttp = Nothing
        strURL = Nothing
        Exit Sub
Comerror:
        MsgBox("There was a problem connecting to the MPS server", 0, "Failed to connect")
    End Sub

    Sub MPS_Info()
        Dim strURL As String
        Dim objHttp As Object
On Error GoTo Comerror
        Dim strHTML As Object
        strURL = "http://updates.example/info.html"
        objHttp = CreateObject("Microsoft.XMLHTTP")
        objHttp.Open("Get", strURL, False)
        objHttp.send("")
        strHTML = objHttp.responseText
        If Application.ProductVersion <> strHTML Then
            Form3.Show()
            Form3.Label8.Text = strHTML
            End If
        objHttp = Nothing
        strURL = Nothing
        Exit Sub
' Errors end the method without notice, unlike in the manual variants.
Comerror:
    End Sub
    Sub Message_Info()
        Dim strURL As String
        Dim objHttp As Object
On Error GoTo Comerror
        Dim strHTML As Object
        strURL = "http://updates.example/msg.html"
        objHttp = CreateObject("Microsoft.XMLHTTP")
        objHttp.Open("Get", strURL, False)
        objHttp.send("")

        strHTML = objHttp.responseText


        If strHTML <> "" Then
            Form4.Show()
            Form4.Label2.Text = strHTML
        End If
        objHttp = Nothing
        strURL = Nothing
        Exit Sub
Comerror:
    End Sub
    Sub Expired_Info()
        Dim strURL As String
        Dim objHttp As Object
On Error GoTo Comerror
        Dim strHTML As Object
        Dim value As String
        Dim name As String
        strURL = "http://updates.example/expired.html"
        objHttp = CreateObject("Microsoft.XMLHTTP")
        objHttp.Open("Get", strURL, False)
        objHttp.send("")
        strHTML = objHttp.responseText
        value = strHTML
        name = "Expired"
        ' Case-sensitive substring test: a body containing Expired anywhere opens Form6, while a
        ' lowercase expired does not.
        If value.IndexOf(name) > -1 Then
            Form6.Show()

        End If
       
        objHttp = Nothing
        strURL = Nothing
        Exit Sub
Comerror:
    End Sub

End Module
