' Lets the user edit the main form's measurement and display settings and the interface language,
' and stores them in the current user's registry. On load the form copies values from shared
' fields on FRM_Main into its controls. KeyPress handlers filter what can be typed, and LostFocus
' handlers clamp or reset values, with three of them writing to the registry at once. OK copies
' accepted values back to FRM_Main, saves the language only when it changed, calls settings_init
' with that change flag, and then stores all fields. Cancel only closes the form.
Imports Microsoft.Win32.Registry
Imports Microsoft.VisualBasic.ControlChars
Public Class FRM_Preferences


    ''' <summary>
    ''' The texts are translated through language_change before the combo box is filled, using
    ''' FRM_Main's current language code.
    ''' </summary>
    Private Sub FRM_Einstellungen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        language_change(FRM_Main.language, "PREF")

        ' Indexes 0, 1 and 2 map to DE, EN and CN, and the OK handler relies on this same order.
        ' Changing the item order here means changing it there too.
        Combo_Language.Items.Insert(0, "Deutsch-DE")
        Combo_Language.Items.Insert(1, "English - EN")
        Combo_Language.Items.Insert(2, "Chinese - CN")
        ' If the stored code is none of the three, no item is selected and SelectedIndex stays -1,
        ' so OK then leaves the language unchanged.
        If FRM_Main.language = "DE" Then Combo_Language.SelectedIndex = 0
        If FRM_Main.language = "EN" Then Combo_Language.SelectedIndex = 1
        If FRM_Main.language = "CN" Then Combo_Language.SelectedIndex = 2

        ' The numeric fields are shown as text and are converted back to numbers implicitly when
        ' OK is pressed.
        Txt_repeat_xwidth.Text = FRM_Main.repeat_xwidth
        CHK_set_beginzero.Checked = FRM_Main.begin_zero
        txt_set_timedelay.Text = FRM_Main.time_delay
        txt_set_displaydelay.Text = FRM_Main.delay_display
        txt_set_average.Text = FRM_Main.average_samples

    End Sub

    Private Sub frm_preferences_FormClosing(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Both buttons end in Close, so this handler runs on OK and on Cancel and gives control
        ' back to the main form either way.
        FRM_Main.Enabled = True
    End Sub


    Private Sub BTN_Set_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Set_Cancel.Click

        Me.Close()

    End Sub

    Private Sub BTN_set_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_set_OK.Click

        ' Becomes True only when the chosen language differs from the current one, and is then
        ' passed to settings_init.
        Dim lang_change As Boolean = False

        ' A field is copied only if it is not empty and its value is above zero. For example, "0"
        ' leaves FRM_Main.repeat_xwidth at its previous value.
        If Txt_repeat_xwidth.Text > "" And Txt_repeat_xwidth.Text > 0 Then
            FRM_Main.repeat_xwidth = Txt_repeat_xwidth.Text
        End If

        If txt_set_timedelay.Text > "" And txt_set_timedelay.Text > 0 Then
            FRM_Main.time_delay = txt_set_timedelay.Text
        End If

        If txt_set_displaydelay.Text > "" And txt_set_displaydelay.Text > 0 Then
            FRM_Main.delay_display = txt_set_displaydelay.Text
        End If

        If txt_set_average.Text > "" And txt_set_average.Text > 0 Then
            FRM_Main.average_samples = txt_set_average.Text
        End If

        ' The checkbox has no invalid state, so it is always copied.
        FRM_Main.begin_zero = CHK_set_beginzero.Checked


        '********** Set Language **************
        If Combo_Language.SelectedIndex = 0 Then
            ' The registry is written and the flag set only on a real change. Choosing the
            ' language already in use does not mark a change.
            If FRM_Main.language <> "DE" Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "language", "DE")
                FRM_Main.language = "DE"
                lang_change = True
            End If
        End If
        If Combo_Language.SelectedIndex = 1 Then
            If FRM_Main.language <> "EN" Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "language", "EN")
                FRM_Main.language = "EN"
                lang_change = True
            End If
        End If
        If Combo_Language.SelectedIndex = 2 Then
            If FRM_Main.language <> "CN" Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "language", "CN")
                FRM_Main.language = "CN"
                lang_change = True
            End If
        End If

        '********** Set Language **************


        FRM_Main.settings_init(lang_change)

        ' These writes come after settings_init and store each field's text as it stands in the
        ' box.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "X_repeat_width", Txt_repeat_xwidth.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "beginn_zero", CHK_set_beginzero.Checked)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "time_delay", txt_set_timedelay.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "delay_display", txt_set_displaydelay.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "averaging_samples", txt_set_average.Text)

        Me.Close()

    End Sub

    Private Sub txt_set_timedelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_set_timedelay.KeyPress

        ' Backspace (Chr(8)) and "." are always accepted. Any other key is rejected if it is not a
        ' digit or if the box already holds more than 6 characters. With 6 characters a digit is
        ' accepted and makes 7, and after that only backspace and "." get through.
        If e.KeyChar <> Chr(8) Then
            If e.KeyChar <> "." Then
                If Not IsNumeric(e.KeyChar) Or Len(txt_set_timedelay.Text) > 6 Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same filter as the time delay box, with the same 7-character limit for digits.
    ''' </summary>
    Private Sub Txt_repeat_xwidth_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_repeat_xwidth.KeyPress

        If e.KeyChar <> Chr(8) Then
            If e.KeyChar <> "." Then
                If Not IsNumeric(e.KeyChar) Or Len(Txt_repeat_xwidth.Text) > 6 Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub


    Private Sub txt_set_displaydelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_set_displaydelay.KeyPress

        If e.KeyChar <> Chr(8) Then
            If e.KeyChar <> "." Then
                If Not IsNumeric(e.KeyChar) Or Len(txt_set_displaydelay.Text) > 6 Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' CInt raises an error on text that is not a number, such as an empty box, and control then
    ''' jumps to the handler below. A value below FRM_Main.min_sampling_rate is raised to that
    ''' minimum before it is saved.
    ''' </summary>
    Private Sub txt_set_timedelay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_set_timedelay.LostFocus
        On Error GoTo hell

        If CInt(txt_set_timedelay.Text) < FRM_Main.min_sampling_rate Then txt_set_timedelay.Text = FRM_Main.min_sampling_rate
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "time_delay", txt_set_timedelay.Text)
        Exit Sub
