' Fills the settings form's controls from shared settings, counts and localized string tables, and
' writes some choices back. Afficher_Options copies folder paths, captions and flags into the
' controls, enables dependent check boxes, and positions the two preview scroll bars. It then
' rebuilds each combo list through the MAJ_cmb_ helpers and ends with MAJ_Bouton_ZAP. Each helper
' resizes a shared array to its count, lists entry names after a caption item at index 0, clamps
' the saved index and refreshes its group caption with the counts. Event handlers write the
' autostart flag, the resolution limits and a newly chosen wallpaper folder back to the shared
' state.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

#Region "Affiche options Form 2"

    ''' <summary>
    ''' Steps run in a fixed order inside one Try, so an exception, such as an out-of-range
    ''' SelectedIndex, skips every later step. Controls not yet reached keep their previous values,
    ''' and the error is shown only when b_debug is on.
    ''' </summary>
    Private Sub Afficher_Options()
        Try
            chk_debug.Checked = b_debug
            Me.txt_DIR_Frame_1.Text = FramesFolder
            Me.txt_DIR_Frame_2.Text = FramesFolder_perso
            Me.txt_DIR_Theme_1.Text = ThemesFolder
            Me.txt_DIR_Theme_2.Text = ThemesFolder_perso
            Me.txt_DIR_Scrap_1.Text = ScrapFolder
            Me.txt_DIR_Scrap_2.Text = ScrapFolder_perso
            Me.txt_DIR_Filter_1.Text = ScrapFolder_filtre
            Me.txt_DIR_Filter_2.Text = ScrapFolder_filtre_perso

            ' Tab captions come from Lang_Form2 by fixed index. The order is not sequential: tab 6
            ' uses entry 37, which also opens the filter group caption built below.
            Me.TC.TabPages(0).Text = Lang_Form2(33)
            Me.TC.TabPages(1).Text = Lang_Form2(35)
            Me.TC.TabPages(2).Text = Lang_Form2(36)
            Me.TC.TabPages(3).Text = Lang_Form2(38)
            Me.TC.TabPages(4).Text = Lang_Form2(39)
            Me.TC.TabPages(5).Text = Lang_Form2(40)
            Me.TC.TabPages(6).Text = Lang_Form2(37)

            btn_help.Text = Lang_Form3(19)
            btnSet.Text = Lang_Bouton(2)

            chkAutoStart.Text = Lang_Form2(0)
            chkStartMin.Text = Lang_Form2(1)
            chk_InfoBull.Text = Lang_Form2(60)
            chkAutoChangement.Text = Lang_Form2(4)
            chk_change_at_start.Text = Lang_Form2(18)
            chk_OneShot.Text = Lang_Form2(65)

            Label_Temps.Text = Lang_Form2(5)
            chkJouerSon.Text = Lang_Form2(8)
            chk_save_last_wallpaper.Text = Lang_Form2(42)
            lbl_level_process.Text = Lang_Form2(61)
            chk_calendar.Text = Lang_Form2(67)
            chk_wallpaper_DEF.Text = Lang_Form2(68)


            ' Each group caption has the form "label (count) + label (count) + label (count)". For
            ' example, NB_Fonds = 12, Effets_Actif(NB_Effets) = 3 and nb_images = 40 give "… (12)
            ' + … (3) + … (40)". The same strings are rebuilt by the MAJ_cmb_ helpers, so a format
            ' change must be made in both places.
            chk_Effet.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ") + " & Lang_Form2(20) & " (" & nb_images & ")"
            lbl_effets_photo.Text = Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ")"
            chk_Frames_All.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form2(22) & " (" & NB_Frames & ") + " & Lang_Form2(20) & " (" & nb_images & ")"
            chk_Theme_All.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form2(23) & " (" & NB_Themes & ") + " & Lang_Form2(20) & " (" & nb_images & ")"
            chk_Scrapbooking_All.Text = Lang_Form2(40) & " (" & NB_Scrap & ") + " & Lang_Form2(20) & " (" & nb_images & ")"
            chk_Filter_All.Text = Lang_Form2(37) & " (" & NB_Scrap_filtres & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

            chkDossierFondSousRep.Text = Lang_Form2(32)
            btn_localiser_wallpaper.Text = Lang_Form2(11)
            chkAleatoire_wallpaper.Text = Lang_Form2(19)
            chk_Stretch_wallpaper.Text = Lang_Form2(26)
            chkNoirBlanc_wallpaper.Text = Lang_Form2(25)
            chkOilPaint_wallpaper.Text = Lang_Form2(57)
            cmb_Oil.Text = val_oil
            cmb_Gamma.Text = val_gamma

            chkDossierPhotoSousRep.Text = Lang_Form2(32)
            btn_localiser.Text = Lang_Form2(11)
            chkAleatoire.Text = Lang_Form2(19)
            lbl_Photo_Size.Text = Lang_Form2(7)
            chk_Portrait.Text = Lang_Form2(24)


            chk_Effet_enable.Text = Lang_Bouton(3)

            lbl_Frame_Frame.Text = Lang_Form2(22)
            lbl_Frame_Size.Text = Lang_Form2(7)
            chk_frame_enable.Text = Lang_Bouton(3)
            chk_Frame_rnd.Text = Lang_Form2(19)
            chk_RotateFrame.Text = Lang_Form2(66)


            lbl_Theme_Name.Text = Lang_Form2(27)
            lbl_Theme_Size.Text = Lang_Form2(7)
            lbl_Theme_Frame.Text = Lang_Form2(22)
            lbl_Theme_Img1.Text = Lang_Form2(28) & " 1"
            lbl_Theme_Img2.Text = Lang_Form2(28) & " 2"
            lbl_Theme_Img3.Text = Lang_Form2(28) & " 3"
            chk_Theme_enable.Text = Lang_Bouton(3)
            chk_Theme_rnd.Text = Lang_Form2(19)

            lbl_Scrap_Name.Text = Lang_Form2(27)
            lbl_Scrap_W.Text = Lang_Form2(12)
            lbl_Scrap_H.Text = Lang_Form2(13)
            lbl_Scrap_Size.Text = Lang_Form2(14)
            chk_Scrapbooking_enable.Text = Lang_Bouton(3)
            chk_Scrap_rnd.Text = Lang_Form2(19)

            lbl_Filter_Name.Text = Lang_Form2(27)
            chk_Filter_enable.Text = Lang_Bouton(3)
            chk_Filter_rnd.Text = Lang_Form2(19)

            chkAutoStart.Checked = b_Autostart
            chkStartMin.Checked = b_StartMin
            chk_InfoBull.Checked = b_infobull
            chkAutoChangement.Checked = b_AutoChangement
            chk_change_at_start.Checked = b_Change_at_start
            chk_OneShot.Checked = b_OneShot

            chkAleatoire_wallpaper.Checked = b_AutoAleatoire_Fond
            chkAleatoire.Checked = b_AutoAleatoire

            ' Forces the interval to at least 1 and writes that back to the shared value, so 0 or
            ' -5 is both shown and kept as 1.
            If t_change <= 0 Then t_change = 1
            ComboBox_Temps.Text = t_change

            chk_save_last_wallpaper.Checked = b_save
            ComboBox_wallpaper_save.Text = save_max

            chkJouerSon.Checked = b_JouerSon

            chk_calendar.Checked = b_Calendar
            chk_wallpaper_DEF.Checked = b_Wallpaper_DEF


            ' Clearing first stops repeated calls from duplicating the entries. With three items,
            ' niv_process must be 0 to 2; any other value makes SelectedIndex throw and ends the
            ' method in the Catch.
            cmb_level_process.Items.Clear()
            cmb_level_process.Items.Add(Lang_Form2(62))
            cmb_level_process.Items.Add(Lang_Form2(63))
            cmb_level_process.Items.Add(Lang_Form2(64))
            cmb_level_process.SelectedIndex = niv_process

            chkOilPaint_wallpaper.Checked = b_Filtre_OP_wallpaper

            chk_Effet.Checked = b_Effet
            cmb_Screen_Bordure_X.Text = Screen_X_Pos
            cmb_Screen_Bordure_Y.Text = Screen_Y_Pos

            chk_Portrait.Checked = b_Portrait

            chk_Frames_All.Checked = b_Cadre
            ' This is provisional, because MAJ_Bouton_ZAP at the end recomputes the button from
            ' both the flag and NB_Frames.
            btn_ZAP_Frame.Enabled = b_Cadre
            chk_frames_1.Checked = b_frames_defaut
            chk_frames_2.Checked = b_frames_perso

            ' The default and personal folder boxes stay usable only while the group box is
            ' checked. Their Checked values are set just before this, so they still show the saved
            ' choice when disabled. Themes, scrapbooking and filters follow the same pattern
            ' below.
            If chk_Frames_All.Checked = True Then
                chk_frames_1.Enabled = True
                chk_frames_2.Enabled = True
            Else
                chk_frames_1.Enabled = False
                chk_frames_2.Enabled = False
            End If

            chk_NB_frame.Checked = b_NB_Frame
            chk_Frame_rnd.Checked = b_Frame_rnd
            chk_RotateFrame.Checked = b_RotateFrame

            chk_Theme_All.Checked = b_Theme
            chk_themes_1.Checked = b_themes_defaut
            chk_themes_2.Checked = b_themes_perso

            If chk_Theme_All.Checked = True Then
                chk_themes_1.Enabled = True
                chk_themes_2.Enabled = True
            Else
                chk_themes_1.Enabled = False
                chk_themes_2.Enabled = False
            End If

            chk_NB_theme.Checked = b_NB_theme
            chk_Theme_rnd.Checked = b_Theme_rnd

            chk_Scrapbooking_All.Checked = b_Scrap
            btn_ZAP_Scrap.Enabled = b_Scrap
            chk_scrapbooking_1.Checked = b_scrapbooking_defaut
            chk_scrapbooking_2.Checked = b_scrapbooking_perso

            If chk_Scrapbooking_All.Checked = True Then
                chk_scrapbooking_1.Enabled = True
                chk_scrapbooking_2.Enabled = True
            Else
                chk_scrapbooking_1.Enabled = False
                chk_scrapbooking_2.Enabled = False
            End If
            chk_NB_scrap.Checked = b_NB_scrap
            chk_Scrap_rnd.Checked = b_Scrap_rnd

            chk_Filter_All.Checked = b_Filtre
            btn_ZAP_Filter.Enabled = b_Filtre
            chk_filter_1.Checked = b_scrapbooking_filtres
            chk_filter_2.Checked = b_scrapbooking_filtres_perso

            If chk_Filter_All.Checked = True Then
                chk_filter_1.Enabled = True
                chk_filter_2.Enabled = True
            Else
                chk_filter_1.Enabled = False
                chk_filter_2.Enabled = False
            End If
            chk_NB_filter.Checked = b_NB_filtre
            chk_Filter_rnd.Checked = b_Filtre_rnd


            ' **************************************************************************************************************
            ' Wallpaper
            ' **************************************************************************************************************
            txtpath_fond.Text = WallpapersFolder
            chkDossierFondSousRep.Checked = b_DossierFondSousRep

            chk_Stretch_wallpaper.Checked = b_Stretch_wallpaper
            chkNoirBlanc_wallpaper.Checked = b_Filtre_NB_wallpaper
            chkGamma_wallpaper.Checked = b_Filtre_GA_wallpaper
            chkNegate_wallpaper.Checked = b_Filtre_NE_wallpaper

            ' The scroll range is 0 to NB_Fonds. The value drops to 0 before the saved index is
            ' applied, and that index is used only when it lies from 1 to NB_Fonds. For example,
            ' s_wallpaper_index = 15 with NB_Fonds = 10 leaves 0.
            VSB_Wallpaper.Maximum = NB_Fonds
            VSB_Wallpaper.Minimum = 0
            VSB_Wallpaper.Value = 0
            If s_wallpaper_index > 0 And s_wallpaper_index <= NB_Fonds Then VSB_Wallpaper.Value = s_wallpaper_index
            Afficher_Miniature_Fond(VSB_Wallpaper.Value)
            cmbResolutionMAX_Photo.Text = ResolutionMAX_Photo

            txtPath.Text = ImagesFolder
            chkDossierPhotoSousRep.Checked = b_DossierPhotoSousRep

            VSB_Photo.Maximum = nb_images
            VSB_Photo.Minimum = 0
            VSB_Photo.Value = 0
            If s_image_index > 0 And s_image_index <= nb_images Then VSB_Photo.Value = s_image_index
            Afficher_Miniature_Photo(VSB_Photo.Value)

            ' The Text set here is then replaced. MAJ_cmb_Emplacement_Photo rebuilds the items and
            ' selects by index, so Emplacement_Photo decides the final selection.
            cmb_Emplacement_Photo.Text = Emplacement_Photo
            MAJ_cmb_Emplacement_Photo()

            MAJ_cmb_Effets()


            cmbResolutionMAX_Frame.Text = ResolutionMAX_Frame
            MAJ_cmb_Frame()

            cmbResolutionMAX_Theme.Text = ResolutionMAX_Theme
            MAJ_cmb_Theme()

            MAJ_cmb_Scrapbooking()

            MAJ_cmb_Filtre()

            ' This runs last so that the count-based enabling overrides the flag-only states
            ' assigned earlier.
            MAJ_Bouton_ZAP()

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each ZAP button is enabled only when its collection holds at least one entry and its group
    ''' flag is set. For example, NB_Frames = 0 disables btn_ZAP_Frame even when b_Cadre is True.
    ''' btn_ZAP_Theme gets its state only here.
    ''' </summary>
    Private Sub MAJ_Bouton_ZAP()
        Try

            If NB_Frames > 0 Then
                btn_ZAP_Frame.Enabled = b_Cadre
            Else
                btn_ZAP_Frame.Enabled = False
            End If

            If NB_Themes > 0 Then
                btn_ZAP_Theme.Enabled = b_Theme
            Else
                btn_ZAP_Theme.Enabled = False
            End If

            If NB_Scrap > 0 Then
                btn_ZAP_Scrap.Enabled = b_Scrap
            Else
                btn_ZAP_Scrap.Enabled = False
            End If

            If NB_Scrap_filtres > 0 Then
                btn_ZAP_Filter.Enabled = b_Filtre
            Else
                btn_ZAP_Filter.Enabled = False
            End If

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The list holds six localized placements, and entry 30 is the same caption used for item 0 of
    ''' the other combos. Emplacement_Photo must be 0 to 5, otherwise the selection throws and the
    ''' error is only shown in debug mode.
    ''' </summary>
    Private Sub MAJ_cmb_Emplacement_Photo()
        Try
            cmb_Emplacement_Photo.Items.Clear()
            cmb_Emplacement_Photo.Items.Add(Lang_Form2(30))
            cmb_Emplacement_Photo.Items.Add(Lang_Form2(43))
            cmb_Emplacement_Photo.Items.Add(Lang_Form2(44))
            cmb_Emplacement_Photo.Items.Add(Lang_Form2(45))
            cmb_Emplacement_Photo.Items.Add(Lang_Form2(46))
            cmb_Emplacement_Photo.Items.Add(Lang_Form2(47))

            cmb_Emplacement_Photo.SelectedIndex = Emplacement_Photo

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
        End Try
    End Sub

    Private Sub MAJ_cmb_Effets()
        Try
            Dim i As Integer

            cmbEffets.Items.Clear()
            cmbEffets.Items.Add(Lang_Form2(30))

            ' ReDim Preserve gives Effets an upper bound of NB_Effets. It keeps existing entries
            ' and drops any beyond that bound, so the loop from 1 to NB_Effets stays within range.
            ' Element 0 is never listed, because combo item 0 is the caption.
            ReDim Preserve Effets(NB_Effets)

            For i = 1 To NB_Effets
                ' Entries whose name is Nothing are not listed, so every later entry moves up one
                ' combo position.
                If Not Effets(i).Nom = Nothing Then cmbEffets.Items.Add(Effets(i).Nom)
            Next

            ' An index outside 0 to NB_Effets falls back to 0, the caption item. An index that
            ' passes this check can still exceed the item count when entries were skipped:
            ' NB_Effets = 5 with one unnamed entry gives items 0 to 4, and index 5 throws into the
            ' Catch.
            If index_Effet < 0 Or index_Effet > NB_Effets Then index_Effet = 0
            cmbEffets.SelectedIndex = index_Effet

            chk_Effet.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ") + " & Lang_Form2(20) & " (" & nb_images & ")"
            lbl_effets_photo.Text = Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ")"

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
            ' The fallback resets both the shared index and the visible selection to the caption
            ' item.
            index_Effet = 0
            Me.cmbEffets.SelectedIndex = index_Effet
        End Try
    End Sub

#Region "Frames"

    ''' <summary>
    ''' Works like the effects list, using each frame's Nom_cmb and NB_Frames. It then refreshes the
    ''' frame group caption with the current counts.
    ''' </summary>
    Private Sub MAJ_cmb_Frame()
        Try
            Dim i As Integer

            cmbCadre.Items.Clear()
            cmbCadre.Items.Add(Lang_Form2(30))
            ReDim Preserve Frames(NB_Frames)

            For i = 1 To NB_Frames
                If Not Frames(i).Nom_cmb = Nothing Then cmbCadre.Items.Add(Frames(i).Nom_cmb)
            Next

            If index_Cadre < 0 Or index_Cadre > NB_Frames Then index_Cadre = 0
            cmbCadre.SelectedIndex = index_Cadre

            chk_Frames_All.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form2(22) & " (" & NB_Frames & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
            index_Cadre = 0
            cmbCadre.SelectedIndex = index_Cadre
        End Try
    End Sub

    ''' <summary>
    ''' Works like the frame list, but for Themes and NB_Themes. It refreshes the theme group
    ''' caption afterwards.
    ''' </summary>
    Private Sub MAJ_cmb_Theme()
        Try
            Dim i As Integer

            cmbTheme.Items.Clear()
            cmbTheme.Items.Add(Lang_Form2(30))
            ReDim Preserve Themes(NB_Themes)

            For i = 1 To NB_Themes
                If Not Themes(i).Nom_cmb = Nothing Then cmbTheme.Items.Add(Themes(i).Nom_cmb)
            Next

            If index_Theme < 0 Or index_Theme > NB_Themes Then index_Theme = 0
            cmbTheme.SelectedIndex = index_Theme

            chk_Theme_All.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form2(23) & " (" & NB_Themes & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
            index_Theme = 0
            Me.cmbTheme.SelectedIndex = index_Theme
        End Try
    End Sub

#End Region

#Region "Scrap"

    ''' <summary>
    ''' Public, unlike the other list builders, so other code can refresh this list. Unlike the
    ''' frame and theme lists, it never skips an entry, so combo position i always matches
    ''' Scraps(i).
    ''' </summary>
    Public Sub MAJ_cmb_Scrapbooking()
        Try
            Dim i As Integer

            cmbScrap.Items.Clear()
            cmbScrap.Items.Add(Lang_Form2(30))
            ReDim Preserve Scraps(NB_Scrap)

            For i = 1 To NB_Scrap
                ' The empty Then branch keeps an existing Nom_cmb. The Else fills a missing one
                ' from Nom, which changes the shared array itself.
                If Not Scraps(i).Nom_cmb = Nothing Then
                Else
                    Scraps(i).Nom_cmb = Scraps(i).Nom
                End If
                cmbScrap.Items.Add(Scraps(i).Nom_cmb)

            Next

            If index_Scrap < 0 Or index_Scrap > NB_Scrap Then index_Scrap = 0
            cmbScrap.SelectedIndex = index_Scrap

            chk_Scrapbooking_All.Text = Lang_Form2(40) & " (" & NB_Scrap & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
            index_Scrap = 0
            cmbScrap.SelectedIndex = index_Scrap
        End Try
    End Sub

    ''' <summary>
    ''' Builds the filter list the same way as the scrapbooking list. Missing Nom_cmb values are
    ''' filled from Nom, so every entry from 1 to NB_Scrap_filtres is listed.
    ''' </summary>
    Public Sub MAJ_cmb_Filtre()
        Try
            Dim i As Integer

            cmbFilter.Items.Clear()
            cmbFilter.Items.Add(Lang_Form2(30))
            ReDim Preserve Scraps_filtres(NB_Scrap_filtres)
            For i = 1 To NB_Scrap_filtres
                If Not Scraps_filtres(i).Nom_cmb = Nothing Then
                Else
                    Scraps_filtres(i).Nom_cmb = Scraps_filtres(i).Nom
                End If
                cmbFilter.Items.Add(Scraps_filtres(i).Nom_cmb)
            Next

            If index_Scrap_filtre < 0 Or index_Scrap_filtre > NB_Scrap_filtres Then index_Scrap_filtre = 0
            cmbFilter.SelectedIndex = index_Scrap_filtre

            chk_Filter_All.Text = Lang_Form2(37) & " (" & NB_Scrap_filtres & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
            index_Scrap_filtre = 0
            cmbFilter.SelectedIndex = index_Scrap_filtre
        End Try
    End Sub

