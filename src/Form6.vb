Public Class Form6

    ' Under Mono an AutoSize picture box takes its image's size only from its parent's layout,
    ' which runs once the box has a handle and passes over hidden boxes. PictureBox1 measures
    ' images while hidden, so its handle is made here and the layout gives it that size.
    Public Sub New()
        InitializeComponent()
        Dim handle As IntPtr = PictureBox1.Handle
    End Sub

    Private Sub Form6_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        If PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize AndAlso PictureBox1.Image IsNot Nothing AndAlso PictureBox1.Size <> PictureBox1.Image.Size Then
            PictureBox1.Size = PictureBox1.Image.Size
        End If
    End Sub

End Class
