Public Class FRM_Info
    Private Sub FRM_Info_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'change the language
        Call language_change(FRM_Main.language, "INFO")
        ' The device answers "$I" with its info lines; Return_OPMInfo writes them into the labels.
        Send_Device("$I")
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Me.Close()
    End Sub

    Private Sub FRM_Info_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FRM_Main.Enabled = True 'enable the main window
    End Sub
End Class