#End Region

#End Region

#Region "b_Autostart"

    ''' <summary>
    ''' Mirrors the box into b_Autostart and then applies it through Auto_Start_Windows.
    ''' CheckedChanged also fires when Afficher_Options changes Checked in code, so this routine can
    ''' run while the form is being filled.
    ''' </summary>
    Private Sub chkAutoStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoStart.CheckedChanged
        If Me.chkAutoStart.Checked = True Then
            b_Autostart = True
        Else
            b_Autostart = False
        End If

        Auto_Start_Windows()
    End Sub

#End Region

    ''' <summary>
    ''' Stores the combo's text only when the selected item changes, so text typed into the box
    ''' without a selection change is not stored.
    ''' </summary>
    Private Sub cmbResolutionMAX_Photo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResolutionMAX_Photo.SelectedIndexChanged
        ResolutionMAX_Photo = Me.cmbResolutionMAX_Photo.Text
    End Sub

    Private Sub cmbResolutionMAX_Frame_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResolutionMAX_Frame.SelectedIndexChanged
        ResolutionMAX_Frame = Me.cmbResolutionMAX_Frame.Text
    End Sub

    Private Sub cmbResolutionMAX_Theme_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResolutionMAX_Theme.SelectedIndexChanged
        ResolutionMAX_Theme = Me.cmbResolutionMAX_Theme.Text
    End Sub

#Region "Sélection réportoire"

    ''' <summary>
    ''' Does nothing if the dialog is cancelled. On OK, it stores the new folder before calling
    ''' Sauvegarder_Configuration_Wallpapers, and only then reads NB_Fonds, so the scroll range
    ''' reflects whatever that call leaves in the shared count.
    ''' </summary>
    Private Sub Selection_repertoire_fonds()

        With Dia
            .Description = Lang_Form2(35)
            .RootFolder = System.Environment.SpecialFolder.Desktop
            .SelectedPath = WallpapersFolder
        End With

        If Dia.ShowDialog() = DialogResult.OK Then

            Me.Hide()

            ' SelectedPath ends without a separator, so one is appended; "D:\Fonds" becomes
            ' "D:\Fonds\". The text box is then the source for WallpapersFolder.
            txtpath_fond.Text = Dia.SelectedPath & "\"
            WallpapersFolder = Me.txtpath_fond.Text

            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Sauvegarder_Configuration_Wallpapers(WallpapersFolder)

            Me.VSB_Wallpaper.Maximum = Module1.NB_Fonds
            ' Resetting to 0 keeps the position inside the new range and shows the first preview.
            Me.VSB_Wallpaper.Value = 0
            Afficher_Miniature_Fond(VSB_Wallpaper.Value)

            Windows.Forms.Cursor.Current = Cursors.Default

            Me.Show()
            ' DoEvents lets the form repaint once it is shown again.
            Application.DoEvents()
        End If

    End Sub

    Private Sub btnFolder_Fond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolder_Fond.Click
        Selection_repertoire_fonds()
    End Sub

#End Region

End Class
