' Runs a tray-resident scheduler that puts the computer to sleep, stand-by or shutdown at a chosen
' time, either once on a given date or on chosen weekdays, alongside screen saver and inactivity
' options. Settings live in one hidden file in My Documents as a single line of marker words.
' SaveSettings builds that line from label texts that the checkbox and radio handlers keep
' current, and Form1_Load restores the controls by searching the file for those same words.
' Button1 validates and arms the schedule by enabling Timer2, which compares the picker time with
' the clock on each tick and calls the power action, while Button2 disarms it and rewrites the
' file. Closing the window by hand only hides it behind the notification icon.
Imports System.Runtime.InteropServices
Imports System.IO

Public Class Form1

    ''' <summary>
    ''' Toggles the settings file between Normal and Hidden+System around each write;
    ''' FileAttribute.Hidden + FileAttribute.System adds up to 6, the same flag bits Win32 uses for
    ''' hidden and system.
    ''' </summary>
    Private Declare Function SetFileAttributes Lib "kernel32" Alias _
                            "SetFileAttributesA" _
                             (ByVal lpFileName As String, _
                             ByVal dwFileAttributes As Integer) As Integer
    ''' <summary>
    ''' Passing -1 for both the minimum and maximum sizes asks Windows to trim the process's working
    ''' set, which is how Memory_Release_Tick uses it.
    ''' </summary>
    Private Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal process As IntPtr, ByVal minimumWorkingSetSize As Integer, ByVal maximumWorkingSetSize As Integer) As Integer
    Private Declare Function FindWindowEx Lib "user32" Alias _
 "FindWindowExA" (ByVal hWnd1 As Long, _
  ByVal hWnd2 As Long, _
        ByVal lpsz1 As String, _
        ByVal lpsz2 As String) As Long
    Private Const SW_SHOWNORMAL = 1
    Private Declare Function ShowWindow Lib "user32" _
    (ByVal hwnd As Long, _
     ByVal nCmdShow As Long) As Long

    ''' <summary>
    ''' Looks up a top-level window by the given class name and the title in sInput, and if a handle
    ''' comes back, restores and shows it with SW_SHOWNORMAL; the return value of ShowWindow is
    ''' stored but never examined.
    ''' </summary>
    Sub CheckIfAppIsAlreadyRunning(ByVal sInput As String)

        Dim Ret As Long, lMainHwnd As Long
        lMainHwnd = FindWindowEx(0, 0, _
         "ThunderRT6FormDC", sInput)
        If lMainHwnd > 0 Then
            Ret = ShowWindow(lMainHwnd, SW_SHOWNORMAL)
        End If

    End Sub
   
    Private Sub Startup_with_Windows_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Startup_with_Windows_Chk.CheckedChanged
        StartupYes_No()


    End Sub
    ''' <summary>
    ''' Keeps the Startup-folder shortcut in step with the checkbox: checked creates or overwrites
    ''' the shortcut and ticks the menu item, unchecked deletes it and clears the menu item. It runs
    ''' on every CheckedChanged, including the ones Form1_Load and the tray menu cause.
    ''' </summary>
    Sub StartupYes_No()
        If Startup_with_Windows_Chk.Checked Then
            StartWithWindowsToolStripMenuItem.CheckState = CheckState.Checked
            Dim SaveIn As String
            Dim shortcut
            ' WScript.Shell is used late-bound both to find the per-user Startup folder and to
            ' create the .lnk file, so none of these members are checked at compile time.
            With CreateObject("WScript.Shell")
                SaveIn = .SpecialFolders("Startup")
                shortcut = .CreateShortcut(SaveIn & "\MPS.lnk")

                ' The target is the executable named after Application.ProductName in the
                ' application folder, so renaming the executable without changing ProductName
                ' would point the shortcut at a missing file.
                shortcut.TargetPath = My.Application.Info.DirectoryPath & "\" & Application.ProductName & ".exe"
                shortcut.WorkingDirectory = My.Application.Info.DirectoryPath
                shortcut.Save

            End With


            Exit Sub
        Else
            StartWithWindowsToolStripMenuItem.CheckState = CheckState.Unchecked
            ' Deletion goes through the .NET Startup folder path, while creation went through
            ' WScript.Shell; both name the current user's Startup folder, so they refer to the
            ' same shortcut.
            Kill(Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\MPS.lnk")

        End If


    End Sub

    ''' <summary>
    ''' Label21's text does double duty as the status caption and as the first words SaveSettings
    ''' writes to the file; Form1_Load later tells the two states apart by where "Turn off the
    ''' monitor on ScreenSaver" is found in that text.
    ''' </summary>
    Private Sub Screen_Saver_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Screen_Saver_Chk.CheckedChanged
        If Screen_Saver_Chk.Checked = True Then
            Label21.Text = "Turn off the monitor on ScreenSaver"
            TurnOfWithScreenSaverToolStripMenuItem.CheckState = CheckState.Checked
        Else
            Label21.Text = "Dont Turn off the monitor on ScreenSaver"
            TurnOfWithScreenSaverToolStripMenuItem.CheckState = CheckState.Unchecked
        End If


    End Sub

    ''' <summary>
    ''' Clearing Label42 when the option is off keeps the "Inactive" marker out of the saved line.
    ''' Turning it on seeds the combo box with 15, which Timer1_Tick reads as minutes.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = False Then
            ComboBox1.Text = ""
            Label42.Text = ""
            ComboBox1.Enabled = False
        Else
            ComboBox1.Text = "15"
            ComboBox1.Enabled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Each activation jumps back to the first tab, so the window always reopens on the status
    ''' page.
    ''' </summary>
    Private Sub Form1_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        TabControl1.SelectedTab = TabPage1
    End Sub

    ''' <summary>
    ''' Restores the whole UI from the settings file. The order matters: the radio buttons and
    ''' CheckBox1 must be set before Label8 is composed, and Label38 must be set before the "Start"
    ''' test, which depends on it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
        End If
        Button1.Visible = True
        Button2.Visible = False

        ' If more than one process carries this product name, this copy is a second instance; the
        ' tray icon is disposed first so it does not linger in the notification area, and End
        ' stops the process at once.
        Dim proc() As Process = Process.GetProcessesByName(Application.ProductName)
        If proc.Length > 1 Then
            NotifyIcon1.Dispose()
            End

        End If

        NotifyIcon1.BalloonTipText = "Daldeto"
        NotifyIcon1.ShowBalloonTip(20000, "Daldeto", "Save Monitor Power", ToolTipIcon.Info)
        Dim objShell As Object
        Dim sPath As String
        Dim sPath2 As String
        Dim linr As String
        objShell = CreateObject("Wscript.Shell") ' The object - MS WSH script. 
        Dim MyDocuments As String = objShell.SpecialFolders("MyDocuments")
        sPath = MyDocuments & "\Daldeto.dll"
        Dim linee1, linee2, linee3, linee4, linee5, linee6, linee7, linee8, linee9 As Integer
        ' Dir needs the Hidden and System attributes in its mask to see the hidden file. On first
        ' run the file is created empty and hidden, so the ReadAllText below always has a file to
        ' read.
        If Dir(sPath, FileAttribute.Hidden + FileAttribute.System) = "" Then
            File.Create(sPath).Dispose()
            SetFileAttributes(sPath, FileAttribute.Hidden + FileAttribute.System)
        End If
        If Dir(MyDocuments & "\MPSexp.dll", FileAttribute.Hidden + FileAttribute.System) = "" Then
        Else
            Form6.Show()
        End If
        Dim fileReader As String = ""
        fileReader = System.IO.File.ReadAllText(sPath)
        ' Both the saved captions contain this phrase: "Turn off..." puts it at index 0 and "Dont
        ' Turn off..." at index 5. The <= 0 test therefore checks the box for index 0 and also for
        ' -1 (phrase absent, e.g. a new empty file), and clears it for 5.
        linee1 = fileReader.IndexOf("Turn off the monitor on ScreenSaver")
        If linee1 <= 0 Then
            Screen_Saver_Chk.Checked = True
            TurnOfWithScreenSaverToolStripMenuItem.CheckState = CheckState.Checked
        Else
            Screen_Saver_Chk.Checked = False
            TurnOfWithScreenSaverToolStripMenuItem.CheckState = CheckState.Unchecked
        End If
        ' From here on, a run-time error in any statement is skipped and the next statement runs,
        ' so a malformed value such as bad picker text leaves that control as it was instead of
        ' stopping the load.
        On Error Resume Next
        Dim linee11 As Integer
        linee11 = fileReader.IndexOf("Inactive")
        If linee11 > 0 Then
            CheckBox2.Checked = True
            ' Mid counts from 1 while IndexOf counts from 0, and "Inactive" has 8 letters, so Mid
            ' at index + 9 starts on the first character after the word. Example: "Inactive" at
            ' index 40 gives Mid(…, 49, 3), the characters at indexes 48 to 50, which for
            ' "Inactive15 Time" is "15 " and trims to "15".
            ComboBox1.Text = Trim(Mid(fileReader, linee11 + 9, 3))
        Else
            CheckBox2.Checked = False
            ComboBox1.Text = ""
        End If
        ' Each day checkbox is restored only by whether its three-letter name appears anywhere in
        ' the file; setting Checked also fires the day's handler, which refills Label22 to Label28
        ' for the next save.
        linee1 = fileReader.IndexOf("Sun")
        If linee1 >= 0 Then
            Sun.Checked = True
        Else
            Sun.Checked = False
        End If
        linee2 = fileReader.IndexOf("Mon")
        If linee2 >= 0 Then
            Mon.Checked = True
        Else
            Mon.Checked = False
        End If
        linee3 = fileReader.IndexOf("Tue")
        If linee3 >= 0 Then
            Tue.Checked = True
        Else
            Tue.Checked = False
        End If
        linee4 = fileReader.IndexOf("Wed")
        If linee4 >= 0 Then
            Wed.Checked = True
        Else
            Wed.Checked = False
        End If
        linee5 = fileReader.IndexOf("Thu")
        If linee5 >= 0 Then
            Thu.Checked = True
        Else
            Thu.Checked = False
        End If
        linee6 = fileReader.IndexOf("Fri")
        If linee6 >= 0 Then
            Fri.Checked = True
        Else
            Fri.Checked = False
        End If
        linee7 = fileReader.IndexOf("Sat")
        If linee7 >= 0 Then
            Sat.Checked = True
        Else
            Sat.Checked = False
        End If


        ' Label34 saves "ShutDown" for RadioButton2 and "Stand By" for RadioButton3, while "Sleep"
        ' has no test of its own: RadioButton1 is the default whenever "ShutDown" is missing, and
        ' the "Stand By" test below can then override it.
        linee7 = fileReader.IndexOf("ShutDown")
        If linee7 >= 0 Then
            RadioButton2.Checked = True
        Else
            RadioButton1.Checked = True
        End If

        Dim linee10 As Integer
        linee10 = fileReader.IndexOf("Stand By")
        If linee10 >= 0 Then
            RadioButton3.Checked = True
        End If
        ' This phrase is written only by the weekly branch of SaveSettings, so it records that
        ' weekly mode was both chosen and started.
        linee8 = fileReader.IndexOf("Sleep Computer On Selected Weeks")
        If linee8 >= 0 Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False

        End If
        linee9 = fileReader.IndexOf("Time")
        On Error Resume Next
        If linee9 >= 0 Then
            ' This relies on the time being the last thing SaveSettings() writes. Eleven characters
            ' is the length of a value such as "12:00:00 AM"; a shorter one such as "7:30:00 AM"
            ' comes with the space before it, which is trimmed.
            DateTimePicker1.Text = Trim(Microsoft.VisualBasic.Right(fileReader, 11))
        Else
            DateTimePicker1.Text = "12:00:00 AM"

        End If
        Dim linew As Integer
        linew = fileReader.IndexOf("WeekAuto")

        If linew >= 0 Then
            Label38.Text = "WeekAuto"
        Else
            Label38.Text = ""
        End If
        Dim linea As Integer
        ' Both "Start" and a non-empty Label38 (from "WeekAuto") are needed to restore an armed
        ' schedule, which re-enables Timer2 and locks the option groups just as Button1 does.
        linea = fileReader.IndexOf("Start")
        If linea >= 0 And Label38.Text <> "" Then
            CheckBox3.Checked = True
            Timer2.Enabled = True
            Button1.Visible = False
            Button2.Visible = True
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
        Else : CheckBox3.Checked = False
            GroupBox2.Enabled = True
            GroupBox3.Enabled = True
        End If

        ' The status line is rebuilt only for weekly mode; a one-off date schedule is never
        ' written to the file, so nothing here restores it.
        If CheckBox1.Checked = True And RadioButton1.Checked = True Then
            Label8.Text = "Automatically Sleep on selected weeks at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt")
        End If
        If CheckBox1.Checked = True And RadioButton3.Checked = True Then
            Label8.Text = "Automatically Stand By on selected weeks at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt")
        End If
        If CheckBox1.Checked = True And RadioButton2.Checked = True Then
            Label8.Text = "Shutdown Automatically on selected weeks at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt")
        End If

        objShell = CreateObject("Wscript.Shell") ' The object - MS WSH script. 
        sPath = "MPS.lnk"
        sPath2 = objShell.SpecialFolders("Startup")


        ' With FileAttribute.Normal, Dir finds the shortcut only if it has no hidden or system
        ' attribute. Setting the checkbox here can fire StartupYes_No, which rewrites the shortcut
        ' when it exists or tries to delete it when it does not.
        linr = Dir(sPath2 & "\" & sPath, FileAttribute.Normal)
        If linr <> "" Then
            Startup_with_Windows_Chk.Checked = True
            StartWithWindowsToolStripMenuItem.Checked = True
        Else
            Startup_with_Windows_Chk.Checked = False
            StartWithWindowsToolStripMenuItem.Checked = False
        End If
        objShell = Nothing
    End Sub

    
    Private Sub RestoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreToolStripMenuItem.Click
        Me.Show()
        Me.WindowState = FormWindowState.Normal

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal


    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Form7.Show()

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Form5.Show()
    End Sub

    ''' <summary>
    ''' Label15 is given its text before Form2 is shown, so the value chosen here is already in
    ''' place when Form2 opens.
    ''' </summary>
    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        Label15.Text = "Update"
        Form2.Show()
    End Sub

 
    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        Label15.Text = "Message"
        Form2.Show()

    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        Form5.Show()
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        Form7.Show()
    End Sub

    ''' <summary>
    ''' Produces the saved marker, e.g. "Inactive" &amp; "15" gives "Inactive15", which Form1_Load
    ''' parses back with Mid.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Label42.Text = "Inactive" & ComboBox1.Text
    End Sub

    ''' <summary>
    ''' Flips the screen saver option from the tray menu. Setting Screen_Saver_Chk.Checked fires its
    ''' handler, which also sets the menu's CheckState, so the net effect is that both end up
    ''' matching the new state.
    ''' </summary>
    Private Sub TurnOfWithScreenSaverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TurnOfWithScreenSaverToolStripMenuItem.Click
        If TurnOfWithScreenSaverToolStripMenuItem.Checked = False Then
            Screen_Saver_Chk.Checked = True
            TurnOfWithScreenSaverToolStripMenuItem.Checked = True
        Else
            TurnOfWithScreenSaverToolStripMenuItem.Checked = True
            Screen_Saver_Chk.Checked = False
            TurnOfWithScreenSaverToolStripMenuItem.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the screen saver item: changing the checkbox fires StartupYes_No, which
    ''' creates or deletes the shortcut and updates the menu item's CheckState.
    ''' </summary>
    Private Sub StartWithWindowsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartWithWindowsToolStripMenuItem.Click
        If StartWithWindowsToolStripMenuItem.Checked = False Then
            Startup_with_Windows_Chk.Checked = True
            StartWithWindowsToolStripMenuItem.Checked = True
        Else
            StartWithWindowsToolStripMenuItem.Checked = True
            Startup_with_Windows_Chk.Checked = False
            StartWithWindowsToolStripMenuItem.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Runs the three update checks once and then disables itself, so they happen a single time,
    ''' one timer interval after the timer is first enabled.
    ''' </summary>
    Private Sub Automatic_Update_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Automatic_Update.Tick
        MPS_Info()

        Message_Info()
        Expired_Info()
        Automatic_Update.Enabled = False

    End Sub

    ''' <summary>
    ''' Handles the periodic work that does not depend on the schedule: it blinks Label8 between
    ''' yellow and gray, calls Lockstatus, applies the inactivity and screen saver options, and
    ''' keeps Timer2 enabled only while the schedule is both started and marked "WeekAuto".
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Label8.ForeColor = Color.Yellow Then
            Label8.ForeColor = Color.Gray
        Else
            Label8.ForeColor = Color.Yellow
        End If
        Lockstatus()

        ' With Option Strict off, the text of Label16 is converted and compared as a number
        ' against the combo value times 60. For example, "15" gives 900, so OFF() runs once
        ' Label16 reaches 900. AndAlso skips the comparison while the option is off and the combo
        ' is empty.
        If CheckBox2.Checked = True AndAlso Label16.Text >= ComboBox1.Text * 60 Then
            OFF()
        End If
        If Screen_Saver_Chk.Checked = True Then


            SSRunning()

        End If
        If CheckBox3.Checked = True And Label38.Text = "WeekAuto" Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CheckBox3.ForeColor = Color.Lime
        Else : CheckBox3.ForeColor = Color.Red
        End If


    End Sub

    ''' <summary>
    ''' Validates the options and arms the schedule. SaveSettings runs before the Start checkbox is
    ''' checked, so the file is rewritten even when arming is then refused. The Sleep and Stand By
    ''' branches arm the schedule without asking; only Shutdown shows a Yes/No confirmation.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Weekly mode needs at least one day. Label38 must be set before SaveSettings() runs,
        ' because SaveSettings() writes it into the file.
        If CheckBox1.Checked = True And Sun.Checked = False And Mon.Checked = False And Tue.Checked = False And Wed.Checked = False And Thu.Checked = False And Fri.Checked = False And Sat.Checked = False Then
            MsgBox("Please Select Weekends", , "Select Weekends")
            Label38.Text = ""
            Exit Sub
        Else : Label38.Text = "WeekAuto"
            SaveSettings()
        End If
        If CheckBox3.Checked = False Then
            MsgBox("Please Select Start Checkbox", , "Select CheckBox")
            Exit Sub
        End If


        ' In one-off mode a date before today is refused, but today's date with a time that has
        ' already passed is accepted; Timer2 then waits for the next exact match on that same
        ' date.
        If CheckBox1.Checked = False And DateTimePicker2.Value.Date < Now.Date Then
            MsgBox("Incorrect Date is selected", , "Check Date")
            Exit Sub
        End If
        If RadioButton1.Checked = True Then

            If CheckBox1.Checked = True Then
                MsgBox("Your System Will Automatically Sleep on selected weeks at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt"))
                Label8.Text = "Automatically Sleep on selected weeks at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt")
            Else
                MsgBox("Your System Will Automatically Sleep at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt") & " " & Format(DateTimePicker2.Value, "MM/dd/yyyy"))
                Label8.Text = "Automatically Sleep at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt") & " " & Format(DateTimePicker2.Value, "MM/dd/yyyy")
            End If


            Timer2.Enabled = True
            TabControl1.SelectedTab = TabPage1
            Button1.Visible = False
            Button2.Visible = True
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False

            Exit Sub
        End If

        If RadioButton3.Checked = True Then
            If CheckBox1.Checked = True Then
                MsgBox("Your System Will Automatically Stand By on selected weeks at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt"))

                Label8.Text = "Automatically Stand By on selected weeks at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt")
            Else
                MsgBox("Your System Will Automatically Stand By at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt") & " " & Format(DateTimePicker2.Value, "MM/dd/yyyy"))

                Label8.Text = "Automatically Stand By at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt") & " " & Format(DateTimePicker2.Value, "MM/dd/yyyy")

            End If

            Timer2.Enabled = True
            TabControl1.SelectedTab = TabPage1
            Button1.Visible = False
            Button2.Visible = True
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False

            Exit Sub

        End If

        If CheckBox1.Checked = False Then

            ' DefaultButton2 makes No the default, so pressing Enter cancels; answering No clears
            ' CheckBox3 and leaves the schedule unarmed.
            If MsgBox("Your system will Automatically Shutdown at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt") & " " & Format(DateTimePicker2.Value, "MM/dd/yyyy") & vbCrLf & vbCrLf & _
                      "                                          Warning!" & vbCrLf & _
                      "          It will close all your Opened Documents/Files without save" & vbCrLf & vbCrLf & _
                      "                                        Are you sure ?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "Confirm") = MsgBoxResult.No Then
                CheckBox3.Checked = False
                Exit Sub
            End If
        Else
            If MsgBox("Your system will Automatically Shutdown on selected weeks at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt") & vbCrLf & vbCrLf & _
                      "                                          Warning!" & vbCrLf & _
                      "          It will close all your Opened Documents/Files without save" & vbCrLf & vbCrLf & _
                      "                                        Are you sure ?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "Confirm") = MsgBoxResult.No Then
                CheckBox3.Checked = False
                Exit Sub
            End If
        End If

        If CheckBox1.Checked = True Then

            Label8.Text = "Automatically Shutdown on selected weeks at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt")

            Timer2.Enabled = True
            TabControl1.SelectedTab = TabPage1
            Button1.Visible = False
            Button2.Visible = True
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
        Else

            Label8.Text = "Automatically Shutdown at: " & Format(DateTimePicker1.Value, "hh:mm:ss tt") & " " & Format(DateTimePicker2.Value, "MM/dd/yyyy")
            Timer2.Enabled = True
            TabControl1.SelectedTab = TabPage1
            Button1.Visible = False
            Button2.Visible = True
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Rewrites the hidden settings file with one line built from label texts. The long weekly form
    ''' is used only when both weekly mode and Start are checked; otherwise only the screen saver
    ''' caption and the inactivity marker are kept.
    ''' </summary>
    Sub SaveSettings()
        Dim sPath As String
        Dim MyDocuments As Object

        With CreateObject("Wscript.Shell")
            MyDocuments = .SpecialFolders("MyDocuments")

            sPath = MyDocuments & "\Daldeto.dll"
            ' Value gives the time in the picker's Time format even before the Advance tab has
            ' been shown, when the picker's Text is still empty under Mono.
            Label35.Text = DateTimePicker1.Value.ToLongTimeString()
            ' Example of the weekly line: the caption, three spaces, "Sun" and blanks for unchosen
            ' days, "Sleep", then " Sleep Computer On Selected Weeks Start WeekAuto Inactive15
            ' Time 10:30:00 PM". The time must stay last because Form1_Load reads it with Right(…,
            ' 11).
            If CheckBox1.Checked = True And CheckBox3.Checked = True Then
                Label33.Text = Label21.Text & "   " & Label22.Text & " " & Label23.Text & " " & Label24.Text & " " & Label25.Text & " " & Label26.Text & " " & Label27.Text & " " & Label28.Text & " " & Label34.Text & " Sleep Computer On Selected Weeks " & "Start " & Label38.Text & " " & Label42.Text & " " & "Time " & Label35.Text
                ' The attributes are reset to Normal first because opening a hidden or system file
                ' for overwrite with a create mode is refused with an access error; they are set
                ' back to Hidden+System once the writer is closed.
                SetFileAttributes(sPath, FileAttribute.Normal)
                Dim writer As New IO.StreamWriter(sPath)
                writer.Write(Label33.Text)
                writer.Close()
                SetFileAttributes(sPath, FileAttribute.Hidden + FileAttribute.System)
            Else
                SetFileAttributes(sPath, FileAttribute.Normal)
                Dim writer As New IO.StreamWriter(sPath)
                writer.Write(Label21.Text & " " & Label42.Text)
                writer.Close()
                SetFileAttributes(sPath, FileAttribute.Hidden + FileAttribute.System)
            End If
        End With
       
    End Sub
    ''' <summary>
    ''' Fires a power action when the picker time matches the clock to the second, so the action
    ''' happens only if a tick falls inside that second. In weekly mode the action stays armed for
    ''' later weeks, while one-off mode disarms the UI after acting.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If CheckBox1.Checked = True Then
            ' The uppercase full day name is matched against English names in the Select Case;
            ' each branch also requires that day's checkbox, so an unchosen day simply does
            ' nothing.
            Dim Days As String = UCase(Format(Today, "dddd"))
            Select Case Days
                Case ("SUNDAY")
                    ' Comparing both sides formatted as "hh:mm:ss tt" ignores the picker's date
                    ' part, so only the time of day counts in weekly mode.
                    If Format(DateTimePicker1.Value, "hh:mm:ss tt") = Format(Now, "hh:mm:ss tt") Then

                        If RadioButton1.Checked = True And Sun.Checked = True Then
                            Sleep()

                        Else
                            If RadioButton3.Checked = True And Sun.Checked = True Then
                                StandBy()

                            Else
                                If RadioButton2.Checked = True And Sun.Checked = True Then
                                    Shutdown()

                                End If
                            End If
                        End If
                    End If
                Case "MONDAY"
                    If Format(DateTimePicker1.Value, "hh:mm:ss tt") = Format(Now, "hh:mm:ss tt") Then

                        If RadioButton1.Checked = True And Mon.Checked = True Then
                            Sleep()

                        Else
                            If RadioButton3.Checked = True And Mon.Checked = True Then
                                StandBy()

                            Else
                                If RadioButton2.Checked = True And Mon.Checked = True Then
                                    Shutdown()

                                End If
                            End If
                        End If
                    End If
                Case "TUESDAY"
                    If Format(DateTimePicker1.Value, "hh:mm:ss tt") = Format(Now, "hh:mm:ss tt") Then

                        If RadioButton1.Checked = True And Tue.Checked = True Then
                            Sleep()

                        Else
                            If RadioButton3.Checked = True And Tue.Checked = True Then
                                StandBy()

                            Else
                                If RadioButton2.Checked = True And Tue.Checked = True Then
                                    Shutdown()

                                End If
                            End If
                        End If
                    End If


                Case "WEDNESDAY"
                    If Format(DateTimePicker1.Value, "hh:mm:ss tt") = Format(Now, "hh:mm:ss tt") Then

                        If RadioButton1.Checked = True And Wed.Checked = True Then
                            Sleep()

                        Else
                            If RadioButton3.Checked = True And Wed.Checked = True Then
                                StandBy()

                            Else
                                If RadioButton2.Checked = True And Wed.Checked = True Then
                                    Shutdown()

                                End If
                            End If
                        End If
                    End If

                Case "THURSDAY"
                    If Format(DateTimePicker1.Value, "hh:mm:ss tt") = Format(Now, "hh:mm:ss tt") Then

                        If RadioButton1.Checked = True And Thu.Checked = True Then
                            Sleep()

                        Else
                            If RadioButton3.Checked = True And Thu.Checked = True Then
                                StandBy()

                            Else
                                If RadioButton2.Checked = True And Thu.Checked = True Then
                                    Shutdown()

                                End If
                            End If
                        End If
                    End If

                Case "FRIDAY"
                    If Format(DateTimePicker1.Value, "hh:mm:ss tt") = Format(Now, "hh:mm:ss tt") Then

                        If RadioButton1.Checked = True And Fri.Checked = True Then
                            Sleep()

                        Else
                            If RadioButton3.Checked = True And Fri.Checked = True Then
                                StandBy()

                            Else
                                If RadioButton2.Checked = True And Fri.Checked = True Then
                                    Shutdown()

                                End If
                            End If
                        End If
                    End If
                Case "SATURDAY"
                    If Format(DateTimePicker1.Value, "hh:mm:ss tt") = Format(Now, "hh:mm:ss tt") Then

                        If RadioButton1.Checked = True And Sat.Checked = True Then
                            Sleep()

                        Else
                            If RadioButton3.Checked = True And Sat.Checked = True Then
                                StandBy()

                            Else
                                If RadioButton2.Checked = True And Sat.Checked = True Then
                                    Shutdown()

                                End If
                            End If
                        End If
                    End If

            End Select
         
        Else
            ' One-off mode also needs the picker date to equal today's date. The radio check order
            ' is Sleep, then Shutdown, and anything else falls through to Stand By.
            If Format(DateTimePicker1.Value, "hh:mm:ss tt") = Format(Now, "hh:mm:ss tt") And Format(DateTimePicker2.Value, "MM/dd/yyyy") = Format(Now, "MM/dd/yyyy") Then
                If RadioButton1.Checked = True Then
                    Sleep()

                    ' After the action the UI returns to its idle state, matching what Button2
                    ' does apart from the file write, so the same schedule cannot fire again.
                    Timer2.Enabled = False
                    Button1.Visible = True
                    Button2.Visible = False
                    Label8.Text = ""
                    GroupBox2.Enabled = True
                    GroupBox3.Enabled = True
                    CheckBox3.Checked = False
                ElseIf RadioButton2.Checked = True Then
                    Shutdown()

                    Timer2.Enabled = False
                    Button1.Visible = True
                    Button2.Visible = False
                    Label8.Text = ""
                    GroupBox2.Enabled = True
                    GroupBox3.Enabled = True
                    CheckBox3.Checked = False
                Else
                    StandBy()

                    Timer2.Enabled = False
                    Button1.Visible = True
                    Button2.Visible = False
                    Label8.Text = ""
                    GroupBox2.Enabled = True
                    GroupBox3.Enabled = True
                    CheckBox3.Checked = False
                End If

            End If
        End If
    End Sub

   
    ''' <summary>
    ''' Disarms the schedule and resets the Advance options. The file is rewritten with the screen
    ''' saver caption alone, so the next load restores no days, no weekly mode and no inactivity
    ''' value.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim FILE_NAME As String

        With CreateObject("Wscript.Shell")
            Dim MyDocuments As Object = .SpecialFolders("MyDocuments")
            FILE_NAME = MyDocuments & "\Daldeto.dll"
        End With
        SetFileAttributes(FILE_NAME, FileAttribute.Normal)
        Dim writer As New IO.StreamWriter(FILE_NAME)
        writer.Write(Label21.Text)
        writer.Close()
        SetFileAttributes(FILE_NAME, FileAttribute.Hidden + FileAttribute.System)
        Sun.CheckState = CheckState.Unchecked
        Mon.CheckState = CheckState.Unchecked
        Tue.CheckState = CheckState.Unchecked
        Wed.CheckState = CheckState.Unchecked
        Thu.CheckState = CheckState.Unchecked
        Fri.CheckState = CheckState.Unchecked
        Sat.CheckState = CheckState.Unchecked
        CheckBox1.Checked = False
        Label33.Text = ""
        Label35.Text = ""
        Label8.Text = ""
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        Label33.Text = ""
        Timer2.Enabled = False
        RadioButton1.Enabled = True And RadioButton2.Enabled
        CheckBox3.Checked = False
        Button1.Visible = True
        Button2.Visible = False
    End Sub

    ''' <summary>
    ''' Weekly mode and one-off mode are mutually exclusive in the UI: the day boxes are usable only
    ''' in weekly mode, and the date picker with its label is visible only in one-off mode.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = False Then

            Sun.Enabled = False
            Mon.Enabled = False
            Tue.Enabled = False
            Wed.Enabled = False
            Thu.Enabled = False
            Fri.Enabled = False
            Sat.Enabled = False
            DateTimePicker2.Visible = True
            Label7.Visible = True
        Else

            Sun.Enabled = True
            Mon.Enabled = True
            Tue.Enabled = True
            Wed.Enabled = True
            Thu.Enabled = True
            Fri.Enabled = True
            Sat.Enabled = True
            DateTimePicker2.Visible = False
            Label7.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Forces a full collection and waits for finalizers before trimming, so memory freed by
    ''' finalizers is released before the working set is shrunk; the Win32 call is made only on
    ''' NT-family Windows.
    ''' </summary>
    Private Sub Memory_Release_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Memory_Release.Tick
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess().Handle, -1, -1)
        End If
    End Sub

  
    Private Sub Form1_MinimumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MinimumSizeChanged
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Saves the current options and hides the window to the tray without arming anything.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SaveSettings()
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Label34 holds the action word that SaveSettings inserts into the weekly line and Form1_Load
    ''' searches for.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Label6.Text = "Sleep Computer On Selected Weeks"
        Label34.Text = "Sleep"
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Label6.Text = "Stand By Computer On Selected Weeks"
        Label34.Text = "Stand By"
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Label6.Text = "Shutdown Computer On Selected Weeks"
        Label34.Text = "ShutDown"
    End Sub

    Private Sub Sun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sun.CheckedChanged
        If Sun.Checked = True Then
            Sun.ForeColor = Color.Lime
            ' Label22 through Label28 carry the chosen day names into the string that SaveSettings()
            ' writes.
            Label22.Text = "Sun"
        Else
            Sun.ForeColor = Color.PaleGoldenrod
            Label22.Text = ""
        End If


    End Sub

    Private Sub Mon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mon.CheckedChanged
        If Mon.Checked = True Then
            Mon.ForeColor = Color.Lime
            Label23.Text = "Mon"
        Else
            Mon.ForeColor = Color.PaleGoldenrod
            Label23.Text = ""
        End If

    End Sub

    Private Sub Tue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tue.CheckedChanged
        If Tue.Checked = True Then
            Tue.ForeColor = Color.Lime
            Label24.Text = "Tue"
        Else
            Tue.ForeColor = Color.PaleGoldenrod
            Label24.Text = ""
        End If
    End Sub

    Private Sub Wed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wed.CheckedChanged
        If Wed.Checked = True Then
            Wed.ForeColor = Color.Lime
            Label25.Text = "Wed"
        Else
            Wed.ForeColor = Color.PaleGoldenrod
            Label25.Text = ""
        End If
    End Sub

    Private Sub Thu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Thu.CheckedChanged
        If Thu.Checked = True Then
            Thu.ForeColor = Color.Lime
            Label26.Text = "Thu"
        Else
            Thu.ForeColor = Color.PaleGoldenrod
            Label26.Text = ""
        End If
    End Sub

    Private Sub Fri_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fri.CheckedChanged
        If Fri.Checked = True Then
            Fri.ForeColor = Color.Lime
            Label27.Text = "Fri"
        Else
            Fri.ForeColor = Color.PaleGoldenrod
            Label27.Text = ""
        End If
    End Sub

    Private Sub Sat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sat.CheckedChanged
        If Sat.Checked = True Then
            Sat.ForeColor = Color.Lime
            Label28.Text = "Sat"
        Else
            Sat.ForeColor = Color.PaleGoldenrod
            Label28.Text = ""
        End If
    End Sub

    Private Sub RectangleShape1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox("Please click Cancel Button to change the Advance options", , "Cancel")
    End Sub

    Private Sub RectangleShape2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox("Please click Cancel Button to change the Advance options", , "Cancel")
    End Sub

    ''' <summary>
    ''' A close by the user is turned into hide-to-tray by cancelling it. Any other reason, such as
    ''' Application.Exit from the tray menu or Windows shutting down, lets the close go ahead and
    ''' disposes the tray icon so it does not stay in the notification area.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Me.WindowState = FormWindowState.Minimized
            e.Cancel = True

            Me.Hide()

        Else
            e.Cancel = False
            NotifyIcon1.Dispose()

        End If
    End Sub
End Class
