' Menu and toolbar handlers of the main form: they load up to five filter files into the shared
' Filter_array, turn filters on, off or remove them, send short command strings through
' Send_Device, start and stop acquisition modes on the zg1 graph, and switch between the graph and
' the large lbl_powerdisplay readout. Row 0 of Filter_array uses column 0 as the no-filter flag.
' Rows 1 to 5 hold one filter each, with column 0 as active flag, columns 1 and 2 as range bounds
' and later columns as values. Filter changes reach check_minmax_wavelenth, often through the
' CheckStateChanged handlers raised when a filter item's Checked value changes, so the flag must
' be written before Checked. grey_out sets which controls are enabled for states 0, 1 and 2, and
' the two view-switch buttons call it with 1 and 2.
Option Explicit On
Imports System.IO
#Disable Warning BC42105 ' Funktionsergebnis geht nie von diesem Wert aus

Partial Public Class FRM_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads one filter file into the lowest free slot, checks that its line count fits its bounds,
    ''' and then shows and ticks that slot's menu items under the first line of the file. A
    ''' cancelled dialog skips all of this but still refreshes the limits at the end.
    ''' </summary>
    Private Sub LoadFilterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadFilterToolStripMenuItem.Click
        ' Any runtime error in the block jumps to Err_. This includes a line CDbl cannot parse or
        ' a column index beyond Filter_array's bounds.
        On Error GoTo Err_
        Dim openFileDialog_ As New OpenFileDialog
        Dim filter_name As String = ""
        Dim loop_int As Integer
        Dim file_line As String = ""
        Dim objReader As System.IO.StreamReader

        openFileDialog_.Filter = "FLT files (*.FLT)|*.FLT|All files (*.*)|*.*"
        openFileDialog_.FilterIndex = 1
        openFileDialog_.RestoreDirectory = True

        If openFileDialog_.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' 7 is a sentinel outside slots 1 to 5. If the loop finds no slot whose flag is 0, the
            ' value stays 7 and the load is refused with message 4 before any file is opened.
            Filter_counter = 7
            For loop_int = 1 To 5
                If Filter_array(loop_int, 0) = 0.0 Then
                    Filter_counter = loop_int
                    Exit For
                End If
            Next loop_int

            If Filter_counter = 7 Then
                GoTo Err1
            End If

            ' False turns off byte-order-mark detection, so the file is read with the reader's
            ' default UTF-8 encoding.
            objReader = New System.IO.StreamReader(openFileDialog_.FileName, False)

            loop_int = 0

            Do

                file_line = objReader.ReadLine
                If loop_int = 0 Then
                    filter_name = file_line
                    Filter_array(Filter_counter, loop_int) = 1.0
                Else
                    Filter_array(Filter_counter, loop_int) = double_parser(file_line)
                End If
                loop_int += 1
            Loop Until objReader.EndOfStream = True

            ' The line count must match the range. Bounds 400 and 700 give CInt(300 / 10) + 4 = 34
            ' lines: the name, the two bounds and 31 values, which is one per step of 10 from 400
            ' to 700 inclusive. CInt rounds halves to even, so a span that is not a multiple of 10
            ' is rounded before the compare.
            If loop_int = CInt((Filter_array(Filter_counter, 2) - Filter_array(Filter_counter, 1)) / 10.0) + 4 Then


                objReader.Dispose()
                objReader.Close()
            Else
                ' A count mismatch reuses the error handler, which closes the reader and clears
                ' the slot flag again.
                GoTo Err_
            End If

            ' A successful load activates the new filter at once and leaves the no-filter state.
            NoFilterToolStripMenuItem.Checked = False
            Filter_array(0, 0) = 0
            ' Setting Checked on the slot's selection item raises its CheckStateChanged handler,
            ' which recomputes the limits while the flag is already 1. The paired item with the 1
            ' suffix gets the same name; for slot 1, its click removes the filter.
            Select Case Filter_counter
                Case 1
                    Filter_array(1, 0) = 1
                    Filter1ToolStripMenuItem.Text = filter_name
                    Filter1ToolStripMenuItem1.Text = filter_name
                    Filter1ToolStripMenuItem.Visible = True
                    Filter1ToolStripMenuItem1.Visible = True
                    Filter1ToolStripMenuItem.Checked = True
                Case 2
                    Filter_array(2, 0) = 1
                    Filter2ToolStripMenuItem.Text = filter_name
                    Filter2ToolStripMenuItem1.Text = filter_name
                    Filter2ToolStripMenuItem.Visible = True
                    Filter2ToolStripMenuItem1.Visible = True
                    Filter2ToolStripMenuItem.Checked = True
                Case 3
                    Filter_array(3, 0) = 1
                    Filter3ToolStripMenuItem.Text = filter_name
                    Filter3ToolStripMenuItem1.Text = filter_name
                    Filter3ToolStripMenuItem.Visible = True
                    Filter3ToolStripMenuItem1.Visible = True
                    Filter3ToolStripMenuItem.Checked = True
                Case 4
                    Filter_array(4, 0) = 1
                    Filter4ToolStripMenuItem.Text = filter_name
                    Filter4ToolStripMenuItem1.Text = filter_name
                    Filter4ToolStripMenuItem.Visible = True
                    Filter4ToolStripMenuItem1.Visible = True
                    Filter4ToolStripMenuItem.Checked = True
                Case 5
                    Filter_array(5, 0) = 1
                    Filter5ToolStripMenuItem.Text = filter_name
                    Filter5ToolStripMenuItem1.Text = filter_name
                    Filter5ToolStripMenuItem.Visible = True
                    Filter5ToolStripMenuItem1.Visible = True
                    Filter5ToolStripMenuItem.Checked = True
            End Select
        End If
        ' Also reached after a cancelled dialog, so the limits are recomputed on every path that
        ' does not fail.
        check_minmax_wavelenth()
        Exit Sub
Err_:
        ' A file that fails to load is closed, and its slot stays free.
        If Not objReader Is Nothing Then
            objReader.Close()
            Filter_array(Filter_counter, 0) = 0
        End If
        ' Message 2 covers both runtime errors and a line count that does not fit the bounds.
        ' Message 4 below is used only when all five slots are taken.
        ERROR_Messages(language, 2)
        Exit Sub
Err1:
        ERROR_Messages(language, 4)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Accepts either a comma or a period as the decimal mark by rewriting both to the current
    ''' culture's separator before CDbl, which parses with that culture. "12.5" and "12,5" both give
    ''' 12.5. Grouping separators are rewritten too, so "1,234.5" ends up with two decimal marks and
    ''' CDbl throws. A Nothing input throws on Replace. In LoadFilter, both exceptions land in the
    ''' Err_ handler.
    ''' </summary>
    Public Function double_parser(ByVal input_string As String) As Double

        input_string = input_string.Replace(",", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        input_string = input_string.Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        double_parser = CDbl(input_string)

    End Function

    ''' <summary>
    ''' Centres lbl_powerdisplay on the form and sets its font to 40 points times the ratio of the
    ''' current client width to Form_width_init. An init width of 800 and a client width of 1200
    ''' give f = 1.5 and a 60-point font. A Form_width_init of 0 or less falls back to f = 1, which
    ''' avoids a division by zero.
    ''' </summary>
    Public Sub SetSize_LCD()
        ' Two passes are needed because centring runs before the font is replaced. The second pass
        ' centres again using the size the label has after the first font change.
        For loop_int = 0 To 1
            ' Centring uses the form's outer Width and Height, which include the border and title
            ' bar, while the scale factor uses ClientSize.
            lbl_powerdisplay.Left = (Me.Width / 2.0) - (lbl_powerdisplay.Width / 2.0)
            lbl_powerdisplay.Top = (Me.Height / 2.0) - (lbl_powerdisplay.Height / 2.0)
            Dim f As Single 'factor
            If Form_width_init > 0 Then
                f = ClientSize.Width / Form_width_init
            Else
                f = 1
            End If
            lbl_powerdisplay.Font = New Drawing.Font(lbl_powerdisplay.Font.Name, f * 40)
        Next

    End Sub

    ''' <summary>
    ''' Counts occurrences of Find in Text, including overlapping ones, because each search restarts
    ''' one character after the previous match start: "aaaa" with "aa" gives 3. A Nothing or empty
    ''' Find returns -1 at once, since an empty string would match at every position.
    ''' </summary>
    Private Function StringCount(ByVal Text As String, ByVal Find As String, ByVal CompareType As StringComparison) As Integer

        If IsNothing(Find) OrElse Find.Length = 0 Then
            Return -1
        End If

        StringCount = 0
        Dim IndexAt As Integer = -1
        Do
            IndexAt = Text.IndexOf(Find, IndexAt + 1, CompareType)
            If IndexAt >= 0 Then StringCount += 1
        Loop Until IndexAt < 0

    End Function

    ''' <summary>
    ''' Sets Enabled on menu items and toolbar controls for one of three states; any other value
    ''' changes nothing. State 0 enables only opening, printing, page setup, preview and copying.
    ''' State 1 enables every listed control except ToolStripButton5, with gain items limited by
    ''' LastAllowedGain. State 2 disables file, print and run commands but keeps gain, filter and
    ''' info items, ToolStripButton5, ToolStripButton8, ToolStripTextBox1 and the first two labels.
    ''' ToolStripButton5 calls state 1 and ToolStripButton6 calls state 2, and each button is
    ''' enabled only in the state the other sets.
    ''' </summary>
    Public Sub grey_out(state As Integer)

        If state = 0 Then
            ÖffnenToolStripMenuItem.Enabled = True
            SpeichernToolStripMenuItem.Enabled = False
            SpeichernunterToolStripMenuItem.Enabled = False
            DruckenToolStripMenuItem.Enabled = True
            SeiteEinrichtenToolStripMenuItem.Enabled = True
            SeitenansichtToolStripMenuItem.Enabled = True
            ExportierenToolStripMenuItem.Enabled = False
            EinzelsequenzToolStripMenuItem.Enabled = False
            ScrollModeToolStripMenuItem.Enabled = False
            WiederholuToolStripMenuItem.Enabled = False
            StopToolStripMenuItem.Enabled = False
            LöschenToolStripMenuItem.Enabled = False
            Level1ToolStripMenuItem.Enabled = False
            Level2ToolStripMenuItem.Enabled = False
            Level3ToolStripMenuItem.Enabled = False
            Level4ToolStripMenuItem.Enabled = False
            Level5ToolStripMenuItem.Enabled = False
            Level6ToolStripMenuItem.Enabled = False
            AutogainToolStripMenuItem.Enabled = False
            LoadFilterToolStripMenuItem.Enabled = False
            DeleteFilterToolStripMenuItem.Enabled = False
            NoFilterToolStripMenuItem.Enabled = False
            Filter1ToolStripMenuItem.Enabled = False
            Filter2ToolStripMenuItem.Enabled = False
            Filter3ToolStripMenuItem.Enabled = False
            Filter4ToolStripMenuItem.Enabled = False
            Filter5ToolStripMenuItem.Enabled = False
            Filter1ToolStripMenuItem1.Enabled = False
            Filter2ToolStripMenuItem1.Enabled = False
            Filter3ToolStripMenuItem1.Enabled = False
            Filter4ToolStripMenuItem1.Enabled = False
            Filter5ToolStripMenuItem1.Enabled = False
            TZAInfoToolStripMenuItem1.Enabled = False
            SpeichernToolStripButton.Enabled = False
            ÖffnenToolStripButton.Enabled = True
            DruckenToolStripButton.Enabled = True
            KopierenToolStripButton.Enabled = True
            KopierenToolStripMenuItem.Enabled = True
            ToolStripButton1.Enabled = False
            ToolStripButton2.Enabled = False
            ToolStripButton7.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton3.Enabled = False
            ToolStripTextBox1.Enabled = False
            ToolStripTextBox2.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton6.Enabled = False
            ToolStripButton8.Enabled = False
            ToolStripLabel1.Enabled = False
            ToolStripLabel2.Enabled = False
            ToolStripLabel3.Enabled = False
            ToolStripLabel4.Enabled = False
        End If

        If state = 1 Then
            ÖffnenToolStripMenuItem.Enabled = True
            SpeichernToolStripMenuItem.Enabled = True
            SpeichernunterToolStripMenuItem.Enabled = True
            DruckenToolStripMenuItem.Enabled = True
            SeiteEinrichtenToolStripMenuItem.Enabled = True
            SeitenansichtToolStripMenuItem.Enabled = True
            ExportierenToolStripMenuItem.Enabled = True
            EinzelsequenzToolStripMenuItem.Enabled = True
            ScrollModeToolStripMenuItem.Enabled = True
            WiederholuToolStripMenuItem.Enabled = True
            StopToolStripMenuItem.Enabled = True
            LöschenToolStripMenuItem.Enabled = True


            ' Gain items are enabled up to LastAllowedGain. A value of 4 enables Level1 to Level4
            ' and disables Level5 and Level6; 0 or less disables all six.
            If LastAllowedGain >= 1 Then
                Level1ToolStripMenuItem.Enabled = True
            Else
                Level1ToolStripMenuItem.Enabled = False
            End If

            If LastAllowedGain >= 2 Then
                Level2ToolStripMenuItem.Enabled = True
            Else
                Level2ToolStripMenuItem.Enabled = False
            End If

            If LastAllowedGain >= 3 Then
                Level3ToolStripMenuItem.Enabled = True
            Else
                Level3ToolStripMenuItem.Enabled = False
            End If

            If LastAllowedGain >= 4 Then
                Level4ToolStripMenuItem.Enabled = True
            Else
                Level4ToolStripMenuItem.Enabled = False
            End If

            If LastAllowedGain >= 5 Then
                Level5ToolStripMenuItem.Enabled = True
            Else
                Level5ToolStripMenuItem.Enabled = False
            End If

            If LastAllowedGain >= 6 Then
                Level6ToolStripMenuItem.Enabled = True
            Else
                Level6ToolStripMenuItem.Enabled = False
            End If

            AutogainToolStripMenuItem.Enabled = True
            LoadFilterToolStripMenuItem.Enabled = True
            DeleteFilterToolStripMenuItem.Enabled = True
            NoFilterToolStripMenuItem.Enabled = True
            Filter1ToolStripMenuItem.Enabled = True
            Filter2ToolStripMenuItem.Enabled = True
            Filter3ToolStripMenuItem.Enabled = True
            Filter4ToolStripMenuItem.Enabled = True
            Filter5ToolStripMenuItem.Enabled = True
            Filter1ToolStripMenuItem1.Enabled = True
            Filter2ToolStripMenuItem1.Enabled = True
            Filter3ToolStripMenuItem1.Enabled = True
            Filter4ToolStripMenuItem1.Enabled = True
            Filter5ToolStripMenuItem1.Enabled = True
            TZAInfoToolStripMenuItem1.Enabled = True
            SpeichernToolStripButton.Enabled = True
            ÖffnenToolStripButton.Enabled = True
            DruckenToolStripButton.Enabled = True
            KopierenToolStripButton.Enabled = True
            KopierenToolStripMenuItem.Enabled = True
            ToolStripButton1.Enabled = True
            ToolStripButton2.Enabled = True
            ToolStripButton7.Enabled = True
            ToolStripButton4.Enabled = True
            ToolStripButton3.Enabled = True
            ToolStripTextBox1.Enabled = True
            ToolStripTextBox2.Enabled = True
            ToolStripButton5.Enabled = False
            ToolStripButton6.Enabled = True
            ToolStripButton8.Enabled = True
            ToolStripLabel1.Enabled = True
            ToolStripLabel2.Enabled = True
            ToolStripLabel3.Enabled = True
            ToolStripLabel4.Enabled = True
        End If

        If state = 2 Then

            ÖffnenToolStripMenuItem.Enabled = False
            SpeichernToolStripMenuItem.Enabled = False
            SpeichernunterToolStripMenuItem.Enabled = False
            DruckenToolStripMenuItem.Enabled = False
            SeiteEinrichtenToolStripMenuItem.Enabled = False
            SeitenansichtToolStripMenuItem.Enabled = False
            ExportierenToolStripMenuItem.Enabled = False
            EinzelsequenzToolStripMenuItem.Enabled = False
            ScrollModeToolStripMenuItem.Enabled = False
            WiederholuToolStripMenuItem.Enabled = False
            StopToolStripMenuItem.Enabled = False
            LöschenToolStripMenuItem.Enabled = False

            ' The same LastAllowedGain limit as in state 1, so gain levels stay selectable in
            ' state 2.
            If LastAllowedGain >= 1 Then
                Level1ToolStripMenuItem.Enabled = True
            Else
                Level1ToolStripMenuItem.Enabled = False
            End If

            If LastAllowedGain >= 2 Then
                Level2ToolStripMenuItem.Enabled = True
            Else
                Level2ToolStripMenuItem.Enabled = False
            End If

            If LastAllowedGain >= 3 Then
                Level3ToolStripMenuItem.Enabled = True
            Else
                Level3ToolStripMenuItem.Enabled = False
            End If

            If LastAllowedGain >= 4 Then
                Level4ToolStripMenuItem.Enabled = True
            Else
                Level4ToolStripMenuItem.Enabled = False
            End If

            If LastAllowedGain >= 5 Then
                Level5ToolStripMenuItem.Enabled = True
            Else
                Level5ToolStripMenuItem.Enabled = False
            End If

            If LastAllowedGain >= 6 Then
                Level6ToolStripMenuItem.Enabled = True
            Else
                Level6ToolStripMenuItem.Enabled = False
            End If

            AutogainToolStripMenuItem.Enabled = True
            LoadFilterToolStripMenuItem.Enabled = True
            DeleteFilterToolStripMenuItem.Enabled = True
            NoFilterToolStripMenuItem.Enabled = True
            Filter1ToolStripMenuItem.Enabled = True
            Filter2ToolStripMenuItem.Enabled = True
            Filter3ToolStripMenuItem.Enabled = True
            Filter4ToolStripMenuItem.Enabled = True
            Filter5ToolStripMenuItem.Enabled = True
            Filter1ToolStripMenuItem1.Enabled = True
            Filter2ToolStripMenuItem1.Enabled = True
            Filter3ToolStripMenuItem1.Enabled = True
            Filter4ToolStripMenuItem1.Enabled = True
            Filter5ToolStripMenuItem1.Enabled = True
            TZAInfoToolStripMenuItem1.Enabled = True
            SpeichernToolStripButton.Enabled = False
            ÖffnenToolStripButton.Enabled = False
            DruckenToolStripButton.Enabled = False
            KopierenToolStripButton.Enabled = False
            KopierenToolStripMenuItem.Enabled = False
            ToolStripButton1.Enabled = False
            ToolStripButton2.Enabled = False
            ToolStripButton7.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton3.Enabled = False
            ' In state 2, ToolStripTextBox1 is the only text box left enabled, and
            ' ToolStripButton5 is enabled as the way back to state 1.
            ToolStripTextBox1.Enabled = True
            ToolStripTextBox2.Enabled = False
            ToolStripButton5.Enabled = True
            ToolStripButton6.Enabled = False
            ToolStripButton8.Enabled = True
            ToolStripLabel1.Enabled = True
            ToolStripLabel2.Enabled = True
            ToolStripLabel3.Enabled = False
            ToolStripLabel4.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Recomputes min_wavelength and max_wavelength as the overlap of the detector range and the
    ''' bounds of every filter whose flag equals 1. A detector range of 200 to 1100 with active
    ''' filters 400 to 700 and 350 to 650 gives 400 to 650. Bounds go through CInt, so fractional
    ''' bounds are rounded, with halves going to even.
    ''' </summary>
    Public Sub check_minmax_wavelenth()

        ' Each call starts again from the detector limits, so a filter that was turned off stops
        ' narrowing the range; nothing carries over between calls.
        max_wavelength = max_wavelength_Detector
        min_wavelength = min_wavelength_Detector

        For loop_int = 1 To 5
            If Filter_array(loop_int, 0) = 1 Then
                If CInt(Filter_array(loop_int, 1)) > min_wavelength Then min_wavelength = CInt(Filter_array(loop_int, 1))
                If CInt(Filter_array(loop_int, 2)) < max_wavelength Then max_wavelength = CInt(Filter_array(loop_int, 2))
            End If
        Next loop_int

        ' The limits are stored before this call, so ToolStripTextBox1's Leave handler runs with
        ' the new range in place.
        ToolStripTextBox1_Leave(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Has no Handles clause; the preferences item is bound to
    ''' EinstellungenToolStripMenuItem_Click_1.
    ''' </summary>
    Private Sub EinstellungenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If FRM_Preferences Is Nothing Then
            FRM_Preferences.Show()
            Me.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each gain item sends its level command, V1 to V6, and turns autogain off in both the
    ''' Autogain flag and the menu tick, so a manual level replaces automatic gain.
    ''' </summary>
    Private Sub Stufe1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Level1ToolStripMenuItem.Click
        Send_Device("V1")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub
    Private Sub Stufe2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Level2ToolStripMenuItem.Click
        Send_Device("V2")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub
    Private Sub Stufe3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Level3ToolStripMenuItem.Click
        Send_Device("V3")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub
    Private Sub Stufe4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Level4ToolStripMenuItem.Click
        Send_Device("V4")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub
    Private Sub Stufe5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Level5ToolStripMenuItem.Click
        Send_Device("V5")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub
    ''' <summary>
    ''' Same pattern as the other gain levels, for level 6.
    ''' </summary>
    Private Sub Level6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Level6ToolStripMenuItem.Click
        Send_Device("V6")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' The four items send the fixed commands B1 to B4 and change no local state.
    ''' </summary>
    Private Sub KHzToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles KHzToolStripMenuItem.Click
        Send_Device("B1")
    End Sub
    Private Sub KHzToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles KHzToolStripMenuItem1.Click
        Send_Device("B2")
    End Sub
    Private Sub HzToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles HzToolStripMenuItem.Click
        Send_Device("B3")
    End Sub
    Private Sub HzToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles HzToolStripMenuItem1.Click
        Send_Device("B4")
    End Sub

    ''' <summary>
    ''' Starts a single run: the x axis is reset to 0..1, both mode flags are cleared,
    ''' acquisition_init is set to 1 and timer_active is raised. Unlike the repeat and scroll
    ''' handlers, it does not clear the graph first.
    ''' </summary>
    Private Sub EinzelsequenzToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinzelsequenzToolStripMenuItem.Click
        Call set_redraw_interval()
        zg1.GraphPane.XAxis.Scale.Max = 1
        zg1.GraphPane.XAxis.Scale.Min = 0
        acquisition_init = 1
        Modus_repeat = False
        Modus_scroll = False
        timer_active = True
    End Sub

    ''' <summary>
    ''' Only lowers timer_active. The graph, the axis and the mode flags stay as they were.
    ''' </summary>
    Private Sub StopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem.Click
        timer_active = False
    End Sub

    ''' <summary>
    ''' Sets the x axis to 0..1, but Graph_clear puts it back to 0..repeat_xwidth when Modus_repeat
    ''' is True. Clearing during repeat or scroll mode therefore keeps the repeat width.
    ''' </summary>
    Private Sub LöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LöschenToolStripMenuItem.Click
        zg1.GraphPane.XAxis.Scale.Max = 1
        zg1.GraphPane.XAxis.Scale.Min = 0
        Call Graph_clear()
    End Sub

    ''' <summary>
    ''' Differs from ScrollModeToolStripMenuItem_Click only in leaving Modus_scroll False. The graph
    ''' is cleared before timer_active is raised.
    ''' </summary>
    Private Sub WiederholuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WiederholuToolStripMenuItem.Click

        Call set_redraw_interval()
        zg1.GraphPane.XAxis.Scale.Max = repeat_xwidth
        zg1.GraphPane.XAxis.Scale.Min = 0
        Call Graph_clear()
        acquisition_init = 1
        timer_active = True
        Modus_repeat = True
        Modus_scroll = False
    End Sub

    ''' <summary>
    ''' These four items send fixed $ commands and change no local state.
    ''' </summary>
    Private Sub AutonullToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles AutonullToolStripMenuItem.Click
        Send_Device("$A")
    End Sub
    Private Sub AutonullResetToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles AutonullResetToolStripMenuItem.Click
        Send_Device("$R")
    End Sub
    Private Sub InvertingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InvertingToolStripMenuItem.Click
        Send_Device("$C")
    End Sub
    Private Sub NoninvertingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoninvertingToolStripMenuItem.Click
        Send_Device("$N")
    End Sub
    ''' <summary>
    ''' Has no Handles clause; the info item is bound to TZAInfoToolStripMenuItem1_Click.
    ''' </summary>
    Private Sub TZAInfoToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.Enabled = False
        FRM_Info.Show()
    End Sub
    ''' <summary>
    ''' The preferences window is shown without ShowDialog, and the main form is disabled after it
    ''' opens.
    ''' </summary>
    Private Sub EinstellungenToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles EinstellungenToolStripMenuItem.Click
        FRM_Preferences.Show()
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Empties only the first curve of zg1's pane; any other curves keep their points. In repeat
    ''' mode the x range is reset before AxisChange recalculates the scales. Invalidate then
    ''' repaints the control.
    ''' </summary>
    Private Sub Graph_clear()

        'clear 1st Curve
        zg1.GraphPane.CurveList(0).Clear()
        If Modus_repeat = True Then
            zg1.GraphPane.XAxis.Scale.Max = repeat_xwidth
            zg1.GraphPane.XAxis.Scale.Min = 0
        End If

        zg1.AxisChange()
        zg1.Invalidate()
    End Sub

    ''' <summary>
    ''' Blanks File_Path before delegating, so the save handler runs without the previous path.
    ''' </summary>
    Private Sub SpeichernunterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernunterToolStripMenuItem.Click
        File_Path = ""
        SpeichernToolStripMenuItem_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Has no Handles clause; it only clears the graph.
    ''' </summary>
    Private Sub NeuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Graph_clear()
    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, which stops the threads; the device is then closed in order.
    ''' </summary>
    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The print, preview, page setup, copy and export items call zg1 directly. The matching
    ''' toolbar buttons further down make the same calls.
    ''' </summary>
    Private Sub DruckenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        zg1.DoPrint()
    End Sub

    Private Sub SeitenansichtToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeitenansichtToolStripMenuItem.Click
        zg1.DoPrintPreview()
    End Sub

    Private Sub SeiteEinrichtenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeiteEinrichtenToolStripMenuItem.Click
        zg1.DoPageSetup()
    End Sub

    Private Sub KopierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        zg1.Copy(False)
    End Sub

    Private Sub ExportierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportierenToolStripMenuItem.Click
        zg1.SaveAs()
    End Sub

    Private Sub EinfügenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        zg1.GetImage()
    End Sub

    Private Sub NeuToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Graph_clear()
    End Sub

    ''' <summary>
    ''' The toolbar's open and save buttons forward to the menu handlers, so both routes run the
    ''' same code.
    ''' </summary>
    Private Sub ÖffnenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripButton.Click
        ÖffnenToolStripMenuItem_Click(Me, Nothing)
    End Sub

    Private Sub SpeichernToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripButton.Click
        SpeichernToolStripMenuItem_Click(Me, Nothing)
    End Sub

    Private Sub DruckenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripButton.Click
        zg1.DoPrint()
    End Sub

    Private Sub KopierenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripButton.Click
        zg1.Copy(False)
    End Sub

    ''' <summary>
    ''' Shown without ShowDialog; the main form is disabled after the About window opens.
    ''' </summary>
    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click
        FRM_About.Show()
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' ToolStripButton1, 2, 4, 3 and 7 forward to the single-run, repeat, stop, clear and scroll
    ''' handlers.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        EinzelsequenzToolStripMenuItem_Click(Me, Nothing)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        WiederholuToolStripMenuItem_Click(Me, Nothing)
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        StopToolStripMenuItem_Click(Me, Nothing)
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        LöschenToolStripMenuItem_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' The info window opens after the main form has been disabled.
    ''' </summary>
    Private Sub TZAInfoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TZAInfoToolStripMenuItem1.Click
        Me.Enabled = False
        FRM_Info.Show()
    End Sub

    ''' <summary>
    ''' Switches from the large readout back to the graph. Acquisition is stopped and, unlike in
    ''' ToolStripButton6's handler, not restarted. The timer gets the graph interval time_delay, the
    ''' first curve is cleared, SetSize_Graph lays out the graph and grey_out(1) enables the graph
    ''' controls.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        timer_active = False
        zg1.Visible = True
        lbl_powerdisplay.Visible = False
        MOD_Timer.Interval = time_delay
        Call Graph_clear()
        Call SetSize_Graph()
        Call grey_out(1)
    End Sub

    ''' <summary>
    ''' Switches to the large readout. The graph is hidden, the timer interval becomes delay_display
    ''' and acquisition starts with whatever mode flags are already set, since this handler does not
    ''' touch them. The label is emptied and placed at the top-left corner.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        zg1.Visible = False
        lbl_powerdisplay.Visible = True
        MOD_Timer.Interval = delay_display
        timer_active = True
        Call grey_out(2)
        lbl_powerdisplay.Text = ""
        lbl_powerdisplay.Left = 0
        lbl_powerdisplay.Top = 0
    End Sub
    ''' <summary>
    ''' Ticks autogain, sets the Autogain flag and clears the Checked state of ToolStripButton1 to
    ''' 6. It sends nothing to the device.
    ''' </summary>
    Private Sub AutogainToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutogainToolStripMenuItem.Click
        AutogainToolStripMenuItem.Checked = True
        Autogain = True
        ToolStripButton1.Checked = False
        ToolStripButton2.Checked = False
        ToolStripButton3.Checked = False
        ToolStripButton4.Checked = False
        ToolStripButton5.Checked = False
        ToolStripButton6.Checked = False
    End Sub
    Private Sub ScrollModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScrollModeToolStripMenuItem.Click
        Call set_redraw_interval()
        zg1.GraphPane.XAxis.Scale.Max = repeat_xwidth
        zg1.GraphPane.XAxis.Scale.Min = 0
        Call Graph_clear()
        acquisition_init = 1
        timer_active = True
        Modus_repeat = True
        Modus_scroll = True
    End Sub
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        ScrollModeToolStripMenuItem_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Each filter item's CheckStateChanged handler recomputes the limits. Any code that changes
    ''' Checked, including LoadFilter and the click handlers, must therefore write the slot flag
    ''' first.
    ''' </summary>
    Private Sub Filter1ToolStripMenuItem_CheckStateChanged(sender As Object, e As EventArgs) Handles Filter1ToolStripMenuItem.CheckStateChanged
        Call check_minmax_wavelenth()
    End Sub
    ''' <summary>
    ''' Toggles slot 1. The flag is written before Checked, so the recalculation raised by the
    ''' Checked change sees the new state. Turning off the last active filter sets Filter_array(0,
    ''' 0) and ticks the no-filter item; turning a filter on clears both.
    ''' </summary>
    Private Sub Filter1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Filter1ToolStripMenuItem.Click

        If Filter_array(1, 0) = 1 Then
            Filter_array(1, 0) = 0
            Filter1ToolStripMenuItem.Checked = False
            ' Filter_array(1, 0) was just set to 0, so this effectively tests whether slots 2 to 5
            ' are also off.
            If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
                Filter_array(0, 0) = 1
                NoFilterToolStripMenuItem.Checked = True
            End If
        Else
            Filter_array(1, 0) = 1
            Filter1ToolStripMenuItem.Checked = True
            Filter_array(0, 0) = 0
            NoFilterToolStripMenuItem.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' Clears all five flags before unchecking the items. Every recalculation raised by those
    ''' Checked changes therefore falls back to the detector range alone.
    ''' </summary>
    Private Sub NoFilterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoFilterToolStripMenuItem.Click
        Filter_array(0, 0) = 1
        Filter_array(1, 0) = 0
        Filter_array(2, 0) = 0
        Filter_array(3, 0) = 0
        Filter_array(4, 0) = 0
        Filter_array(5, 0) = 0

        NoFilterToolStripMenuItem.Checked = True
        Filter1ToolStripMenuItem.Checked = False
        Filter2ToolStripMenuItem.Checked = False
        Filter3ToolStripMenuItem.Checked = False
        Filter4ToolStripMenuItem.Checked = False
        Filter5ToolStripMenuItem.Checked = False
    End Sub

    Private Sub Filter2ToolStripMenuItem_CheckStateChanged(sender As Object, e As EventArgs) Handles Filter2ToolStripMenuItem.CheckStateChanged
        Call check_minmax_wavelenth()
    End Sub
    ''' <summary>
    ''' The same toggle as Filter1ToolStripMenuItem_Click, applied to slot 2.
    ''' </summary>
    Private Sub Filter2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Filter2ToolStripMenuItem.Click
        If Filter_array(2, 0) = 1 Then
            Filter_array(2, 0) = 0
            Filter2ToolStripMenuItem.Checked = False
            If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
                Filter_array(0, 0) = 1
                NoFilterToolStripMenuItem.Checked = True
            End If
        Else
            Filter_array(2, 0) = 1
            Filter2ToolStripMenuItem.Checked = True
            Filter_array(0, 0) = 0
            NoFilterToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub Filter3ToolStripMenuItem_CheckStateChanged(sender As Object, e As EventArgs) Handles Filter3ToolStripMenuItem.CheckStateChanged
        Call check_minmax_wavelenth()
    End Sub
    ''' <summary>
    ''' The same toggle, applied to slot 3.
    ''' </summary>
    Private Sub Filter3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Filter3ToolStripMenuItem.Click
        If Filter_array(3, 0) = 1 Then
            Filter_array(3, 0) = 0
            Filter3ToolStripMenuItem.Checked = False
            If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
                Filter_array(0, 0) = 1
                NoFilterToolStripMenuItem.Checked = True
            End If
        Else
            Filter_array(3, 0) = 1
            Filter3ToolStripMenuItem.Checked = True
            Filter_array(0, 0) = 0
            NoFilterToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub Filter4ToolStripMenuItem_CheckStateChanged(sender As Object, e As EventArgs) Handles Filter4ToolStripMenuItem.CheckStateChanged
        Call check_minmax_wavelenth()
    End Sub
    ''' <summary>
    ''' The same toggle, applied to slot 4.
    ''' </summary>
    Private Sub Filter4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Filter4ToolStripMenuItem.Click
        If Filter_array(4, 0) = 1 Then
            Filter_array(4, 0) = 0
            Filter4ToolStripMenuItem.Checked = False
            If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
                Filter_array(0, 0) = 1
                NoFilterToolStripMenuItem.Checked = True
            End If
        Else
            Filter_array(4, 0) = 1
            Filter4ToolStripMenuItem.Checked = True
            Filter_array(0, 0) = 0
            NoFilterToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub Filter5ToolStripMenuItem_CheckStateChanged(sender As Object, e As EventArgs) Handles Filter5ToolStripMenuItem.CheckStateChanged
        Call check_minmax_wavelenth()
    End Sub
    ''' <summary>
    ''' The same toggle, applied to slot 5.
    ''' </summary>
    Private Sub Filter5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Filter5ToolStripMenuItem.Click
        If Filter_array(5, 0) = 1 Then
            Filter_array(5, 0) = 0
            Filter5ToolStripMenuItem.Checked = False
            If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
                Filter_array(0, 0) = 1
                NoFilterToolStripMenuItem.Checked = True
            End If
        Else
            Filter_array(5, 0) = 1
            Filter5ToolStripMenuItem.Checked = True
            Filter_array(0, 0) = 0
            NoFilterToolStripMenuItem.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Removes filter 1 by hiding both of its items and clearing its flag. This frees slot 1, which
    ''' LoadFilter takes first because it picks the lowest slot whose flag is 0. The bounds and
    ''' values stay in row 1 until a later load overwrites them.
    ''' </summary>
    Private Sub Filter1ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles Filter1ToolStripMenuItem1.Click
        Filter1ToolStripMenuItem.Visible = False
        Filter1ToolStripMenuItem1.Visible = False
        Filter_array(1, 0) = 0
        ' Only a ticked filter needs the no-filter fallback and an uncheck. Unchecking after the
        ' flag is cleared raises CheckStateChanged, which recomputes the limits without this
        ' filter.
        If Filter1ToolStripMenuItem.Checked = True Then
            If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
                Filter_array(0, 0) = 1
                NoFilterToolStripMenuItem.Checked = True
            End If
            Filter1ToolStripMenuItem.Checked = False
        End If
    End Sub
End Class
