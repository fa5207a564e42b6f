Imports System.Reflection
Imports Program = Daldeto.My.MyProject

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Daldeto as the program joins it: Form1 and the other windows are My.Forms' default
''' instances, the timers run while the test pumps messages, and a timer answers every message box.
''' tests/run points My Documents ($HOME) and the stand-in desktop (WIN32_DESKTOP) at fresh folders.
''' </summary>
Module Harness
    Public ReadOnly Desktop As String = Environment.GetEnvironmentVariable("WIN32_DESKTOP")
    Public ReadOnly SettingsFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Daldeto.dll")

    ''' <summary>
    ''' Closes every window of the last test, clears the desktop, writes the settings file
    ''' (Nothing keeps what the last start saved), then starts Form1 and restores it from the
    ''' tray as a user does.
    ''' </summary>
    Function StartForm1(Optional ByVal settings As String = "") As Daldeto.Form1
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
            open.Dispose()
        Next
        Program.Forms.Form1 = Nothing
        For Each file In Directory.GetFiles(Desktop)
            IO.File.Delete(file)
        Next
        If settings IsNot Nothing Then IO.File.WriteAllText(SettingsFile, settings)
        Dim form = Program.Forms.Form1
        form.Show()
        form.RestoreToolStripMenuItem.PerformClick()
        Pump(0.3)
        Return form
    End Function

    ''' <summary>
    ''' Pumps messages for the given seconds, or until the condition holds; says whether it held.
    ''' </summary>
    Function Pump(ByVal seconds As Double, Optional ByVal condition As Func(Of Boolean) = Nothing) As Boolean
        Dim stopAt = DateTime.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition IsNot Nothing AndAlso condition() Then Return True
            Thread.Sleep(20)
        Loop While DateTime.Now < stopAt
        Return condition Is Nothing
    End Function

    ''' <summary>
    ''' Runs the action and pumps until its message boxes and the Form2 it opens are gone,
    ''' answering each box; returns the boxes' texts.
    ''' </summary>
    Function Answered(ByVal answer As DialogResult, ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using timer As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                           texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                           box.DialogResult = answer
                                       Next
                                   End Sub
            timer.Start()
            action()
            Pump(10, Function() Not Application.OpenForms.Cast(Of Form).Any(Function(f) TypeOf f Is Daldeto.Form2 OrElse f.GetType().Name = "MessageBoxForm"))
        End Using
        Return texts
    End Function

    ''' <summary>
    ''' A click on a label or button, as the mouse gives it.
    ''' </summary>
    Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Sets a file of the stand-in desktop: "locked", "screensaver" or "idle" (seconds).
    ''' </summary>
    Sub SetDesktop(ByVal name As String, Optional ByVal text As String = "")
        IO.File.WriteAllText(Path.Combine(Desktop, name), text)
    End Sub

    ''' <summary>
    ''' The lines that the stand-in desktop's monitor file ("monitor") or the command stand-ins
    ''' ("commands") have received.
    ''' </summary>
    Function Received(ByVal name As String) As String()
        Dim file = Path.Combine(Desktop, name)
        Return If(IO.File.Exists(file), IO.File.ReadAllLines(file), New String() {})
    End Function
End Module
