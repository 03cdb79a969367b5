''' <summary>
''' Exercises wallpaper composition across modes, effects, frames, filters, captions and the monthly
''' calendar. Each test prepares a folder with Installer, creates coloured test images and sets
''' shared flags. It then calls SetWallpaper or a tray or form action and judges the outcome by file
''' existence, an MD5 hash or a sampled pixel colour. Tests that clear b_change_fond_ecran_update
''' run Etapes before looking at the result. Settings changed for one case are set back afterwards,
''' because module-level state carries over between tests.
''' </summary>
Public Class ModesTests

    <Fact>
    Public Sub Sans_filtre_chaque_changement_compose_un_nouveau_fond()
        Dim dossier As String = Installer(3, 1)
        Dim fonds As New List(Of Byte())
        For i As Integer = 1 To 2
            Tray.ChangeNOW.PerformClick()
            ' Each click's WallPaper.bmp is reduced to an MD5 hash; xUnit compares the two byte
            ' arrays by content, so any byte differing between the two compositions passes.
            fonds.Add(Security.Cryptography.MD5.Create().ComputeHash(File.ReadAllBytes(dossier & "WallPaper.bmp")))
        Next

        Assert.NotEqual(fonds(0), fonds(1))
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(5)>
    <InlineData(6)>
    Public Sub Chaque_mode_compose_le_fond(ByVal mode As Integer)
        Dim dossier As String = Installer(1, 1)
        ' Frame, theme, page and filter material all exist before Images_DEF(False) is called.
        Image(FramesFolder & "cadre1.png", 200, 150, Drawing.Color.Gold)
        Theme()
        Image(ScrapFolder & "page1.png", 800, 500, Drawing.Color.Pink)
        Image(ScrapFolder_filtre & "filtre1.png", 400, 250, Drawing.Color.Silver)
        Images_DEF(False)
        b_change_fond_ecran_update = True

        Assert.True(SetWallpaper(ImagesFolder & "photo1.jpg", mode))

        Assert.True(File.Exists(dossier & "WallPaper.jpg"))
    End Sub

    <Fact>
    Public Sub Sans_effet_actif_la_photo_est_composee_telle_quelle()
        Dim dossier As String = Installer(1, 1)
        Image(dossier & "Photo-filtre.png", 400, 300, Drawing.Color.Lime)
        For i As Integer = 1 To NB_Effets
            Effets(i).enable = False
        Next
        b_change_fond_ecran_update = True

        SetWallpaper(ImagesFolder & "photo1.jpg", 2)
        ' Reloading restores the saved enable flags, as the effect test in ReglagesTests shows, so
        ' the effects disabled above stay disabled only for this test.
        ChargerEffets()

        Dim couleur As Drawing.Color = Centre(dossier & "WallPaper.jpg")
        ' Lime is pure green (0, 255, 0), so a centre pixel with green under 130 and blue over 120
        ' shows the filter image was not laid over the photo.
        Assert.True(couleur.B > 120 And couleur.G < 130, couleur.ToString)
    End Sub

    <Fact>
    Public Sub La_legende_garde_tous_ses_mots()
        Dim dossier As String = Installer(1, 0)
        b_change_fond_ecran_update = True

        ImageMagick.Legende_image(ImagesFolder & "photo1.jpg", dossier & "un.png", "ZapWallPaper")
        ImageMagick.Legende_image(ImagesFolder & "photo1.jpg", dossier & "deux.png", "ZapWallPaper Magick")

        Assert.NotEqual(Legende(dossier & "un.png"), Legende(dossier & "deux.png"))
    End Sub

    ' The pixels of one row through the caption, at the bottom of the picture.
    Private Function Legende(ByVal fichier As String) As String
        Using image As New Drawing.Bitmap(fichier)
            ' Only the red channel is kept, ten pixels above the bottom edge; a 3-pixel-wide image
            ' gives a string like "r0,r1,r2," with a trailing comma.
            Return String.Concat(Enumerable.Range(0, image.Width).Select(Function(x) image.GetPixel(x, image.Height - 10).R & ","))
        End Using
    End Function

    <Theory>
    <InlineData(2)>
    <InlineData(3)>
    <InlineData(5)>
    Public Sub Pas_a_pas_chaque_mode_compose_le_fond(ByVal mode As Integer)
        Dim dossier As String = Installer(1, 1)
        Image(FramesFolder & "cadre1.png", 200, 150, Drawing.Color.Gold)
        Image(ScrapFolder & "page1.png", 800, 500, Drawing.Color.Pink)
        Images_DEF(False)
        b_change_fond_ecran_update = False

        SetWallpaper(ImagesFolder & "photo1.jpg", mode)
        Etapes()

        Assert.Single(Bureau(dossier))
    End Sub

    <Fact>
    Public Sub Pas_a_pas_un_filtre_jpg_couvre_la_photo()
        Dim dossier As String = Installer(1, 1)
        Image(ScrapFolder_filtre & "filtre1.jpg", 400, 250, Drawing.Color.Silver)
        Images_DEF(False)
        b_change_fond_ecran_update = False

        SetWallpaper(ImagesFolder & "photo1.jpg", 6)
        Etapes()

        Dim couleur As Drawing.Color = Centre(dossier & "WallPaper.jpg")
        ' Silver is (192, 192, 192), so red above 80 at the centre is taken as the JPEG filter
        ' lying over the photo.
        Assert.True(couleur.R > 80, couleur.ToString)
    End Sub

    <Fact>
    Public Sub Pas_a_pas_le_calendrier_d_un_nouveau_mois_remplace_l_ancien()
        Dim dossier As String = Installer(0, 0)
        Image(dossier & "WallPaper.jpg", 640, 400, Drawing.Color.Gray)
        ' Two blue images named Calendar-resize1 and 2 stand for what the old month leaves; the
        ' check wants red, which only the new month's image carries.
        Image(dossier & "Calendar-resize1.png", 640, 400, Drawing.Color.Blue)
        Image(dossier & "Calendar-resize2.png", 640, 400, Drawing.Color.Blue)
        Directory.CreateDirectory(Folder_Calendrier & "en")
        Image(Folder_Calendrier & "en\" & Format(Date.Today, "yyyy_MM") & ".png", 320, 200, Drawing.Color.Red)
        ' Set to last month so the current month counts as new; in January AddMonths(-1) gives 12.
        OLD_Month = Date.Today.AddMonths(-1).Month
        b_Calendar = True
        b_change_fond_ecran_update = False

        ImageMagick.Ajouter_Calendrier(dossier & "WallPaper.jpg")
        Etapes()

        Dim couleur As Drawing.Color = Centre(dossier & "WallPaper.jpg")
        ' Red above 200 and blue under 60 rules out both the gray base (128, 128, 128) and the
        ' blue old images.
        Assert.True(couleur.R > 200 And couleur.B < 60, couleur.ToString)
    End Sub

    <Fact>
    Public Sub Une_photo_trop_haute_pour_sa_place_en_bas_est_recentree()
        Dim dossier As String = Installer(1, 0)
        ' These shared settings are put back right after SetWallpaper and before the assertion can
        ' throw, so a failing check does not leave them set.
        ResolutionMAX_Photo = "80"
        index_Effet = 4
        Emplacement_Photo = 4
        b_change_fond_ecran_update = True

        SetWallpaper(ImagesFolder & "photo1.jpg", 2)
        ResolutionMAX_Photo = "Auto"
        index_Effet = 0
        Emplacement_Photo = 3

        Using fond As New Drawing.Bitmap(dossier & "WallPaper.jpg")
            Dim milieu As Drawing.Color = fond.GetPixel(Screen_X_Pos + 50, fond.Height \ 2)
            Assert.True(milieu.B > 120 And milieu.R < 80, milieu.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub Une_photo_centree_sur_un_fond_plus_large_reste_au_centre()
        Dim dossier As String = Installer(1, 0)
        ' Orange is (255, 165, 0), so red under 80 at the centre means the photo, not this wide
        ' background, is there.
        Image(WallpapersFolder & "large.jpg", 1200, 300, Drawing.Color.Orange)
        Images_DEF(False)
        b_Stretch_wallpaper = False
        index_Effet = 4
        b_change_fond_ecran_update = True

        SetWallpaper(ImagesFolder & "photo1.jpg", 2)
        b_Stretch_wallpaper = True
        index_Effet = 0

        Dim couleur As Drawing.Color = Centre(dossier & "WallPaper.jpg")
        Assert.True(couleur.B > 120 And couleur.R < 80, couleur.ToString)
    End Sub

    <Fact>
    Public Sub Le_calendrier_du_mois_couvre_le_fond()
        Dim dossier As String = Installer(1, 1)
        Directory.CreateDirectory(Folder_Calendrier & "en")
        Image(Folder_Calendrier & "en\" & Format(Date.Today, "yyyy_MM") & ".png", 320, 200, Drawing.Color.Red)
        b_Calendar = True
        b_change_fond_ecran_update = True

        SetWallpaper(ImagesFolder & "photo1.jpg", 1)

        Using fond As New Drawing.Bitmap(dossier & "WallPaper.jpg")
            Dim centre As Drawing.Color = fond.GetPixel(fond.Width \ 2, fond.Height \ 2)
            Assert.True(centre.R > 200 And centre.G < 60, centre.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub Cocher_les_filtres_active_leur_bouton()
        Installer(1, 0)
        Image(ScrapFolder_filtre & "filtre1.png", 200, 150, Drawing.Color.Silver)
        ChargerScrap_filtres()
        b_Filtre = False
        Dim reglages As New Form2
        reglages.Show()

        Lever(reglages.chk_Filter_All, "Click")

        Assert.True(reglages.btn_ZAP_Filter.Enabled)
        reglages.Close()
    End Sub

    <Fact>
    Public Sub Un_cadre_renomme_garde_son_nom_au_rechargement()
        Installer(1, 0)
        Image(FramesFolder & "cadre1.png", 200, 150, Drawing.Color.Gold)
        Chargerframes()
        Dim reglages As New Form2
        reglages.Show()
        ' Index 1 is read back as Frames(1), so the combo entries line up with the array from
        ' index 1.
        reglages.cmbCadre.SelectedIndex = 1
        reglages.txt_frame_name.Text = "Doré"
        Lever(reglages.chk_frame_enable, "Click")
        reglages.Close()

        Chargerframes()

        Assert.Equal("Doré", Frames(1).Nom)
    End Sub

End Class
