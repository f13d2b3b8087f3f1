' Lets the user type a Y-axis maximum and minimum for the main form's ZedGraph chart and pick a
' power-of-1000 multiplier in a combo box. OK, or Enter in the maximum box, applies the values and
' closes the form. Key filters limit both boxes to digits, dots and backspace, and closing by any
' route re-enables the main window.
Imports System.Windows.Forms
Imports ZedGraph

Public Class FRM_MScale
    ''' <summary>Set the new Y-Axis scale.</summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click

        ' Both boxes must be non-empty, otherwise the form just closes with the scale unchanged.
        If Txt_MScale_Max.Text > "" And Txt_MScale_Min.Text > "" Then
            Dim temp As Double

            Dim m As Double
            Dim n As Double
            ' Val reads the dot typed here as the decimal point on any system, and a lone dot as 0.
            m = Val(Txt_MScale_Max.Text)
            n = Val(Txt_MScale_Min.Text)
            ' Equal bounds would give an empty axis range, so they are ignored.
            If (m <> n) Then

                ' Swap reversed input, e.g. max 2 and min 5 become max 5 and min 2.
                If (n > m) Then
                    temp = n
                    n = m
                    m = temp
                End If

                Dim mPower As Integer
                ' The combo index picks the multiplier: 0 gives 1, 1 gives 1000, and 2 gives
                ' 1000000, so a max of 2.5 at index 1 becomes 2500.
                mPower = 1000 ^ Combo_MScale.SelectedIndex()

                FRM_Main.zg1.GraphPane.YAxis.Scale.Max = m * mPower
                FRM_Main.zg1.GraphPane.YAxis.Scale.Min = n * mPower
                ' ZedGraph recalculates the axis layout after the scale change.
                FRM_Main.zg1.AxisChange()
                FRM_Main.context_menue_manuellscale = True
                FRM_Main.context_menue_autoscale = False
            End If

        End If
        Me.Close()
    End Sub


    Private Sub Txt_MScale_Min_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_MScale_Min.KeyPress
        'Allow only Numbers and "Backspace"
        If e.KeyChar <> ChrW(Keys.Back) AndAlso (e.KeyChar <> "." AndAlso Not IsNumeric(e.KeyChar) Or Len(Txt_MScale_Min.Text) > 5) Then
            e.Handled = True
        End If
    End Sub


    Private Sub FRM_MScale_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FRM_Main.Enabled = True 'enable the main window
    End Sub

    Private Sub FRM_MScale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'change the language
        Call language_change(FRM_Main.language, "MSCALE")
        ' Default to the first multiplier, which is 1.
        Combo_MScale.SelectedIndex = 0
    End Sub

    Private Sub Txt_MScale_Max_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_MScale_Max.KeyPress
        ' Enter applies and closes, and the Return character is then also rejected by the filter
        ' below.
        If e.KeyChar = ChrW(Keys.Return) Then Call Btn_OK_Click(Me, Nothing)

        'Allow only Numbers and "Backspace"
        If e.KeyChar <> ChrW(Keys.Back) AndAlso (e.KeyChar <> "." AndAlso Not IsNumeric(e.KeyChar) Or Len(Txt_MScale_Max.Text) > 5) Then
            e.Handled = True
        End If
    End Sub
End Class
