' Event handlers for the settings form, each one copying a control's state into shared globals
' that the loaders and Form3 read later. The source, random and "all" boxes for frames, themes,
' scrapbooking and filters set their flag first, then reload the list with the matching Charger
' routine and refresh its combo with MAJ_cmb_*, in that order, so the combo always shows the list
' as the new flag leaves it. The ZAP routines apply the chosen theme, layout or filter to a photo,
' but only a landscape one. The scrapbooking and filter routines hide the form while Form3
' rebuilds the wallpaper. Eight folder buttons reuse the dialog Dia to change where templates are
' read from. Four source boxes ask Yes/No first and on Yes only open a web address.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Measures the photo the theme will be applied to and runs ZAP_Theme only for landscape
    ''' images. Example: a 1920×1080 photo has w &gt; h and goes on to ZAP_Theme, while a 1080×1080
    ''' or 1080×1920 photo stops at the message.
    ''' </summary>
    Private Sub btn_ZAP_Theme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ZAP_Theme.Click
        ' The photo measured is the one the theme takes: the selected one, or the first.
        If VSB_Photo.Value <= 0 AndAlso (nb_images > 0 And VSB_Photo.Maximum > 0) Then VSB_Photo.Value = 1
        ' The path is stored in the photo file under the key "Img" plus the position, so position
        ' 3 reads Img3. When the bar is still 0, s_image keeps the path it already held.
        If VSB_Photo.Value > 0 Then s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & VSB_Photo.Value, 0)
        ' A missing path ends the click without a message, before Image.FromFile could be asked to
        ' open a file that isn't there.
        If Not System.IO.File.Exists(s_image) Then Exit Sub
        ' The image is loaded only to read its size. Image.FromFile keeps the file locked until
        ' the image is disposed, so Dispose follows the two reads at once, before ZAP_Theme works
        ' on the same file.
        Dim img As Image = Image.FromFile(s_image)
        Dim h As Integer = img.Height
        Dim w As Integer = img.Width
        img.Dispose()
        ' Square images fail too: equal width and height counts as not landscape.
        If w <= h Then
            Afficher_message(Lang_Message(5))
        Else
            ZAP_Theme()
        End If
    End Sub

    ''' <summary>
    ''' Builds a theme's preview picture. ZAP_Theme runs on the application's sample photo with the
    ''' calendar turned off, and the result is shrunk into screen.jpg inside the theme's own folder.
    ''' </summary>
    Private Sub btn_ZAP_Theme_MINI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ZAP_Theme_MINI.Click
        ' ZAP_Theme reads the globals s_image and b_Calendar, so both are saved here and put back
        ' once the preview has been written, or has failed.
        Dim Old_S_image As String = s_image
        Dim OLD_b_Calendar As Boolean = Module1.b_Calendar
        Try
            ' exedir is joined without a separator, so it must already end with one for this path
            ' to be valid.
            s_image = exedir & "App\photo.jpg"
            Module1.b_Calendar = False
            ZAP_Theme()
            ' This method takes WallPaper.bmp in repfond_TMP as ZAP_Theme's output. If that file
            ' is absent, no preview is written, but Update_Theme still runs.
            If System.IO.File.Exists(repfond_TMP & "WallPaper.bmp") Then
                ' File.Copy without the overwrite argument raises an IOException when the target
                ' exists, hence the delete first.
                If System.IO.File.Exists(repfond_TMP & "screen_temp.jpg") Then
                    System.IO.File.Delete(repfond_TMP & "screen_temp.jpg")
                End If
                System.IO.File.Copy(repfond_TMP & "WallPaper.bmp", repfond_TMP & "screen_temp.jpg")
                ' The old preview is removed so that Deformer_Image can write the new one to the
                ' same path.
                If System.IO.File.Exists(Themes(index_Theme).Repertoire & "screen.jpg") Then
                    System.IO.File.Delete(Themes(index_Theme).Repertoire & "screen.jpg")
                End If
                ' The working copy is resized to 350 by 280 pixels into the theme folder chosen by
                ' index_Theme.
                Deformer_Image(repfond_TMP & "screen_temp.jpg", 350, 280, Themes(index_Theme).Repertoire & "screen.jpg")
            End If
            ' Update_Theme is given the combo's current index rather than index_Theme.
            Call Update_Theme(cmbTheme.SelectedIndex)
        Catch ex As Exception
            ' Any failure in the steps above, file I/O included, is shown as a message instead of
            ' propagating. The Finally block still puts both globals back.
            Afficher_message(ex.Message)
        Finally
            s_image = Old_S_image
            Module1.b_Calendar = OLD_b_Calendar
        End Try
    End Sub

    ''' <summary>
    ''' Applies the scrapbooking layout described on the form to the current photo. The form stays
    ''' hidden while the layout file is saved, the list is reloaded and Form3 redraws the wallpaper,
    ''' and it is shown again at the end.
    ''' </summary>
    Private Sub ZAP_Scrap()
        If VSB_Photo.Value <= 0 AndAlso (nb_images > 0 And VSB_Photo.Maximum > 0) Then
            VSB_Photo.Value = 1
        End If
        ' The bar stays at 0, and nothing happens, when there are no images or its Maximum is 0.
        If VSB_Photo.Value > 0 Then
            Afficher_message(Lang_Form2(6)) '"Attendez la fin du traitement de l'affichage"
            Me.Hide()
            ' The layout picked in the combo is written out before the list is rebuilt, so the
            ' reload reads the saved version.
            index_Scrap = cmbScrap.SelectedIndex
            Dim i As Integer
            ' The name is read before ChargerScrap and is used to find the same layout by name in
            ' the rebuilt list.
            Dim nom As String = txt_Scrapbooking_Name.Text
            MAJ_Fichier_Scrap(index_Scrap)
            ChargerScrap()
            MAJ_cmb_Scrapbooking()

            ' Scraps is scanned from 1 to NB_Scrap and the loop doesn't stop at a match, so with
            ' duplicate names the last one wins. Example: for names A, B, A and nom = A,
            ' index_Scrap ends at 3. With no match, index_Scrap keeps the combo index read above.
            For i = 1 To NB_Scrap
                If Scraps(i).Nom = nom Then
                    index_Scrap = i
                End If
            Next
            ' The array position found above is used directly as the combo index.
            cmbScrap.SelectedIndex = index_Scrap

            ' The random flag is cleared only for the duration of changement_wallpaper_update(5).
            ' Afterwards it is set to True whatever its earlier value was.
            b_Scraps_rnd = False
            Form3.changement_wallpaper_update(5)
            b_Scraps_rnd = True
            ' The temporary wallpaper is set, and then Form3 refreshes its timing display, before
            ' the form reappears.
            SetWallpaper_temp()
            Form3.Actualiser_Affichage_Temps(False)
            Me.Show()
        End If
    End Sub

    ''' <summary>
    ''' Checks the orientation of s_image as it stands. Unlike the theme button, there is no
    ''' position or existence check first, and ZAP_Scrap never changes s_image, so s_image must
    ''' already name an existing image file.
    ''' </summary>
    Private Sub btn_ZAP_Scrap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ZAP_Scrap.Click
        Dim img As Image = Image.FromFile(s_image)
        Dim h As Integer = img.Height
        Dim w As Integer = img.Width
        ' The image is disposed straight after the size is read, so the file isn't held open while
        ' ZAP_Scrap runs.
        img.Dispose()
        If w <= h Then
            Afficher_message(Lang_Message(5))
        Else
            ZAP_Scrap()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same sequence as ZAP_Scrap for filters: save the filter file, reload the filter
    ''' list, find the filter again by name, then update with code 6.
    ''' </summary>
    Private Sub ZAP_Filter()
        If VSB_Photo.Value <= 0 AndAlso (nb_images > 0 And VSB_Photo.Maximum > 0) Then
            VSB_Photo.Value = 1
        End If
        If VSB_Photo.Value > 0 Then
            Afficher_message(Lang_Form2(6)) '"Attendez la fin du traitement de l'affichage"
            Me.Hide()
            index_Scrap_filtre = cmbFilter.SelectedIndex
            Dim i As Integer
            Dim nom As String = txt_Filter_Name.Text
            ' The selected filter is saved before ChargerScrap_filtres, so the reload picks up the
            ' saved file.
            MAJ_Fichier_Filtre(index_Scrap_filtre)
            ChargerScrap_filtres()
            MAJ_cmb_Filtre()

            ' Here too the last matching name wins, and with no match the index stays at the
            ' combo's value.
            For i = 1 To NB_Scrap_filtres
                If Scraps_filtres(i).Nom = nom Then
                    index_Scrap_filtre = i
                End If
            Next
            cmbFilter.SelectedIndex = index_Scrap_filtre

            ' b_Scraps_filtres_rnd is off only during the update call, and is then set to True
            ' regardless of its earlier value.
            b_Scraps_filtres_rnd = False
            Form3.changement_wallpaper_update(6)
            b_Scraps_filtres_rnd = True
            SetWallpaper_temp()
            Form3.Actualiser_Affichage_Temps(False)
            Me.Show()
        End If
    End Sub

    ''' <summary>
    ''' As with the scrap button, s_image is measured as it stands and must name an existing image.
    ''' A portrait or square image stops at the message.
    ''' </summary>
    Private Sub btn_ZAP_Filter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ZAP_Filter.Click
        Dim img As Image = Image.FromFile(s_image)
        Dim h As Integer = img.Height
        Dim w As Integer = img.Width
        img.Dispose()
        If w <= h Then
            Afficher_message(Lang_Message(5))
        Else
            ZAP_Filter()
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the effect settings file for the effect selected in cmbEffets. The wait cursor
    ''' covers the write.
    ''' </summary>
    Private Sub chk_Effet_enable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Effet_enable.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        index_Effet = cmbEffets.SelectedIndex
        MAJ_Fichier_Effets()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The frame picked in cmbCadre becomes index_Cadre, and its settings are written with
    ''' MAJ_Frame_INI.
    ''' </summary>
    Private Sub chk_frame_enable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_frame_enable.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        index_Cadre = cmbCadre.SelectedIndex
        MAJ_Frame_INI(index_Cadre)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The theme picked in cmbTheme becomes index_Theme, and its settings are written with
    ''' MAJ_Theme_INI.
    ''' </summary>
    Private Sub chk_Theme_enable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Theme_enable.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        index_Theme = cmbTheme.SelectedIndex
        MAJ_Theme_INI(index_Theme)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' index_Scrap and the argument passed below hold the same value.
    ''' </summary>
    Private Sub chk_Scrapbooking_enable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Scrapbooking_enable.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        index_Scrap = cmbScrap.SelectedIndex
        MAJ_Fichier_Scrap(cmbScrap.SelectedIndex)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Two check boxes share this handler, so toggling either one rewrites the file for the filter
    ''' shown in cmbFilter.
    ''' </summary>
    Private Sub chk_Filtre_enable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Filter_enable.Click, chk_Mode_Filtre.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        index_Scrap_filtre = cmbFilter.SelectedIndex
        MAJ_Fichier_Filtre(index_Scrap_filtre)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub chkNoirBlanc_wallpaper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoirBlanc_wallpaper.CheckedChanged

    End Sub

    ''' <summary>
    ''' A CheckBox changes Checked before it raises Click, so the new state is read here. Click
    ''' fires on user clicks, not when code sets Checked, so filling the form from settings does not
    ''' write back into the global through this handler.
    ''' </summary>
    Private Sub chkNoirBlanc_wallpaper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoirBlanc_wallpaper.Click
        b_Filtre_NB_wallpaper = chkNoirBlanc_wallpaper.Checked
    End Sub

    ''' <summary>
    ''' Like the other Click handlers for wallpaper filters, this copies the new state straight into
    ''' its global.
    ''' </summary>
    Private Sub chkOilPaint_wallpaper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOilPaint_wallpaper.Click
        b_Filtre_OP_wallpaper = chkOilPaint_wallpaper.Checked
    End Sub

    Private Sub chkGamma_wallpaper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGamma_wallpaper.CheckedChanged

    End Sub

    ''' <summary>
    ''' Stores the gamma on/off flag. The gamma value itself comes from cmb_Gamma.
    ''' </summary>
    Private Sub chkGamma_wallpaper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGamma_wallpaper.Click
        b_Filtre_GA_wallpaper = chkGamma_wallpaper.Checked
    End Sub

    Private Sub chkNegate_wallpaper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNegate_wallpaper.CheckedChanged

    End Sub

    Private Sub chkNegate_wallpaper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNegate_wallpaper.Click
        b_Filtre_NE_wallpaper = chkNegate_wallpaper.Checked
    End Sub

    Private Sub chk_Stretch_wallpaper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Stretch_wallpaper.CheckedChanged

    End Sub

    ''' <summary>
    ''' Stores the stretch flag, with the same Click timing as the filter boxes above.
    ''' </summary>
    Private Sub chk_Stretch_wallpaper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Stretch_wallpaper.Click
        b_Stretch_wallpaper = chk_Stretch_wallpaper.Checked
    End Sub

    ''' <summary>
    ''' Lets the user pick the folder of default frame templates. Dia is shared by all eight folder
    ''' buttons, so each one sets Description, RootFolder and SelectedPath again before showing it.
    ''' Cancelling changes nothing.
    ''' </summary>
    Private Sub btn_Frame_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Frame_1.Click
        Dim Result As System.Windows.Forms.DialogResult
        With Dia
            .Description = Lang_Form2(35) '"Veuillez sélectionner le répertoire qui contient vos modèles de cadres photo par défaut, ou créez un dossier !"
            .RootFolder = Environment.SpecialFolder.Desktop
            ' The dialog opens at the current folder. With Desktop as the root, the whole folder
            ' tree can be browsed.
            .SelectedPath = FramesFolder
        End With
        Result = Dia.ShowDialog

        'Test si l'utilisateur valide
        If Result = Windows.Forms.DialogResult.OK Then
            ' The chosen path goes through Good_DIR. The global is then read back from the text
            ' box, so both hold the same string, and the list is reloaded and the combo refreshed,
            ' in that order.
            txt_DIR_Frame_1.Text = Good_DIR(Dia.SelectedPath)
            FramesFolder = txt_DIR_Frame_1.Text
            Chargerframes()
            MAJ_cmb_Frame()
        End If
    End Sub

    ''' <summary>
    ''' Personal frame folder. Chargerframes runs again after either frame folder changes.
    ''' </summary>
    Private Sub btn_Frame_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Frame_2.Click
        Dim Result As System.Windows.Forms.DialogResult
        With Dia
            .Description = Lang_Form2(35) '"Veuillez sélectionner le répertoire qui contient vos modèles de cadres photo personnalisés, ou créez un dossier !"
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = FramesFolder_perso
        End With
        Result = Dia.ShowDialog

        'Test si l'utilisateur valide
        If Result = Windows.Forms.DialogResult.OK Then
            txt_DIR_Frame_2.Text = Good_DIR(Dia.SelectedPath)
            FramesFolder_perso = txt_DIR_Frame_2.Text
            Chargerframes()
            MAJ_cmb_Frame()
        End If
    End Sub

    ''' <summary>
    ''' Default theme folder, handled the same way as the frame folders.
    ''' </summary>
    Private Sub btn_Theme_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Theme_1.Click
        Dim Result As System.Windows.Forms.DialogResult
        With Dia
            .Description = Lang_Form2(36) '"Veuillez sélectionner le répertoire qui contiens vos modèles de thèmes par défaut, ou créez un dossier !"
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = ThemesFolder
        End With
        Result = Dia.ShowDialog

        'Test si l'utilisateur valide
        If Result = Windows.Forms.DialogResult.OK Then
            txt_DIR_Theme_1.Text = Good_DIR(Dia.SelectedPath)
            ThemesFolder = txt_DIR_Theme_1.Text
            ChargerThemes()
            MAJ_cmb_Theme()
        End If
    End Sub

    ''' <summary>
    ''' Personal theme folder. ChargerThemes is rerun with the new path.
    ''' </summary>
    Private Sub btn_Theme_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Theme_2.Click
        Dim Result As System.Windows.Forms.DialogResult
        With Dia
            .Description = Lang_Form2(36) '"Veuillez sélectionner le répertoire qui contiens vos modèles de thèmes personnalisés, ou créez un dossier !"
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = ThemesFolder_perso
        End With
        Result = Dia.ShowDialog

        'Test si l'utilisateur valide
        If Result = Windows.Forms.DialogResult.OK Then
            txt_DIR_Theme_2.Text = Good_DIR(Dia.SelectedPath)
            ThemesFolder_perso = txt_DIR_Theme_2.Text
            ChargerThemes()
            MAJ_cmb_Theme()
        End If
    End Sub

    ''' <summary>
    ''' Default scrapbooking folder. After the change the layout list and its combo are rebuilt.
    ''' </summary>
    Private Sub btn_Scrap_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Scrap_1.Click
        Dim Result As System.Windows.Forms.DialogResult
        With Dia
            .Description = Lang_Form2(36) '"Veuillez sélectionner le répertoire qui contiens vos modèles de scrapbooking par défaut, ou créez un dossier !"
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = ScrapFolder
        End With
        Result = Dia.ShowDialog

        'Test si l'utilisateur valide
        If Result = Windows.Forms.DialogResult.OK Then
            txt_DIR_Scrap_1.Text = Good_DIR(Dia.SelectedPath)
            ScrapFolder = txt_DIR_Scrap_1.Text
            ChargerScrap()
            MAJ_cmb_Scrapbooking()
        End If
    End Sub

    ''' <summary>
    ''' Personal scrapbooking folder, same flow as the default one.
    ''' </summary>
    Private Sub btn_Scrap_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Scrap_2.Click
        Dim Result As System.Windows.Forms.DialogResult
        With Dia
            .Description = Lang_Form2(36) '"Veuillez sélectionner le répertoire qui contiens vos modèles de scrapbooking personnalisés, ou créez un dossier !"
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = ScrapFolder_perso
        End With
        Result = Dia.ShowDialog

        'Test si l'utilisateur valide
        If Result = Windows.Forms.DialogResult.OK Then
            txt_DIR_Scrap_2.Text = Good_DIR(Dia.SelectedPath)
            ScrapFolder_perso = txt_DIR_Scrap_2.Text
            ChargerScrap()
            MAJ_cmb_Scrapbooking()
        End If
    End Sub

    ''' <summary>
    ''' Default filter folder. The filter list is reloaded from ScrapFolder_filtre and its combo
    ''' refreshed.
    ''' </summary>
    Private Sub btn_Filter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Filter_1.Click
        Dim Result As System.Windows.Forms.DialogResult
        With Dia
            .Description = Lang_Form2(36) '"Veuillez sélectionner le répertoire qui contiens vos modèles de filtre par défaut, ou créez un dossier !"
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = ScrapFolder_filtre
        End With
        Result = Dia.ShowDialog

        'Test si l'utilisateur valide
        If Result = Windows.Forms.DialogResult.OK Then
            txt_DIR_Filter_1.Text = Good_DIR(Dia.SelectedPath)
            ScrapFolder_filtre = txt_DIR_Filter_1.Text
            ChargerScrap_filtres()
            MAJ_cmb_Filtre()
        End If
    End Sub

    ''' <summary>
    ''' Personal filter folder, same flow as the default filter folder.
    ''' </summary>
    Private Sub btn_Filter_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Filter_2.Click
        Dim Result As System.Windows.Forms.DialogResult
        With Dia
            .Description = Lang_Form2(36) '"Veuillez sélectionner le répertoire qui contiens vos modèles de filtre personnalisés, ou créez un dossier !"
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = ScrapFolder_filtre_perso
        End With
        Result = Dia.ShowDialog

        'Test si l'utilisateur valide
        If Result = Windows.Forms.DialogResult.OK Then
            txt_DIR_Filter_2.Text = Good_DIR(Dia.SelectedPath)
            ScrapFolder_filtre_perso = txt_DIR_Filter_2.Text
            ChargerScrap_filtres()
            MAJ_cmb_Filtre()
        End If
    End Sub

    Private Sub chk_Frames_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Frames_All.CheckedChanged

    End Sub

    ''' <summary>
    ''' Turns frames on or off as a whole. The two source boxes are enabled only while frames are
    ''' on. After the reload the selection goes back to the first entry, so MAJ_Bouton_ZAP and Form3
    ''' see index 0.
    ''' </summary>
    Private Sub chk_Frames_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Frames_All.Click
        b_Cadre = chk_Frames_All.Checked
        chk_frames_1.Enabled = b_Cadre
        chk_frames_2.Enabled = b_Cadre
        Chargerframes()
        MAJ_cmb_Frame()
        ' Index 0 is written both to the global and to the combo, keeping them in step.
        index_Cadre = 0
        cmbCadre.SelectedIndex = index_Cadre
        MAJ_Bouton_ZAP()
        ' Form3 re-evaluates the mode only after b_Cadre has changed.
        Form3.Choix_Mode_Checked()
    End Sub

    ''' <summary>
    ''' Switches the default frame source on or off, then rebuilds the list and updates the ZAP
    ''' buttons.
    ''' </summary>
    Private Sub chk_frames_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_frames_1.Click
        b_frames_defaut = chk_frames_1.Checked
        Chargerframes()
        MAJ_cmb_Frame()
        MAJ_Bouton_ZAP()
    End Sub

    Private Sub chk_frames_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_frames_2.CheckedChanged

    End Sub

    ''' <summary>
    ''' Asks Yes/No. Yes only opens a web address and leaves b_frames_perso and the list as they
    ''' were, even though the box's Checked state has already flipped. No applies the box's state in
    ''' the same way as the default source box.
    ''' </summary>
    Private Sub chk_frames_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_frames_2.Click
        Dim P As New Process
        Dim ChoixMsgBox As Long
        ChoixMsgBox = MsgBox(Lang_Message(0), MsgBoxStyle.YesNo, "ZapWallPaper Magick") 'Veuillez valider pour télécharger!
        'Test si l'utilisateur valide
        If ChoixMsgBox = vbYes Then
            P.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            P.StartInfo.FileName = "http://www.wallpaper-guide.example/blog/zapwallpaper-magick-ajouter-54-cadres-photo-pour-vos-fonds-d%E2%80%99ecran/"
            P.Start()
            ' Close frees the Process component's resources. The program it started keeps running.
            P.Close()
        Else
            b_frames_perso = chk_frames_2.Checked
            Chargerframes()
            MAJ_cmb_Frame()
            MAJ_Bouton_ZAP()
        End If
    End Sub

    Private Sub chk_Theme_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Theme_All.CheckedChanged

    End Sub

    ''' <summary>
    ''' Turns themes on or off as a whole. The source boxes follow, the list is reloaded and the
    ''' selection returns to the first theme.
    ''' </summary>
    Private Sub chk_Theme_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Theme_All.Click
        b_Theme = chk_Theme_All.Checked
        chk_themes_1.Enabled = b_Theme
        chk_themes_2.Enabled = b_Theme
        ChargerThemes()
        MAJ_cmb_Theme()
        index_Theme = 0
        cmbTheme.SelectedIndex = index_Theme
        MAJ_Bouton_ZAP()
        Form3.Choix_Mode_Checked()
    End Sub

    Private Sub chk_themes_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_themes_1.CheckedChanged

    End Sub

    ''' <summary>
    ''' Switches the default theme source, then reloads the list and refreshes the ZAP buttons.
    ''' </summary>
    Private Sub chk_themes_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_themes_1.Click
        b_themes_defaut = chk_themes_1.Checked
        ChargerThemes()
        MAJ_cmb_Theme()
        MAJ_Bouton_ZAP()
    End Sub

    Private Sub chk_themes_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_themes_2.CheckedChanged

    End Sub

    ''' <summary>
    ''' Same Yes/No rule as the personal frame box: on Yes, b_themes_perso is left unchanged.
    ''' </summary>
    Private Sub chk_themes_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_themes_2.Click
        Dim P As New Process
        Dim ChoixMsgBox As Long
        ChoixMsgBox = MsgBox(Lang_Message(1), MsgBoxStyle.YesNo, "ZapWallPaper Magick") 'Veuillez valider pour télécharger!
        'Test si l'utilisateur valide
        If ChoixMsgBox = vbYes Then
            P.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            P.StartInfo.FileName = "http://www.wallpaper-guide.example/blog/zapwallpaper-magick-ajouter-des-themes-pour-vos-fonds-d%E2%80%99ecran/"
            P.Start()
            P.Close()
        Else
            b_themes_perso = chk_themes_2.Checked
            ChargerThemes()
            MAJ_cmb_Theme()
            MAJ_Bouton_ZAP()
        End If
    End Sub

    Private Sub chk_Scrapbooking_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Scrapbooking_All.CheckedChanged

    End Sub

    ''' <summary>
    ''' Turns scrapbooking on or off as a whole. Both source boxes follow the flag, and the
    ''' selection is reset to index 0 before Form3 re-evaluates the mode.
    ''' </summary>
    Private Sub chk_Scrapbooking_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Scrapbooking_All.Click
        b_Scrap = chk_Scrapbooking_All.Checked
        chk_scrapbooking_1.Enabled = b_Scrap
        chk_scrapbooking_2.Enabled = b_Scrap
        ChargerScrap()
        MAJ_cmb_Scrapbooking()
        index_Scrap = 0
        cmbScrap.SelectedIndex = index_Scrap
        MAJ_Bouton_ZAP()
        Form3.Choix_Mode_Checked()
    End Sub

    Private Sub chk_scrapbooking_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_scrapbooking_1.CheckedChanged

    End Sub

    ''' <summary>
    ''' Switches the default scrapbooking source, then reloads the list and the ZAP buttons.
    ''' </summary>
    Private Sub chk_scrapbooking_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_scrapbooking_1.Click
        b_scrapbooking_defaut = chk_scrapbooking_1.Checked
        ChargerScrap()
        MAJ_cmb_Scrapbooking()
        MAJ_Bouton_ZAP()
    End Sub

    Private Sub chk_scrapbooking_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_scrapbooking_2.CheckedChanged

    End Sub

    ''' <summary>
    ''' On Yes only the web address opens. On No, b_scrapbooking_perso takes the box's state and the
    ''' list is rebuilt.
    ''' </summary>
    Private Sub chk_scrapbooking_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_scrapbooking_2.Click
        Dim P As New Process
        Dim ChoixMsgBox As Long
        ChoixMsgBox = MsgBox(Lang_Message(2), MsgBoxStyle.YesNo, "ZapWallPaper Magick") 'Veuillez valider pour télécharger!
        'Test si l'utilisateur valide
        If ChoixMsgBox = vbYes Then
            P.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            P.StartInfo.FileName = "http://www.wallpaper-guide.example/blog/zapwallpaper-magick-creer-vos-fonds-d%E2%80%99ecran-en-scrapbooking/"
            P.Start()
            P.Close()
        Else
            b_scrapbooking_perso = chk_scrapbooking_2.Checked
            ChargerScrap()
            MAJ_cmb_Scrapbooking()
            MAJ_Bouton_ZAP()
        End If
    End Sub

    Private Sub chk_Filter_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Filter_All.CheckedChanged

    End Sub

    ''' <summary>
    ''' Turns filters on or off as a whole, with the same reset to the first entry and Form3 refresh
    ''' as the other "all" boxes.
    ''' </summary>
    Private Sub chk_Filter_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Filter_All.Click
        b_Filtre = chk_Filter_All.Checked
        chk_filter_1.Enabled = b_Filtre
        chk_filter_2.Enabled = b_Filtre
        ChargerScrap_filtres()
        MAJ_cmb_Filtre()
        index_Scrap_filtre = 0
        cmbFilter.SelectedIndex = index_Scrap_filtre
        MAJ_Bouton_ZAP()
        Form3.Choix_Mode_Checked()
    End Sub

    ''' <summary>
    ''' Opens the folder that holds the selected wallpaper. The position from VSB_Wallpaper is
    ''' stored in s_wallpaper_index and the resolved path in s_wallpaper, both globals. At position
    ''' 0 it falls back to Img1 and also requires that file's folder to exist. A missing config
    ''' file, or a missing folder at position 0, ends without a message.
    ''' </summary>
    Private Sub btn_localiser_wallpaper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_localiser_wallpaper.Click
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            s_wallpaper_index = VSB_Wallpaper.Value
            If s_wallpaper_index > 0 Then
                If System.IO.File.Exists(Fich_Config_Wallpaper) Then
                    s_wallpaper = xFile_wallpaper.GetElementValue("xml/Chemin", "Img" & s_wallpaper_index, 0)
                    If System.IO.File.Exists(s_wallpaper) Then
                        Dim p As New Process
                        ' With a folder path as FileName, the shell opens that folder in a file
                        ' browser window.
                        p.StartInfo.FileName = System.IO.Path.GetDirectoryName(s_wallpaper)
                        p.Start()
                        p.Close()
                    Else
                        Afficher_message("Error : " & s_wallpaper)
                    End If
                End If
            Else
                If System.IO.File.Exists(Fich_Config_Wallpaper) Then
                    ' Img1 is the first wallpaper entry, used when the bar is at 0.
                    s_wallpaper = xFile_wallpaper.GetElementValue("xml/Chemin", "Img" & 1, 0)
                    If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(s_wallpaper)) Then
                        If System.IO.File.Exists(s_wallpaper) Then
                            Dim p As New Process
                            p.StartInfo.FileName = System.IO.Path.GetDirectoryName(s_wallpaper)
                            p.Start()
                            p.Close()
                        Else
                            Afficher_message("Error : " & s_wallpaper)
                        End If
                    End If
                End If
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' Errors from reading the config file or starting the process are shown as a message
            ' instead of propagating.
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the random-wallpaper flag only. Nothing is reloaded.
    ''' </summary>
    Private Sub chkAleatoire_wallpaper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAleatoire_wallpaper.Click
        b_AutoAleatoire_Fond = chkAleatoire_wallpaper.Checked
    End Sub

    Private Sub chkAleatoire_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAleatoire.CheckedChanged

    End Sub

    ''' <summary>
    ''' Stores the random flag read from chkAleatoire.
    ''' </summary>
    Private Sub chkAleatoire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAleatoire.Click
        b_AutoAleatoire = chkAleatoire.Checked
    End Sub

    ''' <summary>
    ''' Stores the selected index, not the displayed text.
    ''' </summary>
    Private Sub cmb_Emplacement_Photo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Emplacement_Photo.SelectedIndexChanged
        Emplacement_Photo = cmb_Emplacement_Photo.SelectedIndex
    End Sub

    Private Sub cmb_Screen_Bordure_X_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Screen_Bordure_X.SelectedIndexChanged
        ' The combo's text must be numeric, because CInt raises InvalidCastException otherwise and
        ' nothing here catches it. Example: "12" gives 12.
        Screen_X_Pos = CInt(cmb_Screen_Bordure_X.Text)
    End Sub

    Private Sub cmb_Screen_Bordure_Y_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Screen_Bordure_Y.SelectedIndexChanged
        ' Same rule as the X offset: the text is converted with CInt, so "8" gives 8.
        Screen_Y_Pos = CInt(cmb_Screen_Bordure_Y.Text)
    End Sub

    ''' <summary>
    ''' Opens the help web address through the shell. The Process object is closed at once, without
    ''' waiting.
    ''' </summary>
    Private Sub btn_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_help.Click
        Dim p As New Process
        p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        p.StartInfo.FileName = "http://www.wallpaper-guide.example/blog/zapwallpaper-magick-configuration-et-personnalisation/"
        p.Start()
        p.Close()
    End Sub

    Private Sub cmb_Oil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Oil.Click

    End Sub

    Private Sub cmb_Oil_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Oil.SelectedIndexChanged
        ' Stores the combo's text as it is, not its index.
        val_oil = cmb_Oil.Text
    End Sub

    Private Sub cmb_Gamma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Gamma.Click

    End Sub

    Private Sub cmb_Gamma_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Gamma.SelectedIndexChanged
        ' Like the oil value, the gamma value is taken from the combo's text.
        val_gamma = cmb_Gamma.Text
    End Sub

    Private Sub chk_InfoBull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_InfoBull.CheckedChanged
        ' Runs on CheckedChanged, so it also fires when code sets Checked.
        b_infobull = chk_InfoBull.Checked
    End Sub

    Private Sub chk_Effet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Effet.CheckedChanged
        ' Unlike most flags here, this one is on CheckedChanged, so it also runs when code sets
        ' Checked, and it asks Form3 to re-evaluate the mode each time.
        b_Effet = chk_Effet.Checked
        Form3.Choix_Mode_Checked()
    End Sub

    Private Sub chk_NB_frame_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_NB_frame.CheckedChanged
        ' The next four handlers copy their box's state on CheckedChanged, including changes made
        ' by code.
        b_NB_Frame = chk_NB_frame.Checked
    End Sub

    Private Sub chk_NB_theme_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_NB_theme.CheckedChanged
        b_NB_theme = chk_NB_theme.Checked
    End Sub

    Private Sub chk_NB_scrap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_NB_scrap.CheckedChanged
        b_NB_scrap = chk_NB_scrap.Checked
    End Sub

    Private Sub chk_NB_filter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_NB_filter.CheckedChanged
        b_NB_filtre = chk_NB_filter.Checked
    End Sub

    Private Sub cmb_level_process_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_level_process.SelectedIndexChanged
        ' Stores the level as its position in the combo.
        niv_process = cmb_level_process.SelectedIndex
    End Sub

    Private Sub chk_filter_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_filter_1.CheckedChanged

    End Sub

    ''' <summary>
    ''' Switches the default filter source, then reloads the filter list and the ZAP buttons.
    ''' </summary>
    Private Sub chk_filter_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_filter_1.Click
        b_scrapbooking_filtres = chk_filter_1.Checked
        ChargerScrap_filtres()
        MAJ_cmb_Filtre()
        MAJ_Bouton_ZAP()
    End Sub

    Private Sub chk_filter_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_filter_2.CheckedChanged

    End Sub

    ''' <summary>
    ''' Same Yes/No rule as the other personal source boxes: Yes leaves b_scrapbooking_filtres_perso
    ''' unchanged.
    ''' </summary>
    Private Sub chk_filter_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_filter_2.Click
        Dim P As New Process
        Dim ChoixMsgBox As Long
        ChoixMsgBox = MsgBox(Lang_Message(3), MsgBoxStyle.YesNo, "ZapWallPaper Magick") 'Veuillez valider pour télécharger!
        'Test si l'utilisateur valide
        If ChoixMsgBox = vbYes Then
            P.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            P.StartInfo.FileName = "http://www.wallpaper-guide.example/blog/zapwallpaper-magick-ajouter-90-filtres-photo-pour-vos-fonds-decran/"
            P.Start()
            P.Close()
        Else
            b_scrapbooking_filtres_perso = chk_filter_2.Checked
            ChargerScrap_filtres()
            MAJ_cmb_Filtre()
            MAJ_Bouton_ZAP()
        End If
    End Sub

    Private Sub chk_Filter_rnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Filter_rnd.CheckedChanged

    End Sub

    Private Sub chk_Filter_rnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Filter_rnd.Click
        ' The flag is set before ChargerScrap_filtres, so the reload and combo already reflect it.
        b_Filtre_rnd = chk_Filter_rnd.Checked
        ChargerScrap_filtres()
        MAJ_cmb_Filtre()
    End Sub

    Private Sub chk_Scrap_rnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Scrap_rnd.CheckedChanged

    End Sub

    Private Sub chk_Scrap_rnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Scrap_rnd.Click
        ' Sets the random layout flag before ChargerScrap rebuilds the list.
        b_Scrap_rnd = chk_Scrap_rnd.Checked
        ChargerScrap()
        MAJ_cmb_Scrapbooking()
    End Sub

    Private Sub chk_Theme_rnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Theme_rnd.CheckedChanged

    End Sub

    Private Sub chk_Theme_rnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Theme_rnd.Click
        ' Sets the random theme flag before the list is reloaded and the combo refreshed.
        b_Theme_rnd = chk_Theme_rnd.Checked
        ChargerThemes()
        MAJ_cmb_Theme()
    End Sub

    Private Sub chk_Frame_rnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Frame_rnd.CheckedChanged

    End Sub

    Private Sub chk_Frame_rnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Frame_rnd.Click
        ' Sets the random frame flag before Chargerframes, so the reload sees it.
        b_Frame_rnd = chk_Frame_rnd.Checked
        Chargerframes()
        MAJ_cmb_Frame()
    End Sub

    Private Sub chk_Portrait_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Portrait.CheckedChanged

    End Sub

    Private Sub chk_Portrait_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Portrait.Click
        ' Stores the portrait flag read from the box.
        b_Portrait = chk_Portrait.Checked
    End Sub

    Private Sub chk_OneShot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_OneShot.CheckedChanged

    End Sub

    Private Sub chk_OneShot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_OneShot.Click
        ' Stores the one-shot flag, with no reload.
        b_OneShot = chk_OneShot.Checked
    End Sub

    Private Sub chk_RotateFrame_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_RotateFrame.CheckedChanged

    End Sub

    Private Sub chk_RotateFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_RotateFrame.Click
        ' Stores the frame rotation flag read from the box.
        b_RotateFrame = chk_RotateFrame.Checked
    End Sub

    Private Sub chk_calendar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_calendar.CheckedChanged

    End Sub

    Private Sub chk_calendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_calendar.Click
        ' Stores the calendar flag from the user's click.
        b_Calendar = chk_calendar.Checked
    End Sub

    Private Sub chk_debug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_debug.Click
        ' Stores the debug flag read from the box.
        b_debug = chk_debug.Checked
    End Sub

    Private Sub chk_wallpaper_DEF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_wallpaper_DEF.CheckedChanged
        ' Runs on CheckedChanged, so setting the box from code also updates b_Wallpaper_DEF.
        b_Wallpaper_DEF = chk_wallpaper_DEF.Checked
    End Sub

End Class
