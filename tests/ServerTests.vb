Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Program = Daldeto.My.MyProject

''' <summary>
''' Live Update, Message and the automatic check, against the stand-in update server on a free
''' loopback port, which http_proxy names for the whole run.
''' </summary>
Public Class ServerTests
    ''' <summary>
    ''' The served folder, new for each run. Publish writes info.html (the version) and msg.html
    ''' (the message) into it.
    ''' </summary>
    Private Shared ReadOnly Site As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private Shared ReadOnly Server As Stubs.UpdateServer
    Private Shared Serving As Boolean
    Private Const NoServer As String = "There was a problem connecting to the MPS server"

    ''' <summary>
    ''' Binding port 0 makes the system pick a free loopback port, which is then freed again for the
    ''' update server. Setting http_proxy before any test here routes the program's web requests to
    ''' that server.
    ''' </summary>
    Shared Sub New()
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Server = New Stubs.UpdateServer(Site, port)
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port)
    End Sub

    Private Shared Sub Publish(ByVal version As String, ByVal message As String)
        File.WriteAllText(Path.Combine(Site, "info.html"), version)
        File.WriteAllText(Path.Combine(Site, "msg.html"), message)
        ' Start runs only when the server is not serving, that is on the first Publish or after
        ' StopServer, so it is never started twice.
        If Not Serving Then Server.Start()
        Serving = True
    End Sub

    Private Shared Sub StopServer()
        If Serving Then Server.Stop()
        Serving = False
    End Sub

    <Fact>
    Public Sub LiveUpdateShowsANewVersionOrSaysThereIsNone()
        Dim form = StartForm1()
        Publish("2.0.0.0", "")
        ' A newer version opens Form3 showing it, with no message box. Label15, which carried the
        ' request to Form2, is empty again afterwards.
        Assert.Empty(Answered(DialogResult.OK, Sub() Click(form.Label11)))
        Assert.Equal("2.0.0.0", Program.Forms.Form3.Label8.Text)
        Assert.True(Program.Forms.Form3.Visible)
        Assert.Equal("", form.Label15.Text)
        Publish("1.0.0.0", "")
        Assert.Equal({"No New Update are available"}, Answered(DialogResult.OK, Sub() Click(form.Label11)))
        StopServer()
        Assert.Equal({NoServer}, Answered(DialogResult.OK, Sub() Click(form.Label11)))
    End Sub

    <Fact>
    Public Sub MessageShowsTheServersTextOrSaysThereIsNone()
        Dim form = StartForm1()
        Publish("1.0.0.0", "Monitor Power Saver 2 is out")
        Assert.Empty(Answered(DialogResult.OK, Sub() Click(form.Label12)))
        Assert.Equal("Monitor Power Saver 2 is out", Program.Forms.Form4.Label2.Text)
        Publish("1.0.0.0", "")
        Assert.Equal({"No New Message"}, Answered(DialogResult.OK, Sub() Click(form.Label12)))
        StopServer()
        Assert.Equal({NoServer}, Answered(DialogResult.OK, Sub() Click(form.Label12)))
    End Sub

    <Fact>
    Public Sub AutomaticCheckEndsTheTrialAndEveryLaterStartShowsTheNotice()
        Dim marker = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "MPSexp.dll")
        Try
            Dim form = StartForm1()
            Publish("1.0.0.0", "")
            ' The tick is raised through the protected OnTick. Checking against the server, whose
            ' expired.html always answers "Expired", ends the trial: the timer stops, Form6 shows,
            ' MPSexp.dll appears in My Documents and Timer1 stops.
            GetType(Windows.Forms.Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Automatic_Update, {EventArgs.Empty})
            Assert.False(form.Automatic_Update.Enabled)
            Assert.True(Program.Forms.Form6.Visible)
            Assert.True(File.Exists(marker))
            Assert.False(form.Timer1.Enabled)
            ' With the marker present, the next start shows Form6 at once and leaves Timer1 off;
            ' Form6's button then disposes Form1.
            form = StartForm1()
            Assert.True(Application.OpenForms.OfType(Of Daldeto.Form6).Any())
            Assert.False(form.Timer1.Enabled)
            Click(Program.Forms.Form6.Button1)
            Assert.True(form.IsDisposed)
        Finally
            ' Deleted even on failure, since its presence changes every later start.
            File.Delete(marker)
        End Try
    End Sub
End Class
