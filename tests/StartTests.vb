Imports System.Diagnostics
Imports Program = Daldeto.My.MyProject

Public Class StartTests

    ''' <summary>
    ''' Starts the file named Daldeto in the test folder, with Daldeto.exe's path as its argument,
    ''' in its own process. HOME is set to the given folder, so My Documents and the settings file
    ''' lie there.
    ''' </summary>
    Private Shared Function StartProgram(ByVal home As String) As Process
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        Dim start As New ProcessStartInfo(Path.Combine(folder, "Daldeto"), """" & Path.Combine(folder, "Daldeto.exe") & """")
        start.UseShellExecute = False
        start.RedirectStandardError = True
        start.EnvironmentVariables("HOME") = home
        Return Process.Start(start)
    End Function

    <Fact>
    Public Sub StartCreatesTheSettingsFileAndASecondCopyExitsAtOnce()
        Dim home = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim first = StartProgram(home)
        Dim second As Process = Nothing
        Try
            ' The settings file appearing shows the first copy is up; only then may a second copy
            ' start. It must exit on its own with code 0 while the first keeps running.
            Assert.True(Pump(20, Function() File.Exists(Path.Combine(home, "Daldeto.dll"))))
            second = StartProgram(home)
            Assert.True(second.WaitForExit(20000))
            Assert.Equal(0, second.ExitCode)
            Assert.False(first.HasExited)
        Finally
            ' Both copies are killed even when an assertion fails; second is Nothing if it never
            ' started.
            For Each copy In {first, second}
                If copy IsNot Nothing AndAlso Not copy.HasExited Then copy.Kill()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub ClosingTheWindowOnlyHidesIt()
        Dim form = StartForm1()
        ' Closing must hide Form1 rather than dispose it, so Restore shows the same instance.
        form.Close()
        Assert.False(form.IsDisposed)
        Assert.False(form.Visible)
        form.RestoreToolStripMenuItem.PerformClick()
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub HelpAndAboutOpenTheirWindowsAndOkClosesOnlyThem()
        Dim form = StartForm1()
        Click(form.Label9)
        Assert.True(Program.Forms.Form7.Visible)
        Click(Program.Forms.Form7.Button1)
        Assert.False(Application.OpenForms.OfType(Of Daldeto.Form7).Any())
        Assert.True(form.Visible)
        form.HelpToolStripMenuItem.PerformClick()
        Assert.True(Program.Forms.Form7.Visible)

        Click(form.Label10)
        ' Built from the assembly's ProductName and ProductVersion in Form5's Load.
        Assert.Equal("Daldeto version 1.0.0.0", Program.Forms.Form5.Label2.Text)
        Click(Program.Forms.Form5.Button1)
        Assert.False(Application.OpenForms.OfType(Of Daldeto.Form5).Any())
        form.AboutToolStripMenuItem.PerformClick()
        Assert.True(Program.Forms.Form5.Visible)
    End Sub
End Class
