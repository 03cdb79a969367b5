<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.tmTime = New System.Windows.Forms.Timer(Me.components)
        Me.ntInc = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Options = New System.Windows.Forms.ToolStripMenuItem()
        Me.MAJ_Database = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Photo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Cadre = New System.Windows.Forms.ToolStripMenuItem()
        Me.Theme = New System.Windows.Forms.ToolStripMenuItem()
        Me.Scrapbooking = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filtre = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChangementAutomatique = New System.Windows.Forms.ToolStripMenuItem()
        Me.Fond_PREV = New System.Windows.Forms.ToolStripMenuItem()
        Me.Fond_SUIV = New System.Windows.Forms.ToolStripMenuItem()
        Me.Diaporama = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeNOW = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.PhotoEnPleinÉcranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocaliserLaPhotoSurLeDisqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.LangueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrançaisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeutshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItalianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpanishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AProposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitterToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Dia = New System.Windows.Forms.FolderBrowserDialog()
        Me.tmDiaporama = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmTime
        '
        Me.tmTime.Enabled = True
        Me.tmTime.Interval = 1000
        '
        'ntInc
        '
        Me.ntInc.ContextMenuStrip = Me.ContextMenu1
        Me.ntInc.Text = "ZapWallPaper"
        Me.ntInc.Visible = True
        '
        'ContextMenu1
        '
        Me.ContextMenu1.BackColor = System.Drawing.SystemColors.Control
        Me.ContextMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Options, Me.MAJ_Database, Me.ToolStripMenuItem1, Me.Photo, Me.Cadre, Me.Theme, Me.Scrapbooking, Me.Filtre, Me.ToolStripMenuItem2, Me.ChangementAutomatique, Me.Fond_PREV, Me.Fond_SUIV, Me.Diaporama, Me.ChangeNOW, Me.ToolStripMenuItem3, Me.PhotoEnPleinÉcranToolStripMenuItem, Me.LocaliserLaPhotoSurLeDisqueToolStripMenuItem, Me.ToolStripMenuItem4, Me.LangueToolStripMenuItem, Me.HelpToolStripMenuItem, Me.AProposToolStripMenuItem, Me.QuitterToolStripMenuItem2})
        Me.ContextMenu1.Name = "ContextMenu1"
        Me.ContextMenu1.Size = New System.Drawing.Size(247, 424)
        Me.ContextMenu1.Text = "ZapWallPaper Magick"
        '
        'Options
        '
        Me.Options.Name = "Options"
        Me.Options.Size = New System.Drawing.Size(246, 22)
        Me.Options.Text = "Réglage du programme..."
        '
        'MAJ_Database
        '
        Me.MAJ_Database.Name = "MAJ_Database"
        Me.MAJ_Database.Size = New System.Drawing.Size(246, 22)
        Me.MAJ_Database.Text = "Mise à jour de la base de donnée"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(243, 6)
        '
        'Photo
        '
        Me.Photo.Name = "Photo"
        Me.Photo.Size = New System.Drawing.Size(246, 22)
        Me.Photo.Text = "Photo"
        '
        'Cadre
        '
        Me.Cadre.Name = "Cadre"
        Me.Cadre.Size = New System.Drawing.Size(246, 22)
        Me.Cadre.Text = "Cadre"
        '
        'Theme
        '
        Me.Theme.Name = "Theme"
        Me.Theme.Size = New System.Drawing.Size(246, 22)
        Me.Theme.Text = "Theme"
        '
        'Scrapbooking
        '
        Me.Scrapbooking.Name = "Scrapbooking"
        Me.Scrapbooking.Size = New System.Drawing.Size(246, 22)
        Me.Scrapbooking.Text = "Scrapbooking"
        '
        'Filtre
        '
        Me.Filtre.Name = "Filtre"
        Me.Filtre.Size = New System.Drawing.Size(246, 22)
        Me.Filtre.Text = "Filtre"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(243, 6)
        '
        'ChangementAutomatique
        '
        Me.ChangementAutomatique.Name = "ChangementAutomatique"
        Me.ChangementAutomatique.Size = New System.Drawing.Size(246, 22)
        Me.ChangementAutomatique.Text = "Changement Automatique"
        '
        'Fond_PREV
        '
        Me.Fond_PREV.Name = "Fond_PREV"
        Me.Fond_PREV.Size = New System.Drawing.Size(246, 22)
        Me.Fond_PREV.Text = "Fond d'écran précédent"
        '
        'Fond_SUIV
        '
        Me.Fond_SUIV.Name = "Fond_SUIV"
        Me.Fond_SUIV.Size = New System.Drawing.Size(246, 22)
        Me.Fond_SUIV.Text = "Fond d'écran suivant"
        '
        'Diaporama
        '
        Me.Diaporama.Name = "Diaporama"
        Me.Diaporama.Size = New System.Drawing.Size(246, 22)
        Me.Diaporama.Text = "Fond d'écran diaporama"
        '
        'ChangeNOW
        '
        Me.ChangeNOW.Name = "ChangeNOW"
        Me.ChangeNOW.Size = New System.Drawing.Size(246, 22)
        Me.ChangeNOW.Text = "Changer le fond d'écran"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(243, 6)
        '
        'PhotoEnPleinÉcranToolStripMenuItem
        '
        Me.PhotoEnPleinÉcranToolStripMenuItem.Name = "PhotoEnPleinÉcranToolStripMenuItem"
        Me.PhotoEnPleinÉcranToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.PhotoEnPleinÉcranToolStripMenuItem.Text = "Photo Plein écran"
        '
        'LocaliserLaPhotoSurLeDisqueToolStripMenuItem
        '
        Me.LocaliserLaPhotoSurLeDisqueToolStripMenuItem.Name = "LocaliserLaPhotoSurLeDisqueToolStripMenuItem"
        Me.LocaliserLaPhotoSurLeDisqueToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.LocaliserLaPhotoSurLeDisqueToolStripMenuItem.Text = "Localiser la photo sur le disque"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(243, 6)
        '
        'LangueToolStripMenuItem
        '
        Me.LangueToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem, Me.FrançaisToolStripMenuItem, Me.DeutshToolStripMenuItem, Me.ItalianToolStripMenuItem, Me.SpanishToolStripMenuItem})
        Me.LangueToolStripMenuItem.Name = "LangueToolStripMenuItem"
        Me.LangueToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.LangueToolStripMenuItem.Text = "Language"
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        Me.EnglishToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.EnglishToolStripMenuItem.Text = "English"
        '
        'FrançaisToolStripMenuItem
        '
        Me.FrançaisToolStripMenuItem.Name = "FrançaisToolStripMenuItem"
        Me.FrançaisToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.FrançaisToolStripMenuItem.Text = "French"
        '
        'DeutshToolStripMenuItem
        '
        Me.DeutshToolStripMenuItem.Name = "DeutshToolStripMenuItem"
        Me.DeutshToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.DeutshToolStripMenuItem.Text = "Deutsh"
        '
        'ItalianToolStripMenuItem
        '
        Me.ItalianToolStripMenuItem.Name = "ItalianToolStripMenuItem"
        Me.ItalianToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.ItalianToolStripMenuItem.Text = "Italian"
        '
        'SpanishToolStripMenuItem
        '
        Me.SpanishToolStripMenuItem.Name = "SpanishToolStripMenuItem"
        Me.SpanishToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.SpanishToolStripMenuItem.Text = "Spanish"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AProposToolStripMenuItem
        '
        Me.AProposToolStripMenuItem.Name = "AProposToolStripMenuItem"
        Me.AProposToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.AProposToolStripMenuItem.Text = "About..."
        '
        'QuitterToolStripMenuItem2
        '
        Me.QuitterToolStripMenuItem2.Name = "QuitterToolStripMenuItem2"
        Me.QuitterToolStripMenuItem2.Size = New System.Drawing.Size(246, 22)
        Me.QuitterToolStripMenuItem2.Text = "Quit"
        '
        'Dia
        '
        Me.Dia.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'tmDiaporama
        '
        Me.tmDiaporama.Interval = 5000
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 214)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form3"
        Me.Text = "ZapWallPaper"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ContextMenu1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmTime As System.Windows.Forms.Timer
    Friend WithEvents ntInc As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Options As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitterToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AProposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LangueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrançaisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeutshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItalianToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpanishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Dia As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChangeNOW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangementAutomatique As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Photo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Cadre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Theme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Scrapbooking As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MAJ_Database As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Fond_PREV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Fond_SUIV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Diaporama As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmDiaporama As System.Windows.Forms.Timer
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Filtre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhotoEnPleinÉcranToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocaliserLaPhotoSurLeDisqueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator

End Class
