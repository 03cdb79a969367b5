''' <summary>
''' Checks translated interface text. One case switches the language, then reads a tray menu item
''' and the second settings tab. The other copies the German file without the line T19=Hilfe and
''' expects the English "Help" both shown and written back into the copy.
''' </summary>
Public Class LanguesTests

    <Theory>
    <InlineData("de", "Über...", "Hintergrundbild")>
    <InlineData("it", "Informazioni...", "Sfondo")>
    <InlineData("sp", "Acerca de...", "Fondo de pantalla")>
    Public Sub Les_textes_viennent_du_fichier_de_la_langue(ByVal langue As String, ByVal menu As String, ByVal onglet As String)
        Installer(0, 0)

        Tray.Change_langue(langue)
        Dim reglages As New Form2
        reglages.Show()

        Assert.Equal(menu, Tray.AProposToolStripMenuItem.Text)
        Assert.Equal(onglet, reglages.TC.TabPages(1).Text)
        reglages.Close()
    End Sub

    <Fact>
    Public Sub Une_cle_absente_prend_le_texte_anglais_et_l_ecrit()
        Dim dossier As String = Installer(0, 0)
        Dim fichier As String = dossier & "Other/Lang/zwpm-Deutsh.ini"
        Directory.CreateDirectory(dossier & "Other/Lang")
        File.WriteAllLines(fichier, File.ReadAllLines(exedir & "Other/Lang/zwpm-Deutsh.ini").Where(Function(ligne) ligne <> "T19=Hilfe"))
        ' Reassigned only after the original file has been read through the old exedir, so
        ' Change_langue then finds the copy.
        exedir = dossier

        Tray.Change_langue("de")

        Assert.Equal("Help", Tray.HelpToolStripMenuItem.Text)
        Assert.Contains("T19=Help", File.ReadAllLines(fichier))
    End Sub

End Class
