Imports TZA500

Public Class SettingTests
    <Fact>
    Public Sub GainMenuSetsEachLevel()
        ' Readings of 1.0 nA are supplied, so the device is present for the whole test.
        Using run As New ProgramRun("I1.0nA")
            Dim f = run.Form
            Dim levels = {f.Level1ToolStripMenuItem, f.Level2ToolStripMenuItem, f.Level3ToolStripMenuItem, f.Level4ToolStripMenuItem, f.Level5ToolStripMenuItem, f.Level6ToolStripMenuItem}
            Dim shown = {"x 1", "x 10", "x 100", "x 1000", "x 10.000", "x 100.000"}
            ' The levels are clicked from 6 down to 1 because start leaves level 1 checked, so
            ' every click is a change; level 1 comes last and still counts once, since start only
            ' queries the gain with "V?".
            For Each n In {6, 5, 4, 3, 2, 1}
                ProgramRun.Do(Sub()
                                  ' Autogain is switched on before each click so that the
                                  ' assertion below shows that a manual gain choice turns it off.
                                  f.Autogain = True
                                  levels(n - 1).PerformClick()
                              End Sub)
                ' The status text has two spaces after "Gain"; for n = 5 the wait is for "Gain  x
                ' 10.000".
                ProgramRun.WaitFor(Function() f.ToolStripStatusLabel2.Text = "Gain  " & shown(n - 1), shown(n - 1))
                Assert.Equal(n, f.gain)
                ' The indices of the checked items are collected, and only n may be among them, so
                ' choosing a level must clear the previous check.
                Assert.Equal({n}, ProgramRun.Get(Function() Enumerable.Range(1, 6).Where(Function(i) levels(i - 1).Checked).ToArray()))
                Assert.False(f.Autogain)
                ' Each level's command, for example "V3" for n = 3, must have been sent exactly
                ' once.
                Assert.Equal(1, run.Count("V" & n))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AutoGainStepsByTheBarThresholds()
        Using run As New ProgramRun("I1200.0nA")
            ' The gain is set to 5 by hand first, so autogain starts from a known level.
            ProgramRun.Do(Sub() run.Form.Level5ToolStripMenuItem.PerformClick())
            ProgramRun.WaitFor(Function() run.Form.gain = 5, "gain 5")
            ProgramRun.Do(Sub() run.Form.AutogainToolStripMenuItem.PerformClick())
            ' 1200 nA fills the bar to 98 at x10.000, above the upper threshold of 90: one level down.
            run.Log(1)
            ProgramRun.WaitFor(Function() run.Form.gain = 4, "gain 4")
            ' At x1000 the bar shows 10, between the thresholds: the gain stays.
            Dim readings = run.Count("$E")
            ' Waiting for more than five further "$E" commands gives autogain several readings in
            ' which it could have stepped.
            ProgramRun.WaitFor(Function() run.Count("$E") > readings + 5, "more readings")
            Assert.Equal(4, run.Form.gain)
            ' No "V3" means the gain never went below x1000.
            Assert.Equal(0, run.Count("V3"))
            ' 1 nA leaves the bar below the lower threshold of 8: up, as far as x100.000.
            run.SetReadings("I1.0nA")
            ProgramRun.WaitFor(Function() run.Form.gain = 6 And run.Form.Level6ToolStripMenuItem.Checked, "gain 6")
            ' A reading that comes before the reply to a step asks for the same step again.
            Dim steps = run.Commands().Where(Function(c) c.StartsWith("V") And c <> "V?").ToArray()
            ' Consecutive repeats are collapsed before comparing, so the expected path is the
            ' manual V5, down to V4, then up through V5 to V6, however often a step was repeated.
            Assert.Equal({"V5", "V4", "V5", "V6"}, steps.Where(Function(c, i) i = 0 OrElse c <> steps(i - 1)))
        End Using
    End Sub

    <Fact>
    Public Sub BandwidthMenuSetsEachBandwidth()
        Using run As New ProgramRun("I1.0nA")
            Dim f = run.Form
            ' The order of the items matches the commands: index 1 is 10KHz and sends "B1", index
            ' 4 is 10Hz and sends "B4".
            Dim items = {f.KHzToolStripMenuItem, f.KHzToolStripMenuItem1, f.HzToolStripMenuItem, f.HzToolStripMenuItem1}
            Dim shown = {"10KHz", "1KHz", "100Hz", "10Hz"}
            ' The order runs from 4 down to 1 because start leaves 10KHz checked, so every click
            ' changes the bandwidth.
            For Each n In {4, 3, 2, 1}
                ProgramRun.Do(Sub() items(n - 1).PerformClick())
                ProgramRun.WaitFor(Function() f.ToolStripStatusLabel3.Text = "Bandwidth " & shown(n - 1), shown(n - 1))
                Assert.Equal({n}, ProgramRun.Get(Function() Enumerable.Range(1, 4).Where(Function(i) items(i - 1).Checked).ToArray()))
                ' Start sends only the "B?" query, so each "B" & n command must appear exactly
                ' once.
                Assert.Equal(1, run.Count("B" & n))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OptionsSendTheirCommandsAndTheRepliesSetTheChecks()
        Using run As New ProgramRun("I1.0nA")
            Dim f = run.Form
            ProgramRun.Do(Sub() f.AutonullToolStripMenuItem.PerformClick())
            ProgramRun.WaitFor(Function() f.AutonullToolStripMenuItem.Checked And Not f.AutonullResetToolStripMenuItem.Checked, "autozero")
            ProgramRun.Do(Sub()
                              ' Level 6 is disabled and the limit lowered first, so the checks
                              ' after the reset can show that both are restored.
                              f.Level6ToolStripMenuItem.Enabled = False
                              f.LastAllowedGain = 5
                              f.AutonullResetToolStripMenuItem.PerformClick()
                          End Sub)
            ' "ROK" re-enables every gain level.
            ProgramRun.WaitFor(Function() f.AutonullResetToolStripMenuItem.Checked And Not f.AutonullToolStripMenuItem.Checked And f.Level6ToolStripMenuItem.Enabled, "autozero reset")
            Assert.Equal(6, f.LastAllowedGain)
            ProgramRun.Do(Sub() f.InvertingToolStripMenuItem.PerformClick())
            ProgramRun.WaitFor(Function() f.InvertingToolStripMenuItem.Checked And Not f.NoninvertingToolStripMenuItem.Checked, "inverting")
            ProgramRun.Do(Sub() f.NoninvertingToolStripMenuItem.PerformClick())
            ProgramRun.WaitFor(Function() f.NoninvertingToolStripMenuItem.Checked And Not f.InvertingToolStripMenuItem.Checked, "non-inverting")
            ' The first six commands are the ones sent at start, which include "$R", so the "$R"
            ' expected here comes from the reset click.
            Assert.Equal({"$A", "$R", "$C", "$N"}, run.Commands().Skip(6).Where(Function(c) c.StartsWith("$")))
        End Using
    End Sub
End Class
