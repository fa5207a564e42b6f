Imports System.Drawing
Imports System.Reflection

Public Class ScheduleTests
    ''' <summary>
    ''' The lines a shutdown writes to the "commands" file. Received lines are sorted with those
    ''' starting "shutdown" first (True sorts above False when descending), so the order they
    ''' arrived in does not matter.
    ''' </summary>
    Private Shared ReadOnly ShutdownCommands As String() = {"shutdown -s -f -t 0", "RUNDLL32 SHELL32.DLL,SHExitWindowsEx 1"}

    <Theory, InlineData(False), InlineData(True)>
    Public Sub OneDateScheduleRunsAtItsSecondThenResetsTheAdvanceTab(ByVal shutdown As Boolean)
        Dim form = StartForm1()
        ' Three seconds ahead leaves time to click OK and answer the box first. DateTimePicker1
        ' carries the time and DateTimePicker2 the date, and a past date is refused.
        Dim runAt = DateTime.Now.AddSeconds(3)
        form.DateTimePicker1.Value = runAt
        form.DateTimePicker2.Value = runAt
        ' Sleep, the default, must write no command lines at all.
        If shutdown Then form.RadioButton2.Checked = True
        form.CheckBox3.Checked = True
        Assert.Equal(Color.Lime, form.CheckBox3.ForeColor)
        Dim boxes = Answered(DialogResult.Yes, Sub() Click(form.Button1))
        Assert.StartsWith(If(shutdown, "Your system will Automatically Shutdown at: ", "Your System Will Automatically Sleep at: "), boxes.Single())
        Assert.True(form.Timer2.Enabled)
        ' The start box clearing shows that the schedule fired. The next pump gives the commands
        ' up to two seconds to arrive, and for sleep it simply waits that time out.
        Assert.True(Pump(6, Function() Not form.CheckBox3.Checked))
        Pump(2, Function() Received("commands").Length = 2)
        Assert.Equal(If(shutdown, ShutdownCommands, New String() {}), Received("commands").OrderByDescending(Function(line) line.StartsWith("shutdown")))
        Assert.Equal(Color.Red, form.CheckBox3.ForeColor)
        Assert.False(form.Timer2.Enabled)
        Assert.Equal("", form.Label8.Text)
        form.TabControl1.SelectedTab = form.TabPage2
        Assert.True(form.Button1.Visible)
    End Sub

    <Theory, InlineData(True), InlineData(False)>
    Public Sub WeeklyShutdownRunsOnlyOnAChosenDay(ByVal today As Boolean)
        Dim form = StartForm1()
        form.CheckBox1.Checked = True
        Dim days = {form.Sun, form.Mon, form.Tue, form.Wed, form.Thu, form.Fri, form.Sat}
        ' DayOfWeek numbers Sunday as 0, matching this array; on a Saturday (6) the other day is
        ' (6 + 1) Mod 7 = 0, Sunday.
        days((DateTime.Today.DayOfWeek + If(today, 0, 1)) Mod 7).Checked = True
        form.RadioButton2.Checked = True
        form.DateTimePicker1.Value = DateTime.Now.AddSeconds(3)
        form.CheckBox3.Checked = True
        Answered(DialogResult.Yes, Sub() Click(form.Button1))
        ' Pump reports whether the first shutdown line came within six seconds, which must equal
        ' whether today was chosen.
        Assert.Equal(today, Pump(6, Function() Received("commands").Contains(ShutdownCommands(0))))
    End Sub

    <Fact>
    Public Sub OkRefusesWhatItCannotScheduleAndShutdownAnsweredNoSchedulesNothing()
        Dim form = StartForm1()
        form.CheckBox1.Checked = True
        form.CheckBox3.Checked = True
        ' Each refusal is a single box answered OK: weekly with no days, then no start box, then a
        ' past date.
        Assert.Equal({"Please Select Weekends"}, Answered(DialogResult.OK, Sub() Click(form.Button1)))
        form.CheckBox1.Checked = False
        form.CheckBox3.Checked = False
        Assert.Equal({"Please Select Start Checkbox"}, Answered(DialogResult.OK, Sub() Click(form.Button1)))
        form.CheckBox3.Checked = True
        form.DateTimePicker2.Value = DateTime.Today.AddDays(-1)
        Assert.Equal({"Incorrect Date is selected"}, Answered(DialogResult.OK, Sub() Click(form.Button1)))
        form.DateTimePicker2.Value = DateTime.Today.AddDays(1)
        form.RadioButton2.Checked = True
        ' Answering No to the shutdown confirmation leaves the start box cleared, Label8 empty and
        ' Timer2 stopping within two seconds.
        Assert.Single(Answered(DialogResult.No, Sub() Click(form.Button1)))
        Assert.False(form.CheckBox3.Checked)
        Assert.Equal("", form.Label8.Text)
        Assert.True(Pump(2, Function() Not form.Timer2.Enabled))
    End Sub

    <Fact>
    Public Sub CancelStopsTheScheduleClearsTheDaysAndSavesOnlyTheScreenSaverText()
        Dim form = StartForm1()
        form.CheckBox1.Checked = True
        form.Wed.Checked = True
        form.CheckBox3.Checked = True
        Answered(DialogResult.OK, Sub() Click(form.Button1))
        Assert.True(form.Timer2.Enabled)
        Click(form.Button2)
        Assert.False(form.Timer2.Enabled)
        Assert.False(form.Wed.Checked)
        Assert.False(form.CheckBox3.Checked)
        ' After Cancel the settings file holds only the screen saver line, so no days and no start
        ' box are kept.
        Assert.Equal("Turn off the monitor on ScreenSaver", File.ReadAllText(SettingsFile))
    End Sub

    <Fact>
    Public Sub TrialNoticeLinkOpensTheProductPage()
        ' The link click is raised through LinkLabel's protected OnLinkClicked with its first
        ' link. The page it opens shows up as an "open" line in the commands file.
        Using notice As New Daldeto.Form6()
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(notice.LinkLabel1, {New LinkLabelLinkClickedEventArgs(notice.LinkLabel1.Links(0))})
        End Using
        Assert.True(Pump(5, Function() Received("commands").Contains("open http://www.product-home.example")))
    End Sub
End Class