hell:
        ' On a conversion failure the default is shown, but nothing is written to the registry
        ' here. The default is stored only if OK is pressed later.
        txt_set_timedelay.Text = FRM_Main.default_samplingrate_graph

    End Sub
    ''' <summary>
    ''' Same clamp-and-save pattern as the time delay, using the same minimum but its own default.
    ''' </summary>
    Private Sub txt_set_displaydelay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_set_displaydelay.LostFocus
        On Error GoTo hell

        If CInt(txt_set_displaydelay.Text) < FRM_Main.min_sampling_rate Then txt_set_displaydelay.Text = FRM_Main.min_sampling_rate
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "delay_display", txt_set_displaydelay.Text)
        Exit Sub
hell:
        txt_set_displaydelay.Text = FRM_Main.default_samplingrate_LCD

    End Sub
    ''' <summary>
    ''' The value is clamped to FRM_Main.min_graph_width and reset to FRM_Main.default_graph_width
    ''' if it cannot be converted.
    ''' </summary>
    Private Sub Txt_repeat_xwidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_repeat_xwidth.LostFocus
        On Error GoTo hell

        If CInt(Txt_repeat_xwidth.Text) < FRM_Main.min_graph_width Then Txt_repeat_xwidth.Text = FRM_Main.min_graph_width
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "X_repeat_width", Txt_repeat_xwidth.Text)
        Exit Sub
hell:
        Txt_repeat_xwidth.Text = FRM_Main.default_graph_width
    End Sub
    ''' <summary>
    ''' The averaging field allows at most 4 digits, since typing stops once the text is longer than
    ''' 3 characters.
    ''' </summary>
    Private Sub txt_set_average_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_set_average.KeyPress

        If e.KeyChar <> Chr(8) Then
            If e.KeyChar <> "." Then
                If Not IsNumeric(e.KeyChar) Or Len(txt_set_average.Text) > 3 Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub


    Private Sub txt_set_average_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_set_average.LostFocus
        ' Text that is no number, such as empty or a lone ".", or any value of 1 or less, becomes
        ' 2, so averaging always uses at least two samples.
        If Not IsNumeric(txt_set_average.Text) Then
            txt_set_average.Text = "2"
        ElseIf CInt(txt_set_average.Text) <= 1 Then
            txt_set_average.Text = "2"
        End If
    End Sub
End Class
