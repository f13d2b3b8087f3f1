' Handles the main form's menu items that remove filters and the toolbar inputs for wavelength,
' sampling interval and averaging. Each removal handler hides both menu entries of filter N and
' zeroes its slot in Filter_array. When the removed filter was checked and slots 1 to 5 are then
' all zero, slot 0 is set and the no-filter item is checked. The wavelength box takes only digits
' and, on leaving or on Enter, is clamped to min_wavelength..max_wavelength, rounded to tens and
' padded to four digits. The sampling box feeds time_delay, which sets MOD_Timer while zg1 is
' visible, and writes its text to the current user's registry.
Imports System.Windows.Forms
Imports System.Math
Imports System.IO.Ports
Imports Microsoft.Win32

Partial Public Class FRM_Main
    Inherits System.Windows.Forms.Form

#Region "Main Menu"

    Private Sub Filter2ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter2ToolStripMenuItem1.Click
        Filter2ToolStripMenuItem.Visible = False
        Filter2ToolStripMenuItem1.Visible = False
        Filter_array(2, 0) = 0

        If Filter2ToolStripMenuItem.Checked = True Then
            ' Slot 2 was zeroed just above, so this test really asks whether filters 1, 3, 4 and 5
            ' are all off as well; only then does slot 0 take over as the no-filter state.
            If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
                Filter_array(0, 0) = 1
                NoFilterToolStripMenuItem.Checked = True
            End If
            Filter2ToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub Filter3ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter3ToolStripMenuItem1.Click
        Filter3ToolStripMenuItem.Visible = False
        Filter3ToolStripMenuItem1.Visible = False
        Filter_array(3, 0) = 0

        If Filter3ToolStripMenuItem.Checked = True Then
            ' As in the other removal handlers, slot 3 is already zero here, so only the remaining
            ' filters decide whether the no-filter item becomes checked.
            If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
                Filter_array(0, 0) = 1
                NoFilterToolStripMenuItem.Checked = True
            End If
            Filter3ToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub Filter4ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter4ToolStripMenuItem1.Click
        Filter4ToolStripMenuItem.Visible = False
        Filter4ToolStripMenuItem1.Visible = False
        Filter_array(4, 0) = 0

        If Filter4ToolStripMenuItem.Checked = True Then
            ' Slot 4 is already zero here, so only the remaining filters decide whether the
            ' no-filter item becomes checked.
            If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
                Filter_array(0, 0) = 1
                NoFilterToolStripMenuItem.Checked = True
            End If
            Filter4ToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub Filter5ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter5ToolStripMenuItem1.Click
        Filter5ToolStripMenuItem.Visible = False
        Filter5ToolStripMenuItem1.Visible = False
        Filter_array(5, 0) = 0

        If Filter5ToolStripMenuItem.Checked = True Then
            ' Slot 5 is already zero here, so only the remaining filters decide whether the
            ' no-filter item becomes checked.
            If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
                Filter_array(0, 0) = 1
                NoFilterToolStripMenuItem.Checked = True
            End If
            Filter5ToolStripMenuItem.Checked = False
        End If
    End Sub

#End Region

