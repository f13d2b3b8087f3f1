Imports TZA500

''' <summary>
''' Each test starts the main window through ProgramRun with reading lines of its own and drives the
''' toolbar on the UI thread with ProgramRun.Do and Get. It then checks the graph's first curve, the
''' toolbar and the "$E" lines in the commands file.
''' </summary>
Public Class AcquisitionTests
    <Fact>
    Public Sub LoggerModeTurnsReadingsIntoPointsInNanoampere()
        ' The readings mix nA, uA and mA, and every point is expected in nanoampere: 2.50 uA gives
        ' 2500 and 0.003 mA gives 3000. Rounding to six places absorbs the binary error from
        ' scaling by the unit.
        Using run As New ProgramRun("I123.4nA", "I2.50uA", "I0.003mA", "I-45.6nA")
            run.Log(4)
            Dim points = run.Points()
            Assert.Equal({123.4, 2500, 3000, -45.6}, points.Take(4).Select(Function(y) Math.Round(y, 6)))
            ' Count compares whole command lines, so only lines that are exactly "$E" count; four
            ' points need at least four of them.
            Assert.True(run.Count("$E") >= 4)
            ProgramRun.Do(Sub()
                              Dim curve = run.Form.zg1.GraphPane.CurveList(0)
                              ' The X axis must reach at least the index of the newest point, so
                              ' the whole curve stays in view.
                              Assert.True(run.Form.zg1.GraphPane.XAxis.Scale.Max >= curve.Points.Count - 1)
                              ' The bar shows the level of the last reading at gain x1.
                              Assert.Equal(CInt(Math.Abs(curve.Points(curve.Points.Count - 1).Y) / 122.85), run.Form.ToolStripProgressBar1.Value)
                          End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ScrollModeShowsASlidingWindowOfTheRepeatWidth()
        Using run As New ProgramRun("I1.0nA", "I2.0nA")
            ProgramRun.Do(Sub()
                              ' The width is set before the click, so scroll mode starts with a
                              ' window of 10.
                              run.Form.repeat_xwidth = 10
                              run.Form.ToolStripButton7.PerformClick()
                          End Sub)
            ' Waiting for more points than the width makes sure the window already slides. With 15
            ' points the newest index is 14, so the axis must span 4 to 14.
            ProgramRun.WaitFor(Function() run.Form.zg1.GraphPane.CurveList(0).Points.Count >= 15, "15 points")
            ProgramRun.Do(Sub()
                              Dim newest = run.Form.zg1.GraphPane.CurveList(0).Points.Count - 1
                              Assert.Equal(newest, run.Form.zg1.GraphPane.XAxis.Scale.Max)
                              Assert.Equal(newest - 10, run.Form.zg1.GraphPane.XAxis.Scale.Min)
                          End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub RepeatModeStartsAgainAfterTheRepeatWidth()
        Using run As New ProgramRun("I1.0nA", "I2.0nA")
            ProgramRun.Do(Sub()
                              run.Form.repeat_xwidth = 10
                              run.Form.ToolStripButton2.PerformClick()
                          End Sub)
            ' This waits on "$E" lines rather than points, because the point count drops back
            ' whenever the curve starts again.
            ProgramRun.WaitFor(Function() run.Count("$E") >= 25, "25 readings")
            ProgramRun.Do(Sub()
                              ' After starting again the curve holds fewer points than the width,
                              ' while the axis stays fixed at 0 to 10.
                              Assert.True(run.Form.zg1.GraphPane.CurveList(0).Points.Count < 10)
                              Assert.Equal(10, run.Form.zg1.GraphPane.XAxis.Scale.Max)
                              Assert.Equal(0, run.Form.zg1.GraphPane.XAxis.Scale.Min)
                          End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub StopEndsTheReadingsAndClearEmptiesTheCurve()
        Using run As New ProgramRun("I1.0nA")
            ' Log(3) starts logger mode and waits until three points are plotted.
            run.Log(3)
            ProgramRun.Do(Sub() run.Form.StopToolStripMenuItem.PerformClick())
            ' The first pause lets a request already under way finish. No "$E" may follow in the
            ' next 300 ms.
            Threading.Thread.Sleep(200)
            Dim sent = run.Count("$E")
            Threading.Thread.Sleep(300)
            Assert.Equal(sent, run.Count("$E"))
            ' ToolStripButton3 empties the curve; Points reads it on the UI thread.
            ProgramRun.Do(Sub() run.Form.ToolStripButton3.PerformClick())
            Assert.Empty(run.Points())
        End Using
    End Sub

    <Fact>
    Public Sub SamplingPeriodSetsTheTimerAndFallsBackToTheMinimum()
        Using run As New ProgramRun("I1.0nA")
            Dim box = run.Form.ToolStripTextBox2
            ' Setting the text fires TextChanged. While the graph is visible, this sets time_delay
            ' and MOD_Timer.Interval and writes the raw text to the registry.
            ProgramRun.Do(Sub() box.Text = "200")
            Assert.Equal(200, MOD_Timer.Interval)
            Assert.Equal("200", ProgramRun.Setting("time_delay"))
            ' "20" lies below the minimum and "" is empty. Leave replaces both with
            ' min_sampling_rate, expected here as 50, and that new text fires TextChanged again.
            For Each entry In {"20", ""}
                ProgramRun.Do(Sub() box.Text = entry)
                ' Raise calls the protected OnLeave by reflection, so the Leave handler runs as if
                ' focus had left the box.
                ProgramRun.Raise(box, "OnLeave", EventArgs.Empty)
                Assert.Equal("50", ProgramRun.Get(Function() box.Text))
                Assert.Equal(50, MOD_Timer.Interval)
                Assert.Equal("50", ProgramRun.Setting("time_delay"))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub LcdShowsTheReadingWithItsUnitAndGraphComesBack()
        Using run As New ProgramRun("I2500.0nA", "I999.0nA", "I-0.003mA", "I12.5mA")
            ProgramRun.Do(Sub()
                              run.Form.delay_display = 60
                              ' ToolStripButton6 hides the graph in favour of the reading label.
                              run.Form.ToolStripButton6.PerformClick()
                              Assert.False(run.Form.zg1.Visible)
                          End Sub)
            ' The unit follows the size of the value and keeps its sign: 2500 nA shows as 2.5µA,
            ' 999 nA stays in nA, and -0.003 mA shows as -3µA.
            For Each shown In {"2.5µA", "999nA", "-3µA", "12.5mA"}
                ProgramRun.WaitFor(Function() run.Form.lbl_powerdisplay.Text = shown, shown)
            Next
            Dim size = ProgramRun.Get(Function() run.Form.lbl_powerdisplay.Font.Size)
            ProgramRun.Do(Sub() run.Form.Width += 200)
            ' Widening the form must make the label's font larger.
            ProgramRun.WaitFor(Function() run.Form.lbl_powerdisplay.Font.Size > size, "a larger reading")
            ProgramRun.Do(Sub()
                              ' ToolStripButton5 brings the graph back, hides the label and sets
                              ' the timer back to time_delay.
                              run.Form.ToolStripButton5.PerformClick()
                              Assert.True(run.Form.zg1.Visible)
                              Assert.False(run.Form.lbl_powerdisplay.Visible)
                              Assert.Equal(run.Form.time_delay, MOD_Timer.Interval)
                          End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AveragingGivesTheRunningMean()
        Using run As New ProgramRun("I10.0nA", "I20.0nA", "I40.0nA")
            ProgramRun.Do(Sub()
                              ' The sample count is set before averaging is switched on, so the
                              ' mean is taken over two samples.
                              run.Form.average_samples = 2
                              run.Form.ToolStripButton8.PerformClick()
                              Assert.True(run.Form.averaging_mode)
                          End Sub)
            run.Log(3)
            ' The first value, then the mean over two samples: (10 + 20) / 2, then (15 + 40) / 2.
            Assert.Equal({10, 15, 27.5}, run.Points().Take(3))
            ' A second click switches averaging off and swaps the button image back.
            ProgramRun.Do(Sub() run.Form.ToolStripButton8.PerformClick())
            Assert.False(run.Form.averaging_mode)
        End Using
    End Sub

    <Fact>
    Public Sub DetectorErrorGreysTheControlsUntilTheNextReading()
        Using run As New ProgramRun("DETERR")
            ' Log(0) only starts logger mode; it does not wait for a point.
            run.Log(0)
            Dim dialog = ProgramRun.Get(Function() TZA500.My.MyProject.Forms.FRM_Dialog)
            ProgramRun.WaitFor(Function() dialog.Visible And dialog.DLG_txt.Text = "The detector is disconnected. Please connect a detector to the device!", "message 3")
            ProgramRun.Do(Sub()
                              ' While the message is up, the main form and both menu items are
                              ' disabled.
                              Assert.False(run.Form.Enabled)
                              Assert.False(run.Form.Level1ToolStripMenuItem.Enabled Or run.Form.SpeichernToolStripMenuItem.Enabled)
                          End Sub)
            Dim points = run.Points().Length
            ' The readings file is overwritten with a valid reading, so the next request finds a
            ' detector.
            run.SetReadings("I200.0nA")
            ProgramRun.WaitFor(Function() dialog.DLG_txt.Text = "A detector was connected to the device. Please check the wavelength!", "message 6")
            ProgramRun.WaitFor(Function() run.Form.zg1.GraphPane.CurveList(0).Points.Count > points + 3, "new points")
            Assert.True(ProgramRun.Get(Function() run.Form.Level1ToolStripMenuItem.Enabled And run.Form.SpeichernToolStripMenuItem.Enabled))
            Dim commands = String.Join(" ", run.Commands())
            ' The commands are joined with spaces, so Contains also finds a command made of
            ' several words.
            Assert.Contains("L 0 5 0 0", commands)
            ProgramRun.Do(Sub() dialog.Btn_OK.PerformClick())
            ' The main form is enabled again only after OK closes the dialog.
            Assert.True(ProgramRun.Get(Function() run.Form.Enabled))
        End Using
    End Sub
End Class
