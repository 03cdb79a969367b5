''' <summary>
''' Progress window of the photo and database scans (Images_DEF, Sauvegarder_Configuration_Images).
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_INFO = New System.Windows.Forms.Label()
        Me.Label_TYP = New System.Windows.Forms.Label()
        Me.Label_MAJ_SRC = New System.Windows.Forms.Label()
        Me.Label_MAJ_DST = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'Label_INFO
        '
        Me.Label_INFO.Location = New System.Drawing.Point(12, 9)
        Me.Label_INFO.Name = "Label_INFO"
        Me.Label_INFO.Size = New System.Drawing.Size(400, 18)
        '
        'Label_TYP
        '
        Me.Label_TYP.Location = New System.Drawing.Point(12, 30)
        Me.Label_TYP.Name = "Label_TYP"
        Me.Label_TYP.Size = New System.Drawing.Size(400, 18)
        '
        'Label_MAJ_SRC
        '
        Me.Label_MAJ_SRC.Location = New System.Drawing.Point(12, 51)
        Me.Label_MAJ_SRC.Name = "Label_MAJ_SRC"
        Me.Label_MAJ_SRC.Size = New System.Drawing.Size(400, 18)
        '
        'Label_MAJ_DST
        '
        Me.Label_MAJ_DST.Location = New System.Drawing.Point(12, 72)
        Me.Label_MAJ_DST.Name = "Label_MAJ_DST"
        Me.Label_MAJ_DST.Size = New System.Drawing.Size(400, 18)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 96)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(400, 20)
        '
        'Form4
        '
        Me.ClientSize = New System.Drawing.Size(424, 128)
        Me.Controls.Add(Me.Label_INFO)
        Me.Controls.Add(Me.Label_TYP)
        Me.Controls.Add(Me.Label_MAJ_SRC)
        Me.Controls.Add(Me.Label_MAJ_DST)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form4"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZapWallPaper"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_INFO As System.Windows.Forms.Label
    Friend WithEvents Label_TYP As System.Windows.Forms.Label
    Friend WithEvents Label_MAJ_SRC As System.Windows.Forms.Label
    Friend WithEvents Label_MAJ_DST As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