#Region "Toolbar"
    Private Sub ToolStripTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        ' Backspace always passes through; every other non-digit key, Enter included, is swallowed
        ' by setting Handled.
        If Not e.KeyChar = vbBack Then
            If e.KeyChar = vbCr Then
                ' The Leave handler ignores e, so passing Nothing is harmless and Enter applies
                ' the same clamping and rounding as leaving the box.
                ToolStripTextBox1_Leave(Me, Nothing)    'Auch aufrufen, wenn kein Leave-Event galt.
            End If
            If Not IsNumeric(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub

    Public Sub ToolStripTextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.Leave
        ' Abfrage ob innerhalb des zulässigen Messbereich.

        If ToolStripTextBox1.Text = "" OrElse CInt(ToolStripTextBox1.Text) < min_wavelength Then
            ' OrElse stops CInt from running on empty text, which would otherwise throw.
            ToolStripTextBox1.Text = min_wavelength
            ERROR_Messages(language, 7)
        End If

        ' After the first check the text is never empty, so CInt is safe here.
        If CInt(ToolStripTextBox1.Text) > max_wavelength Then
            ToolStripTextBox1.Text = max_wavelength
            ERROR_Messages(language, 8)
        End If

        '######################### Correct how many digits are used ########################
        If Len(ToolStripTextBox1.Text) >= 3 Then
            Dim wave As Double
            ' Rounds to the nearest ten with halves going up: 5437 gives 543.7, then 544, then
            ' 5440; 455 gives 45.5, then 46, then 460.
            wave = CInt(ToolStripTextBox1.Text) / 10
            wave = Math.Round(wave, 0, MidpointRounding.AwayFromZero) * 10
            ToolStripTextBox1.Text = wave
        End If
        ' A three-digit result such as 460 becomes "0460", so the TextChanged check below sees a
        ' four-character value.
        If Len(ToolStripTextBox1.Text) = 3 Then
            ToolStripTextBox1.Text = "0" & ToolStripTextBox1.Text
        End If
        '################################################################################

    End Sub

    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        ' Only four-character text is range-checked, so partly typed values are not clamped while
        ' the user is still typing.
        If Len(ToolStripTextBox1.Text) = 4 Then        'Eingabe mit vier Stellen entspricht korrekter Eingabe. Vorher immer 0 eingefügt. 

            ' A limit of zero disables the check. Setting Text fires this handler again, but it
            ' only re-checks if the new text is four characters long.
            If CInt(ToolStripTextBox1.Text) < min_wavelength And min_wavelength > 0 Then
                ToolStripTextBox1.Text = min_wavelength
                ERROR_Messages(language, 9)
            End If


            If CInt(ToolStripTextBox1.Text) > max_wavelength And max_wavelength > 0 Then
                ToolStripTextBox1.Text = max_wavelength
                ERROR_Messages(language, 10)
            End If

        End If
    End Sub

    Private Sub ToolStripTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress
        If Not e.KeyChar = vbBack Then
            ' Only digits and Backspace reach the sampling box.
            If Not IsNumeric(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub ToolStripTextBox2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.Leave
        ' Empty text or a value below the minimum is reset to min_sampling_rate, and the corrected
        ' value is stored in the registry.
        If ToolStripTextBox2.Text = "" OrElse CInt(ToolStripTextBox2.Text) < min_sampling_rate Then
            ToolStripTextBox2.Text = min_sampling_rate
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "time_delay", ToolStripTextBox2.Text)
        End If
    End Sub

    Private Sub ToolStripTextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.TextChanged
        ' Empty or non-positive text falls back to min_sampling_rate; the empty case is tested
        ' first so that CInt never sees an empty string.
        If ToolStripTextBox2.Text = "" Then
            time_delay = min_sampling_rate
        ElseIf CInt(ToolStripTextBox2.Text) <= 0 Then
            time_delay = min_sampling_rate
        Else
            time_delay = CInt(ToolStripTextBox2.Text)
        End If

        ' The timer interval and redraw interval are updated only while the graph is visible.
        If zg1.Visible = True Then
            MOD_Timer.Interval = time_delay
            set_redraw_interval()
        End If

        ' The raw text is stored on every change, so an empty box is stored as empty.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "time_delay", ToolStripTextBox2.Text)
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ' Switching averaging on also sets acquisition_init to 1; switching it off leaves
        ' acquisition_init unchanged.
        If averaging_mode = True Then
            averaging_mode = False
            ToolStripButton8.Image = My.Resources.Average_off
        Else
            averaging_mode = True
            acquisition_init = 1
            ToolStripButton8.Image = My.Resources.Average_on

        End If

    End Sub

    Private Sub BandwidthToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BandwidthToolStripMenuItem.Click

    End Sub
#End Region

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Releases the designer's component container only on explicit disposal, then the base
        ' class disposes the form.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
