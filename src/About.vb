Public Class About

    ' The program's name and version, and its description in the current language.
    Private Sub About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label_Nom.Text = "ZapWallPaper Magick - " & My.Application.Info.Version.ToString
        Label_Description.Text = Lang_Message(12)
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Me.Close()
    End Sub

End Class
