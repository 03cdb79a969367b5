''' <summary>
''' Drives the tray. Each test prepares a folder with Installer and sets shared flags, then clicks
''' tray menu items or raises timer Tick events through Lever. It then counts the entries Bureau
''' reports for that folder, or checks the image and text left behind. Flags changed for a case are
''' set back afterwards, since they are shared between tests.
''' </summary>
Public Class TrayTests

    <Fact>
    Public Sub Le_premier_demarrage_pose_le_fond_par_defaut_puis_un_fond_compose()
        Dim dossier As String = Installer(3, 1)

        Tray.INITIALISATION_ZAPWALLPAPER()

        ' Two entries are expected from a first start: the default wallpaper, then a composed one.
        Assert.Equal(2, Bureau(dossier).Length)
        Assert.True(File.Exists(dossier & "WallPaper.jpg"))
        Assert.True(Tray.ntInc.Visible)
        ' Hiding the icon closes its balloon while the display is there: Mono would close it when the
        ' icon is finalized, after the display has gone, and crash the run.
        Tray.ntInc.Visible = False
    End Sub

    <Fact>
    Public Sub Le_minuteur_change_le_fond_d_un_coup_a_l_echeance()
        Dim dossier As String = Installer(3, 1)
        b_AutoChangement = True
        b_OneShot = True
        t_change = 1
        Tray.Actualiser_Affichage_Temps(False)

        ' With t_change at 1 and b_OneShot set, 61 ticks must yield a single Bureau entry and
        ' reset the tooltip to the ~1 min countdown.
        For i As Integer = 1 To 61
            Lever(Tray.tmTime, "Tick")
        Next

        Assert.Single(Bureau(dossier))
        Assert.Equal(Lang_Form3(22) & " ~1 min", Tray.ntInc.Text)
    End Sub

    <Fact>
    Public Sub Le_minuteur_pas_a_pas_pose_le_fond_quand_les_etapes_sont_faites()
        Dim dossier As String = Installer(3, 1)
        ' The resize and the effect run at once; the composite and the calendar are the steps.
        Directory.CreateDirectory(Folder_Calendrier & "en")
        Image(Folder_Calendrier & "en\" & Format(Date.Today, "yyyy_MM") & ".png", 320, 200, Drawing.Color.Red)
        b_Calendar = True
        Tray.ChangeNOW.PerformClick()
        b_AutoChangement = True
        b_OneShot = False
        t_change = 1
        Tray.Actualiser_Affichage_Temps(False)
        Dim etapes As Boolean = False

        ' The first entry comes from the click above. The loop stops as soon as a second entry
        ' appears, at most after 2000 ticks, and records whether the tooltip ever showed the step
        ' progress prefix.
        For i As Integer = 1 To 2000
            Lever(Tray.tmTime, "Tick")
            etapes = etapes Or Tray.ntInc.Text.StartsWith("ZapWallPaper Magick (")
            If Bureau(dossier).Length = 2 Then Exit For
        Next

        Assert.True(etapes)
        Assert.Equal(2, Bureau(dossier).Length)
    End Sub

    <Fact>
    Public Sub Une_etape_qui_ne_demarre_pas_quitte_la_file()
        Dim dossier As String = Installer(0, 0)
        Directory.CreateDirectory(dossier & "App")
        ' An empty convert.exe cannot be started as a program, so the queued step fails to launch
        ' and must leave the count at 0.
        File.WriteAllText(dossier & "App/convert.exe", "")
        exedir = dossier
        b_change_fond_ecran_update = False
        ImageMagick.Masque_Noir(10, 10)

        exec_prog()

        Assert.Equal(0, nb_change_fond_ecran)
    End Sub

    <Fact>
    Public Sub La_photo_qui_suit_un_portrait_n_est_pas_sautee()
        Installer(5, 0)
        b_AutoAleatoire = False
        b_Portrait = False
        ' Img2 is rewritten 300 by 400, taller than wide; starting from index 1, the click must
        ' land on Img3.
        Image(xFile_image.GetElementValue("xml/Chemin", "Img2", 0), 300, 400, Drawing.Color.Gray)
        s_image_index = 1

        Tray.ChangeNOW.PerformClick()
        b_AutoAleatoire = True
        b_Portrait = True

        Assert.Equal(xFile_image.GetElementValue("xml/Chemin", "Img3", 0), s_image)
    End Sub

    <Fact>
    Public Sub Les_archives_reviennent_sur_le_bureau()
        Dim dossier As String = Installer(3, 1)
        b_save = True
        For i As Integer = 1 To 3
            Tray.ChangeNOW.PerformClick()
        Next
        Dim actuel As Byte() = File.ReadAllBytes(dossier & "WallPaper.bmp")

        Tray.Fond_PREV.PerformClick()

        ' Going back must add a fourth entry with different bytes; one slideshow tick adds a
        ' fifth, and a second click stops its timer.
        Assert.Equal(4, Bureau(dossier).Length)
        Assert.NotEqual(actuel, File.ReadAllBytes(dossier & "WallPaper.bmp"))
        Lever(Tray.Diaporama, "Click")
        Assert.True(Tray.tmDiaporama.Enabled)
        Lever(Tray.tmDiaporama, "Tick")
        Assert.Equal(5, Bureau(dossier).Length)
        Lever(Tray.Diaporama, "Click")
        Assert.False(Tray.tmDiaporama.Enabled)
    End Sub

    <Fact>
    Public Sub La_photo_en_plein_ecran_couvre_l_ecran()
        Dim dossier As String = Installer(1, 1)
        Tray.ChangeNOW.PerformClick()

        Tray.PhotoEnPleinÉcranToolStripMenuItem.PerformClick()

        Assert.Equal(2, Bureau(dossier).Length)
        Using fond As New Drawing.Bitmap(dossier & "WallPaper.jpg")
            Assert.Equal(Screen.PrimaryScreen.Bounds.Width, fond.Width)
        End Using
    End Sub

    <Fact>
    Public Sub Recharger_la_base_compte_les_nouvelles_photos()
        Installer(2, 1)
        Image(ImagesFolder & "photo3.jpg", 500, 300, Drawing.Color.Olive)

        Tray.MAJ_Database.PerformClick()

        ' The two photos from Installer(2, 1) plus the new one give 3.
        Assert.Equal(3, nb_images)
    End Sub

End Class
