''' <summary>
''' Checks what Form1 keeps across restarts, in its settings file Daldeto.dll in My Documents and in
''' its Startup shortcut. StartForm1(Nothing) keeps the file as the last start left it, so a setting
''' made before it must come back. A plain StartForm1 writes an empty settings file instead.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub StartWithWindowsCreatesAndDeletesTheShortcutAndTheNextStartShowsIt()
        ' Deleting the shortcut first means finding it afterwards proves the menu click created
        ' it; unchecking the box must then delete it again.
        Dim shortcut = Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\MPS.lnk"
        File.Delete(shortcut)
        Dim form = StartForm1()
        form.StartWithWindowsToolStripMenuItem.PerformClick()
        Assert.True(File.Exists(shortcut))
        form = StartForm1(Nothing)
        Assert.True(form.Startup_with_Windows_Chk.Checked)
        Assert.True(form.StartWithWindowsToolStripMenuItem.Checked)
        form.Startup_with_Windows_Chk.Checked = False
        Assert.False(File.Exists(shortcut))
        form = StartForm1(Nothing)
        Assert.False(form.Startup_with_Windows_Chk.Checked)
        Assert.False(form.StartWithWindowsToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub MinimizeSavesTheGeneralOptionsAndTheNextStartRestoresThem()
        Dim form = StartForm1()
        form.Screen_Saver_Chk.Checked = False
        form.CheckBox2.Checked = True
        form.ComboBox1.SelectedItem = "20"
        ' Button3 minimizes, which hides the window and saves the General options that the next
        ' start reads back.
        Click(form.Button3)
        Assert.False(form.Visible)
        form = StartForm1(Nothing)
        Assert.False(form.Screen_Saver_Chk.Checked)
        Assert.False(form.TurnOfWithScreenSaverToolStripMenuItem.Checked)
        Assert.True(form.CheckBox2.Checked)
        Assert.Equal("20", form.ComboBox1.Text)
    End Sub

    <Fact>
    Public Sub WeeklyScheduleIsSavedByOkRestoredWithItsStatusLineAndKeptByMinimize()
        Dim form = StartForm1()
        form.TabControl1.SelectedTab = form.TabPage2
        form.CheckBox1.Checked = True
        form.Mon.Checked = True
        form.Thu.Checked = True
        form.RadioButton3.Checked = True
        ' 7.5 hours after midnight is 07:30:00, which the confirmation box and Label8 show as
        ' "07:30:00 AM".
        form.DateTimePicker1.Value = DateTime.Today.AddHours(7.5)
        form.CheckBox3.Checked = True
        Assert.Equal({"Your System Will Automatically Stand By on selected weeks at: 07:30:00 AM"}, Answered(DialogResult.OK, Sub() Click(form.Button1)))
        form = StartForm1(Nothing)
        Assert.True(form.CheckBox1.Checked)
        ' Only Mon and Thu come back checked, in Sunday-first order.
        Assert.Equal({False, True, False, False, True, False, False}, {form.Sun, form.Mon, form.Tue, form.Wed, form.Thu, form.Fri, form.Sat}.Select(Function(day) day.Checked))
        Assert.True(form.RadioButton3.Checked)
        Assert.Equal("07:30:00", form.DateTimePicker1.Value.ToString("HH:mm:ss"))
        Assert.True(form.CheckBox3.Checked)
        ' The restored schedule is armed again at once: Timer2 runs without OK being clicked.
        Assert.True(form.Timer2.Enabled)
        Assert.Equal("Automatically Stand By on selected weeks at: 07:30:00 AM", form.Label8.Text)
        ' Minimize after the restart, with the Advance tab never shown, keeps the time.
        Click(form.Button3)
        form = StartForm1(Nothing)
        Assert.Equal("07:30:00", form.DateTimePicker1.Value.ToString("HH:mm:ss"))
        Assert.Equal("Automatically Stand By on selected weeks at: 07:30:00 AM", form.Label8.Text)
    End Sub
End Class
