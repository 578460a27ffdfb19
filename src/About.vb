Public Class About


    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        'Hier kann bei belieben ne website rein oder man löscht es einfach
        System.Diagnostics.Process.Start("https://Google.de")
    End Sub

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Replaces the designer placeholder text "Version" each time the dialog loads.
        Version.Text = "v1.0"
    End Sub
End Class
