''' <summary>
''' Checks the INI helpers and the final wallpaper placement: defaults written on read, a frame's
''' settings rewritten in place, and a composed photo ending as the only listed WallPaper.bmp.
''' </summary>
Public Class WindowsTests

    <Fact>
    Public Sub Une_cle_absente_donne_sa_valeur_par_defaut_et_l_ecrit()
        Dim fichier As String = Installer(0, 0) & "zwpm-test.ini"

        ' Reading with a default also writes it, so the plain read below finds it, while the
        ' untouched key T01 gives an empty string.
        Assert.Equal("Défaut", ModINI.lireINI_DEF(fichier, "BTN", "T00", "Défaut"))

        Assert.Equal("Défaut", ModINI.lireINI(fichier, "BTN", "T00"))
        Assert.Equal("", ModINI.lireINI(fichier, "BTN", "T01"))
    End Sub

    <Fact>
    Public Sub Les_reglages_d_un_cadre_reviennent_de_son_ini()
        Dim fichier As String = Installer(0, 0) & "cadre.ini"
        ReDim Frames(1)
        Frames(1).enable = False
        Frames(1).Nom = "Or"
        Frames(1).C = 12
        ModINI.Enregistrer_Paramètres_Frame(fichier, 1)
        Frames(1).Nom = "Argent"
        ' Saving twice must rewrite the N line rather than add one.
        ModINI.Enregistrer_Paramètres_Frame(fichier, 1)

        Assert.Equal("False", ModINI.lireINI(fichier, "Frame", "E"))
        Assert.Equal("Argent", ModINI.lireINI(fichier, "Frame", "N"))
        Assert.Equal("12", ModINI.lireINI(fichier, "Frame", "C"))
        Assert.Single(File.ReadAllLines(fichier), Function(ligne) ligne.StartsWith("N="))
    End Sub

    <Fact>
    Public Sub Une_photo_composee_est_posee_sur_le_bureau()
        Dim dossier As String = Installer(3, 1)
        b_change_fond_ecran_update = True

        Assert.True(SetWallpaper(ImagesFolder & "photo1.jpg", 2))
        Assert.True(File.Exists(dossier & "WallPaper.jpg"))
        SetWallpaper_temp()

        ' Bureau reports paths with forward slashes.
        Assert.Equal({(dossier & "WallPaper.bmp").Replace("\", "/")}, Bureau(dossier))
    End Sub

End Class
