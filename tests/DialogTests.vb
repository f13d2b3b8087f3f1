Imports TZA500

''' <summary>
''' These tests open the graph's context menu and the program's dialogs from the main form, which
''' stays disabled while a dialog is open. They check what the dialogs show and what the program
''' takes from them.
''' </summary>
Public Class DialogTests
    ''' <summary>Opens the graph's context menu, as a right click does, and returns its entries by tag.</summary>
    Private Shared Function ContextMenu(run As ProgramRun) As Dictionary(Of String, ToolStripMenuItem)
        ' The menu is shown over the graph at (100, 100), as on a right click, and closed again
        ' once its tagged entries are collected. Entries without a Tag are left out, and each tag
        ' becomes a key, so a tag used twice would make ToDictionary throw.
        Return ProgramRun.Get(Function()
                                  Dim menu = run.Form.zg1.ContextMenuStrip
                                  menu.Show(run.Form.zg1, New Drawing.Point(100, 100))
                                  Dim entries = menu.Items.OfType(Of ToolStripMenuItem)().Where(Function(i) i.Tag IsNot Nothing).ToDictionary(Function(i) CStr(i.Tag))
                                  menu.Close()
                                  Return entries
                              End Function)
    End Function

    <Fact>
    Public Sub ContextMenuHasItsElevenEntriesAndTogglesItsChecks()
        Using run As New ProgramRun("I1.0nA")
            Dim entries = ContextMenu(run)
            ' Only tagged entries are compared, and the list holds both Autoscale and Manuscale.
            Assert.Equal({"Copy", "page_setup", "print", "save_as", "set_default", "show_val", "undo_all", "unzoom", "Autoscale", "Manuscale", "Begin_zero"}, entries.Keys)
            ' These are the checks on a first start, because ProgramRun clears the settings before
            ' each run.
            Assert.True(entries("show_val").Checked And entries("Autoscale").Checked And Not entries("Begin_zero").Checked)
            ProgramRun.Do(Sub()
                              ' Clicking Autoscale switches to the manual-scale flags. Begin_zero
                              ' sets the Y axis to start at 0.
                              entries("show_val").PerformClick()
                              entries("Autoscale").PerformClick()
                              entries("Begin_zero").PerformClick()
                              Assert.False(run.Form.zg1.IsShowPointValues)
                              Assert.True(run.Form.context_menue_manuellscale And Not run.Form.context_menue_autoscale)
                              Assert.True(run.Form.begin_zero)
                              Assert.Equal(0, run.Form.zg1.GraphPane.YAxis.Scale.Min)
                          End Sub)
            ' Opening the menu again shows whether the checks followed the clicks.
            entries = ContextMenu(run)
            Assert.True(Not entries("show_val").Checked And Not entries("Autoscale").Checked And entries("Manuscale").Checked And entries("Begin_zero").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub ManualScaleSetsTheYAxisInTheChosenUnit()
        Using run As New ProgramRun("I1.0nA")
            ' This is the live Scale object, so later reads see the values the dialogs set.
            Dim axis = run.Form.zg1.GraphPane.YAxis.Scale
            ProgramRun.Do(Sub()
                              ' Manuscale opens FRM_MScale and disables the main form until the
                              ' dialog closes.
                              ContextMenu(run)("Manuscale").PerformClick()
                              Assert.False(run.Form.Enabled)
                              Dim dialog = TZA500.My.MyProject.Forms.FRM_MScale
                              dialog.Combo_MScale.SelectedIndex = 1
                              dialog.Txt_MScale_Min.Text = "5"
                              ' The minimum is deliberately larger than the maximum here.
                              dialog.Txt_MScale_Max.Text = "2"
                              dialog.Btn_OK.PerformClick()
                              ' The larger number becomes the maximum; µW are 1000 nW.
                              Assert.Equal(5000, axis.Max)
                              Assert.Equal(2000, axis.Min)
                              Assert.True(run.Form.Enabled And run.Form.context_menue_manuellscale And Not run.Form.context_menue_autoscale)
                              ContextMenu(run)("Manuscale").PerformClick()
                          End Sub)
            ' The first dialog is gone, so the default instance is a new form and is fetched
            ' again.
            Dim again = ProgramRun.Get(Function() TZA500.My.MyProject.Forms.FRM_MScale)
            ProgramRun.Do(Sub()
                              ' Index 2 scales by 1,000,000: 1 and 3 become 1000000 and 3000000.
                              again.Combo_MScale.SelectedIndex = 2
                              again.Txt_MScale_Min.Text = "1"
                              again.Txt_MScale_Max.Text = "3"
                          End Sub)
            ' Return in the maximum box confirms the dialog just as OK does, and the dialog is
            ' then disposed.
            ProgramRun.Raise(again.Txt_MScale_Max, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Return)))
            Assert.Equal(3000000, axis.Max)
            Assert.Equal(1000000, axis.Min)
            Assert.True(ProgramRun.Get(Function() again.IsDisposed And run.Form.Enabled))
            ' A lone dot counts as 0, and the dot is the decimal point on a German system too.
            ProgramRun.Do(Sub()
                              Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                              ' The culture is changed on the UI thread, where the dialog parses
                              ' its text. Finally restores en-US, which ProgramRun set for that
                              ' thread, for the tests that follow.
                              Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                              Try
                                  ContextMenu(run)("Manuscale").PerformClick()
                                  Dim dialog = TZA500.My.MyProject.Forms.FRM_MScale
                                  dialog.Combo_MScale.SelectedIndex = 1
                                  dialog.Txt_MScale_Min.Text = "."
                                  dialog.Txt_MScale_Max.Text = "1.5"
                                  dialog.Btn_OK.PerformClick()
                              Finally
                                  Threading.Thread.CurrentThread.CurrentCulture = culture
                              End Try
                          End Sub)
            ' Under de-DE, "1.5" in the first unit gives 1500, so the dot is read as a decimal
            ' point and not as a group separator.
            Assert.Equal(1500, axis.Max)
            Assert.Equal(0, axis.Min)
        End Using
    End Sub

    <Fact>
    Public Sub PreferencesAreStoredAndAppliedAtOnce()
        Using run As New ProgramRun("I1.0nA")
            ProgramRun.Do(Sub()
                              run.Form.EinstellungenToolStripMenuItem.PerformClick()
                              Assert.False(run.Form.Enabled)
                              Dim dialog = TZA500.My.MyProject.Forms.FRM_Preferences
                              ' On a first start the repeat width is 100.
                              Assert.Equal("100", dialog.Txt_repeat_xwidth.Text)
                              ' A count that is no number, such as a lone dot, becomes 2 on leaving the box.
                              dialog.txt_set_average.Text = "."
                              ' OnLostFocus is raised directly, because no real focus change
                              ' happens in the test.
                              ProgramRun.Raise(dialog.txt_set_average, "OnLostFocus", EventArgs.Empty)
                              Assert.Equal("2", dialog.txt_set_average.Text)
                              dialog.Txt_repeat_xwidth.Text = "20"
                              dialog.txt_set_timedelay.Text = "80"
                              dialog.txt_set_average.Text = "5"
                              dialog.CHK_set_beginzero.Checked = True
                              ' Index 0 is German, as the "DE" below shows.
                              dialog.Combo_Language.SelectedIndex = 0
                              ' OK applies every setting at once: width, timer, samples, begin at
                              ' zero, and the language of menus and status labels.
                              dialog.BTN_set_OK.PerformClick()
                              Assert.True(dialog.IsDisposed And run.Form.Enabled)
                              Assert.Equal(20, run.Form.repeat_xwidth)
                              Assert.Equal(80, MOD_Timer.Interval)
                              Assert.Equal(5, run.Form.average_samples)
                              Assert.True(run.Form.begin_zero)
                              Assert.Equal("DE", run.Form.language)
                              Assert.Equal("&Datei", run.Form.DateiToolStripMenuItem.Text)
                              Assert.Equal("Verstärkung  x 1", run.Form.ToolStripStatusLabel2.Text)
                              Assert.Equal("TZA500 Verbunden", run.Form.ToolStripStatusLabel1.Text)
                          End Sub)
            ' All five values are stored as strings in the registry, the flag as "True", under the
            ' names the program uses.
            Assert.Equal({"20", "80", "5", "True", "DE"}, {"X_repeat_width", "time_delay", "averaging_samples", "beginn_zero", "language"}.Select(AddressOf ProgramRun.Setting))
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsVersionAndDisclaimerInTheCurrentLanguage()
        Using run As New ProgramRun("I1.0nA")
            ' The language is set before the About box opens, so the box is filled in German.
            run.Form.language = "DE"
            ProgramRun.Do(Sub()
                              run.Form.InfoToolStripMenuItem.PerformClick()
                              Dim about = TZA500.My.MyProject.Forms.FRM_About
                              Assert.Equal("Über das Programm", about.Text)
                              Assert.Equal("Version 1.10", about.LabelVersion.Text)
                              Assert.StartsWith("Dieses Programm ist eine Anwedungssoftware für den TZA500.", about.TextBoxDescription.Text)
                              Assert.False(run.Form.Enabled)
                              about.Close()
                              Assert.True(run.Form.Enabled)
                          End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DeviceInfoShowsTheRepliesToItsRequestEachTimeItOpens()
        Using run As New ProgramRun("I1.0nA")
            ' Opening twice shows that the info form asks again and is filled anew each time.
            For Each opening In {1, 2}
                ProgramRun.Do(Sub() run.Form.TZAInfoToolStripMenuItem1.PerformClick())
                Dim info = ProgramRun.Get(Function() TZA500.My.MyProject.Forms.FRM_Info)
                ' The device text keeps vbLf & vbCr at its end and is compared exactly.
                ProgramRun.WaitFor(Function() info.Lbl_Info_Device.Text = "TZA500-Rev.B" & vbLf & vbCr And info.Lbl_Info_Serial.Text = "10042" And info.Lbl_Info_DOF.Text = "2014-06-30", "the device info")
                ProgramRun.Do(Sub()
                                  Assert.Equal("Serial No.:", info.Lbl_Serial.Text)
                                  Assert.False(run.Form.Enabled)
                                  info.Btn_OK.PerformClick()
                                  Assert.True(info.IsDisposed And run.Form.Enabled)
                              End Sub)
            Next
            ' Two openings give three "$I" lines, so one "$I" is sent besides those of the
            ' openings.
            Assert.Equal(3, run.Count("$I"))
        End Using
    End Sub
End Class
