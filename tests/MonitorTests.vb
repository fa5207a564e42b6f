''' <summary>
''' Checks when Form1 turns the monitor off, by writing the desktop folder's "idle" (seconds),
''' "locked" and "screensaver" files and reading back the lines it writes to "monitor". Every test
''' starts Form1 afresh and pumps messages so that its timers can see the files change.
''' </summary>
Public Class MonitorTests

    <Fact>
    Public Sub MonitorGoesOffOncePerLockAfterTwoIdleSecondsAndAgainAfterAnUnlock()
        Dim form = StartForm1()
        Assert.True(Pump(2, Function() form.Label19.Text = "OFF"))
        SetDesktop("idle", "1")
        SetDesktop("locked")
        ' Locked with only one idle second must give nothing; five idle seconds then give exactly
        ' one line, and it stays one for as long as the lock lasts.
        Pump(1.5)
        Assert.Empty(Received("monitor"))
        SetDesktop("idle", "5")
        Assert.True(Pump(3, Function() Received("monitor").Length = 1))
        Pump(1.5)
        Assert.Equal({"2"}, Received("monitor"))
        File.Delete(Path.Combine(Desktop, "locked"))
        Pump(1.5)
        SetDesktop("locked")
        Assert.True(Pump(3, Function() Received("monitor").Length = 2))
    End Sub

    <Fact>
    Public Sub MonitorGoesOffWithTheScreenSaverOnlyWhenThatIsChosen()
        Dim form = StartForm1("Dont Turn off the monitor on ScreenSaver")
        SetDesktop("screensaver")
        Pump(1.5)
        Assert.Empty(Received("monitor"))
        form.TurnOfWithScreenSaverToolStripMenuItem.PerformClick()
        Assert.True(form.Screen_Saver_Chk.Checked)
        Assert.True(Pump(3, Function() Received("monitor").Contains("2")))
    End Sub

    <Fact>
    Public Sub MonitorGoesOffAfterTheChosenMinutesOfInactivityOnly()
        Dim form = StartForm1()
        form.CheckBox2.Checked = True
        ' Twenty minutes is 1200 seconds, so 1199 idle seconds must not trigger and 1201 must.
        form.ComboBox1.SelectedItem = "20"
        SetDesktop("idle", "1199")
        Pump(1.5)
        Assert.Empty(Received("monitor"))
        SetDesktop("idle", "1201")
        Assert.True(Pump(3, Function() Received("monitor").Contains("2")))
        form.CheckBox2.Checked = False
        File.Delete(Path.Combine(Desktop, "monitor"))
        Pump(1.5)
        Assert.Empty(Received("monitor"))
    End Sub
End Class
