''' <summary>
''' Shows the About dialog: on load it fills the labels from the application's assembly info and the
''' disclaimer in the main form's current language, and closing it by any route re-enables the main
''' window.
''' </summary>
Public NotInheritable Class FRM_About
    Private Sub FRM_About_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FRM_Main.Enabled = True 'enable the main window
    End Sub
    Private Sub FRM_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lokalisieren der Bauteile
        LabelProductName.Text = My.Application.Info.ProductName
        ' The version is a fixed text rather than read from the assembly info.
        LabelVersion.Text = String.Format("Version {0}", "1.10")
        LabelCopyright.Text = My.Application.Info.Copyright
        LabelCompanyName.Text = My.Application.Info.CompanyName
        TextBoxDescription.Text = MOD_Language.disclaimer(FRM_Main.language)
        Call language_change(FRM_Main.language, "ABOUT")
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

End Class
