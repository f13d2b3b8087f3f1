Imports TZA500

Public Class StartTests
    <Fact>
    Public Sub StartConnectsShowsTheDeviceStateAndWritesDefaults()
        Using run As New ProgramRun("I1.0nA")
            ProgramRun.Do(Sub()
                              Dim f = run.Form
                              ' These checks show the state that start leaves after the device has
                              ' answered its queries.
                              Assert.Equal("Bandwidth 10KHz", f.ToolStripStatusLabel3.Text)
                              Assert.Equal("Gain  x 1", f.ToolStripStatusLabel2.Text)
                              Assert.True(f.Level1ToolStripMenuItem.Checked)
                              Assert.True(f.KHzToolStripMenuItem.Checked)
                              Assert.True({f.Level1ToolStripMenuItem, f.Level2ToolStripMenuItem, f.Level3ToolStripMenuItem, f.Level4ToolStripMenuItem, f.Level5ToolStripMenuItem, f.Level6ToolStripMenuItem}.All(Function(i) i.Enabled))
                              Assert.True(f.NoninvertingToolStripMenuItem.Checked)
                              Assert.True(f.AutonullResetToolStripMenuItem.Checked)
                              Assert.True(f.SpeichernToolStripMenuItem.Enabled And f.EinzelsequenzToolStripMenuItem.Enabled)
                          End Sub)
            ' Start sends these six commands first and in this order.
            Assert.Equal({"$U", "V?", "B?", "$F", "$I", "$R"}, run.Commands().Take(6))
            ' With no stored settings, start writes these default values, which are read back
            ' here.
            Assert.Equal("100", ProgramRun.Setting("X_repeat_width"))
            Assert.Equal("EN", ProgramRun.Setting("language"))
            Assert.Equal("10", ProgramRun.Setting("averaging_samples"))
        End Using
    End Sub

    <Fact>
    Public Sub StartReadsTheStoredSettings()
        ' The values are stored before the run so that start finds them.
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "X_repeat_width", "20")
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "language", "DE")
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "time_delay", "120")
        Using run As New ProgramRun("I1.0nA")
            ProgramRun.Do(Sub()
                              ' The stored width of 20, the language "DE" and the delay of 120
                              ' each show up in the form's state and menu texts and in MOD_Timer.
                              Assert.Equal(20, run.Form.repeat_xwidth)
                              Assert.Equal("&Datei", run.Form.DateiToolStripMenuItem.Text)
                              Assert.Equal("TZA500 Verbunden", run.Form.ToolStripStatusLabel1.Text)
                              Assert.Equal(120, MOD_Timer.Interval)
                          End Sub)
            ' The test expects that averaging_samples, which was not stored, is still not written.
            Assert.Null(ProgramRun.Setting("averaging_samples"))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutTheDeviceOnlyOpenPrintAndCopyWorkUntilItIsThere()
        ' No readings are given, so no device answers at first.
        Using run As New ProgramRun()
            ' The pause gives start time to find that no device is there.
            Threading.Thread.Sleep(500)
            ProgramRun.Do(Sub()
                              Dim f = run.Form
                              ' The text begins with a space and differs from the connected text
                              ' shown later.
                              Assert.Equal(" TZA 500 not Connected", f.ToolStripStatusLabel1.Text)
                              Assert.True(f.ÖffnenToolStripMenuItem.Enabled And f.DruckenToolStripMenuItem.Enabled And f.KopierenToolStripMenuItem.Enabled)
                              Assert.False(f.SpeichernToolStripMenuItem.Enabled Or f.EinzelsequenzToolStripMenuItem.Enabled Or f.Level1ToolStripMenuItem.Enabled Or f.TZAInfoToolStripMenuItem1.Enabled)
                          End Sub)
            ' Once readings are supplied, the device appears, and the test waits for the program
            ' to connect.
            run.SetReadings("I1.0nA")
            ProgramRun.WaitFor(Function() run.Form.ToolStripStatusLabel1.Text = "TZA500 connected" And run.Form.EinzelsequenzToolStripMenuItem.Enabled, "connected")
        End Using
    End Sub

    <Fact>
    Public Sub ExitStopsTheThreadsAndClosesTheDevice()
        Using run As New ProgramRun("I1.0nA")
            run.Log(2)
            ProgramRun.Do(Sub() run.Form.BeendenToolStripMenuItem.PerformClick())
            ' Exit must send "$T" exactly once.
            ProgramRun.WaitFor(Function() run.Count("$T") = 1, "$T")
            ' The command count is taken and compared after a 300 ms pause, so any command sent
            ' after "$T" would fail the test.
            Dim sent = run.Commands().Length
            Threading.Thread.Sleep(300)
            Assert.Equal("$T", run.Commands().Last())
            Assert.Equal(sent, run.Commands().Length)
            Assert.True(ProgramRun.Get(Function() run.Form.IsDisposed))
        End Using
    End Sub

    <Fact>
    Public Sub UsableGainsLimitTheGainLevels()
        Using run As New ProgramRun("I1.0nA")
            ProgramRun.Do(Sub()
                              ' Gain 6 is set first so that the new limit has a gain above it to
                              ' lower.
                              run.Form.gain = 6
                              ' The reply lists the usable gains and ends with LF and CR; "G1234"
                              ' gives a limit of 4.
                              MOD_Communication.Return_UsableGains("G1234" & vbLf & vbCr)
                              Assert.Equal(4, run.Form.LastAllowedGain)
                              Assert.True(run.Form.Level4ToolStripMenuItem.Enabled)
                              Assert.False(run.Form.Level5ToolStripMenuItem.Enabled Or run.Form.Level6ToolStripMenuItem.Enabled)
                          End Sub)
            ' The gain above the new limit is lowered to it at once.
            ProgramRun.WaitFor(Function() run.Form.gain = 4 And run.Form.Level4ToolStripMenuItem.Checked, "gain 4")
            ProgramRun.Do(Sub()
                              ' The expected limit is 2 even though 5 is listed, which matches
                              ' counting only the unbroken run 1, 2 before the missing 3.
                              MOD_Communication.Return_UsableGains("G125" & vbLf & vbCr)
                              Assert.Equal(2, run.Form.LastAllowedGain)
                              Assert.False(run.Form.Level5ToolStripMenuItem.Enabled)
                          End Sub)
        End Using
    End Sub
End Class
