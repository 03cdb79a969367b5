Imports Microsoft.Win32

Public Class ReglagesTests

    ''' <summary>
    ''' Form2 is shown before its tab is selected; callers pass the index of the tab whose controls
    ''' they drive, 0 to 6 across these tests.
    ''' </summary>
    Private Function Reglages(ByVal onglet As Integer) As Form2
        Dim fenetre As New Form2
        fenetre.Show()
        fenetre.TC.SelectedIndex = onglet
        Return fenetre
    End Function

    <Fact>
    Public Sub OK_enregistre_les_reglages()
        Installer(1, 1)
        b_JouerSon = False
        Dim fenetre As Form2 = Reglages(0)

        Lever(fenetre.chkJouerSon, "Click")
        fenetre.btnSet.PerformClick()

        ' Cleared again before reloading, so True can only come from what the OK button saved.
        b_JouerSon = False
        Charger_Configuration_Utilisateur()
        Assert.True(b_JouerSon)
    End Sub

    <Fact>
    Public Sub Le_demarrage_avec_Windows_ecrit_puis_retire_la_cle_Run()
        Installer(0, 0)
        b_Autostart = False
        Dim fenetre As Form2 = Reglages(0)
        ' The per-user Run key: the first click must store the executable path under the product
        ' name, and the second must remove it, so GetValue then returns Nothing.
        Dim cle As String = "Software\Microsoft\Windows\CurrentVersion\Run"

        Lever(fenetre.chkAutoStart, "Click")
        Assert.Equal(Application.ExecutablePath, Registry.CurrentUser.OpenSubKey(cle).GetValue(Application.ProductName))
        Lever(fenetre.chkAutoStart, "Click")
        Assert.Null(Registry.CurrentUser.OpenSubKey(cle).GetValue(Application.ProductName))
        fenetre.Close()
    End Sub

    <Fact>
    Public Sub Chaque_case_au_hasard_regle_son_propre_ordre()
        Installer(1, 1)
        b_AutoAleatoire = True
        b_AutoAleatoire_Fond = True
        Dim fenetre As Form2 = Reglages(1)

        ' Only the wallpaper box's flag may change; b_AutoAleatoire must stay True until its own
        ' box is clicked.
        Lever(fenetre.chkAleatoire_wallpaper, "Click")
        Assert.False(b_AutoAleatoire_Fond)
        Assert.True(b_AutoAleatoire)
        Lever(fenetre.chkAleatoire, "Click")
        Assert.False(b_AutoAleatoire)
        fenetre.Close()
        ' Both flags are shared state and are put back to True for later tests.
        b_AutoAleatoire = True
        b_AutoAleatoire_Fond = True
    End Sub

    <Fact>
    Public Sub Le_fond_choisi_est_applique_avec_son_filtre()
        Dim dossier As String = Installer(1, 1)
        Dim fenetre As Form2 = Reglages(1)
        fenetre.VSB_Wallpaper.Value = 1

        ' The negate box is clicked before the apply button so the wallpaper is composed with that
        ' filter; the flag is cleared at the end because it stays set across tests.
        Lever(fenetre.chkNegate_wallpaper, "Click")
        fenetre.btn_ZAP_Fond.PerformClick()
        fenetre.Close()

        Assert.Single(Bureau(dossier))
        Using fond As New Drawing.Bitmap(dossier & "WallPaper.jpg")
            Dim centre As Drawing.Color = fond.GetPixel(fond.Width \ 2, fond.Height \ 2)
            Assert.True(centre.R < 100 And centre.B > 180, centre.ToString)
        End Using
        b_Filtre_NE_wallpaper = False
    End Sub

    <Fact>
    Public Sub La_photo_choisie_est_appliquee()
        Dim dossier As String = Installer(2, 1)
        Dim fenetre As Form2 = Reglages(2)
        ' Scroll value 2 selects the photo stored as Img2 in xFile_image, which Photo_Display must
        ' then hold.
        fenetre.VSB_Photo.Value = 2

        fenetre.btn_ZAP_Photo.PerformClick()
        fenetre.Close()

        Assert.Single(Bureau(dossier))
        Assert.Equal(xFile_image.GetElementValue("xml/Chemin", "Img2", 0), Photo_Display)
    End Sub

    <Fact>
    Public Sub L_activation_d_un_effet_est_enregistree()
        Installer(1, 1)
        Dim fenetre As Form2 = Reglages(2)
        ' Combo index 4 corresponds to Effets(4), which is checked after a reload.
        fenetre.cmbEffets.SelectedIndex = 4

        Lever(fenetre.chk_Effet_enable, "Click")
        fenetre.Close()

        ' Forced False in memory so that only the saved value can make it True again.
        Effets(4).enable = False
        ChargerEffets()
        Assert.True(Effets(4).enable)
    End Sub

    <Fact>
    Public Sub Les_reglages_d_une_page_de_scrapbooking_vont_dans_son_ini()
        Installer(1, 1)
        Image(ScrapFolder & "page1.png", 800, 500, Drawing.Color.Pink)
        ChargerScrap()
        Dim fenetre As Form2 = Reglages(5)
        ' Index 1 is page1.png; its settings land in page1.ini beside it, in section Scrap, with
        ' keys N and X holding the typed name and the 40.
        fenetre.cmbScrap.SelectedIndex = 1
        fenetre.txt_Scrapbooking_Name.Text = "Été"
        fenetre.txt_Scrapbooking_X.Text = "40"

        Lever(fenetre.chk_Scrapbooking_enable, "Click")
        fenetre.Close()

        Assert.Equal("Été", ModINI.lireINI(ScrapFolder & "page1.ini", "Scrap", "N"))
        Assert.Equal("40", ModINI.lireINI(ScrapFolder & "page1.ini", "Scrap", "X"))
    End Sub

    <Fact>
    Public Sub Apres_un_enregistrement_la_liste_des_cadres_designe_les_memes_cadres()
        Installer(1, 0)
        ' Two frames, one in a subfolder, with b_Frame_rnd set. Entry 1 is expected to be
        ' zebre.png, and the unedited ane.png must keep its file name as N and C at 0, so the
        ' edits cannot have moved onto the other frame.
        Image(FramesFolder & "zebre.png", 200, 150, Drawing.Color.Gold)
        Directory.CreateDirectory(FramesFolder & "sous")
        Image(FramesFolder & "sous\ane.png", 200, 150, Drawing.Color.Gray)
        b_Frame_rnd = True
        Chargerframes()
        Dim fenetre As Form2 = Reglages(3)
        fenetre.cmbCadre.SelectedIndex = 1
        fenetre.txt_frame_name.Text = "Or"
        fenetre.txt_frame_frame.Text = "40"

        ' Two clicks leave the enable box as it was while still causing the saves checked below.
        Lever(fenetre.chk_frame_enable, "Click")
        Lever(fenetre.chk_frame_enable, "Click")
        fenetre.Close()
        b_Frame_rnd = False

        Assert.Equal("Or", ModINI.lireINI(FramesFolder & "zebre.ini", "Frame", "N"))
        Assert.Equal("40", ModINI.lireINI(FramesFolder & "zebre.ini", "Frame", "C"))
        Assert.Equal("ane", ModINI.lireINI(FramesFolder & "sous\ane.ini", "Frame", "N"))
        Assert.Equal("0", ModINI.lireINI(FramesFolder & "sous\ane.ini", "Frame", "C"))
    End Sub

    <Fact>
    Public Sub Le_cadre_mesure_la_photo_qu_il_encadre()
        Dim dossier As String = Installer(1, 1)
        Image(FramesFolder & "cadre1.png", 200, 150, Drawing.Color.Gold)
        Chargerframes()
        b_Cadre = True
        Dim fenetre As Form2 = Reglages(3)
        ' s_image names a file the test never creates, yet exactly one Bureau entry is expected.
        s_image = dossier & "effacee.jpg"

        fenetre.btn_ZAP_Frame.PerformClick()
        fenetre.Close()
        b_Cadre = False

        Assert.Single(Bureau(dossier))
    End Sub

    <Fact>
    Public Sub Les_cases_d_un_filtre_sont_enregistrees_dans_son_ini()
        Installer(1, 1)
        Image(ScrapFolder_filtre & "filtre1.png", 400, 250, Drawing.Color.Silver)
        ChargerScrap_filtres()
        Dim fenetre As Form2 = Reglages(6)
        fenetre.cmbFilter.SelectedIndex = 1

        ' One click each on enable and mode; both E and F must then read "False" in filtre1.ini.
        Lever(fenetre.chk_Filter_enable, "Click")
        Lever(fenetre.chk_Mode_Filtre, "Click")
        fenetre.Close()

        Assert.Equal("False", ModINI.lireINI(ScrapFolder_filtre & "filtre1.ini", "Scrap", "E"))
        Assert.Equal("False", ModINI.lireINI(ScrapFolder_filtre & "filtre1.ini", "Scrap", "F"))
    End Sub

    <Fact>
    Public Sub Un_filtre_renomme_est_enregistre_et_applique()
        Dim dossier As String = Installer(1, 1)
        Image(ScrapFolder_filtre & "filtre1.png", 400, 250, Drawing.Color.Silver)
        ChargerScrap_filtres()
        b_Filtre = True
        Dim fenetre As Form2 = Reglages(6)
        ' Photo 1 and filter 1 are selected with b_Filtre True, and the renamed filter must be
        ' saved and at least one Bureau entry produced.
        fenetre.VSB_Photo.Value = 1
        fenetre.cmbFilter.SelectedIndex = 1
        fenetre.txt_Filter_Name.Text = "Brume"

        fenetre.btn_ZAP_Filter.PerformClick()
        fenetre.Close()

        Assert.Equal("Brume", ModINI.lireINI(ScrapFolder_filtre & "filtre1.ini", "Scrap", "N"))
        Assert.NotEmpty(Bureau(dossier))
    End Sub

    <Fact>
    Public Sub L_apercu_d_un_theme_est_refait()
        Installer(1, 1)
        Dim dossier As String = Theme()
        ChargerThemes()
        Dim fenetre As Form2 = Reglages(4)
        fenetre.cmbTheme.SelectedIndex = 1

        fenetre.btn_ZAP_Theme_MINI.PerformClick()
        fenetre.Close()

        Using apercu As New Drawing.Bitmap(dossier & "screen.jpg")
            ' The regenerated screen.jpg in the folder Theme returned must measure 350 by 280.
            Assert.Equal(New Drawing.Size(350, 280), apercu.Size)
        End Using
    End Sub

    <Fact>
    Public Sub Un_apercu_sans_theme_choisi_rend_la_photo_et_le_calendrier()
        Dim dossier As String = Installer(1, 1)
        Theme()
        ChargerThemes()
        Image(dossier & "WallPaper.bmp", 640, 400, Drawing.Color.Gray)
        b_Calendar = True
        Dim fenetre As Form2 = Reglages(4)
        ' The photo path is kept to show that the preview leaves s_image and b_Calendar untouched.
        Dim photo As String = s_image
        ' What a choice made with the keyboard leaves under Mono, or a name typed in the box.
        fenetre.cmbTheme.SelectedIndex = -1

        fenetre.btn_ZAP_Theme_MINI.PerformClick()
        fenetre.Close()

        Assert.True(b_Calendar)
        Assert.Equal(photo, s_image)
    End Sub

    <Fact>
    Public Sub A_propos_montre_la_version_et_la_description()
        Installer(0, 0)
        Dim fenetre As New About
        fenetre.Show()

        ' The title is the product name, a dash and the full assembly version string; the
        ' description comes from Lang_Message(12).
        Assert.Equal("ZapWallPaper Magick - " & Global.ZWPMagick.My.MyProject.Application.Info.Version.ToString, fenetre.Label_Nom.Text)
        Assert.Equal(Lang_Message(12), fenetre.Label_Description.Text)
        fenetre.btn_OK.PerformClick()
        ' OK must hide the window.
        Assert.False(fenetre.Visible)
    End Sub

End Class
