<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class DemarrageTests

    <Fact>
    Public Sub Les_reglages_enregistres_reviennent_au_chargement()
        ' Installer(0, 0) gives a new install with no photos or wallpapers, so only the
        ' configuration file is in play.
        Installer(0, 0)
        t_change = 17
        b_Calendar = False
        Choix_Langue = "it"
        ImagesFolder = "/photos/vacances\"
        Emplacement_Photo = 1
        Sauvegarder_Configuration_Utilisateur()
        ' Each setting gets a different value here, so the asserts can pass only if loading brings
        ' back the saved values.
        t_change = 5
        b_Calendar = True
        Choix_Langue = "en"
        ImagesFolder = Nothing
        Emplacement_Photo = 3

        Charger_Configuration_Utilisateur()

        Assert.Equal(17, t_change)
        Assert.False(b_Calendar)
        Assert.Equal("it", Choix_Langue)
        Assert.Equal("/photos/vacances\", ImagesFolder)
        Assert.Equal(1, Emplacement_Photo)
    End Sub

    <Fact>
    Public Sub L_index_des_photos_retrouve_chaque_photo()
        Installer(0, 0)
        For i As Integer = 1 To 3
            ' These photos come after Installer, which builds no index when it is given zero
            ' photos.
            Image(ImagesFolder & "photo" & i & ".jpg", 400, 300, Drawing.Color.Gray)
        Next

        Sauvegarder_Configuration_Images(ImagesFolder, True)

        Assert.Equal(3, nb_images)
        Dim trouvees As New HashSet(Of String)
        For i As Integer = 1 To 3
            ' Turning backslashes into slashes lets Path.GetFileName split the name from the
            ' folder on a system that uses "/".
            trouvees.Add(Path.GetFileName(Rand_images().Replace("\", "/")))
        Next
        ' Three draws must give three different names, so each photo has to come out exactly once.
        Assert.Equal({"photo1.jpg", "photo2.jpg", "photo3.jpg"}, trouvees.OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub L_ordre_au_hasard_peut_commencer_par_la_derniere_photo()
        Installer(2, 0)
        Dim premieres As New HashSet(Of Integer)
        ' With two photos, thirty rebuilds make it very likely that each one is seen first at
        ' least once if the order is random.
        For i As Integer = 1 To 30
            Sauvegarder_Configuration_Images(ImagesFolder, False)
            premieres.Add(t_image_rnd(1))
        Next

        Assert.Equal(2, premieres.Count)
    End Sub

    <Fact>
    Public Sub Le_premier_demarrage_place_le_dossier_du_programme_dans_les_images()
        Installer(1, 1)
        ' Deleting the per-user configuration makes Load run as on a first start.
        File.Delete(Good_DIR(FileIO.SpecialDirectories.CurrentUserApplicationData) & "ZWPM-Config.xml")

        Lever(Tray, "Load")
        Tray.Actualiser_Affichage_Temps(False)
        Tray.ntInc.Visible = False
        Directory.Delete(Folder_CurrentUser, True)

        Assert.Equal(Good_DIR(FileIO.SpecialDirectories.MyPictures), Folder_ZapWallPaper)
    End Sub

    <Fact>
    Public Sub Un_nouveau_mois_au_demarrage_est_retenu()
        Installer(1, 1)
        ' Load reads the per-user configuration, so the last month is saved there instead of in
        ' the test folder.
        Fich_Config_Utilisateur = Good_DIR(FileIO.SpecialDirectories.CurrentUserApplicationData) & "ZWPM-Config.xml"
        OLD_Month = Date.Today.AddMonths(-1).Month
        b_Change_at_start = False
        b_Calendar = False
        Sauvegarder_Configuration_Utilisateur()

        Lever(Tray, "Load")
        Tray.Actualiser_Affichage_Temps(False)
        Tray.ntInc.Visible = False
        b_Calendar = True
        Directory.Delete(Folder_CurrentUser, True)

        Assert.Equal(Date.Today.Month, OLD_Month)
    End Sub

End Class
