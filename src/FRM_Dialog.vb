Public Class FRM_Dialog
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Me.Close()
    End Sub

    Private Sub FRM_Dialog_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' ERROR_Messages disabled the main window when it showed the message.
        FRM_Main.Enabled = True 'enable the main window
    End Sub
End Class
