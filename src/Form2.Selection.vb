' Handles the options form's folder and item pickers for wallpapers, photos, frames, themes,
' scrapbooking images and filters, and copies the form's controls into shared settings. A folder
' change updates a shared path or subfolder flag, calls a Sauvegarder_Configuration_* routine,
' then reads NB_Fonds or nb_images to size a vertical scroll bar whose position is the thumbnail
' index. In every list, index 0 is the random entry: it shows App\random.jpg and hides the
' per-item fields, while 1 and up select a real item. Each combo box handler first refreshes the
' preview and fields through its Update_* method, then stores SelectedIndex in the matching shared
' index. Valider_Options sets all shared flags from the checkboxes before it saves the user
' configuration and refreshes Form3's tray icon.
Imports System.IO
Imports System.Drawing


Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the wallpaper list from the current folder with the new subfolder choice, saves it,
    ''' and restarts browsing at the random entry. The flag is updated before the reload and the
    ''' save are called.
    ''' </summary>
    Private Sub chkDossierFondSousRep_Click(sender As Object, e As EventArgs) Handles chkDossierFondSousRep.Click
        b_DossierFondSousRep = chkDossierFondSousRep.Checked

        Charger_Fond_Repertoire(WallpapersFolder)

        txtpath_fond.Text = WallpapersFolder

        Cursor.Current = Cursors.WaitCursor
        Sauvegarder_Configuration_Wallpapers(WallpapersFolder)

        ' The bar runs from 0, the random entry, to NB_Fonds, so with 12 wallpapers positions 1 to
        ' 12 map to Img1 to Img12.
        VSB_Wallpaper.Maximum = NB_Fonds
        VSB_Wallpaper.Value = 0

        ' ValueChanged is raised only when Value actually changes, so the thumbnail is drawn here
        ' directly for the case where the bar was already at 0.
        Afficher_Miniature_Fond(VSB_Wallpaper.Value)

        Cursor.Current = Cursors.Default
    End Sub
 
    ''' <summary>
    ''' Opens the folder dialog on the current ImagesFolder. On OK the form is hidden and Magick.jpg
    ''' is set as the wallpaper while the folder is rescanned and saved. The photo bar is then
    ''' reset, the count labels rebuilt, the wallpaper from repfond_TMP restored, and the form shown
    ''' again. Cancel changes nothing, and any exception is shown only when b_debug is set.
    ''' </summary>
    Public Sub Selection_repertoire_photos()

        Try
            'Sélection répertoire
            With Dia
                .Description = Lang_Form2(36)
                .RootFolder = Environment.SpecialFolder.Desktop
                .SelectedPath = ImagesFolder
            End With

            If Dia.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Me.Hide()
                SetWallpaper_DEF(exedir & "App\" & "Magick.jpg")

                ' The path keeps a trailing backslash, matching the way paths in this code are
                ' joined by plain concatenation, as in exedir & "App\".
                txtPath.Text = Dia.SelectedPath & "\"

                ImagesFolder = txtPath.Text

                Cursor.Current = Cursors.WaitCursor

                Sauvegarder_Configuration_Images(ImagesFolder, True)

                ' nb_images is read only after the save call, so the bar is sized from the count
                ' as it stands after the rescan.
                VSB_Photo.Maximum = nb_images
                VSB_Photo.Value = 0

                Afficher_Miniature_Photo(VSB_Photo.Value)


                ' Lets the form process pending messages before the cursor is restored and the
                ' labels are rewritten.
                Application.DoEvents()
                Cursor.Current = Cursors.Default
                ' The label joins three counts: NB_Fonds wallpapers, the value Effets_Actif
                ' returns for NB_Effets, and nb_images photos, giving a form like "… (12) + … (3)
                ' + … (40)".
                chk_Effet.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

                lbl_effets_photo.Text = Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ")"

                SetWallpaper_archive(repfond_TMP & "WallPaper_old.jpg")
                Me.Show()

                Application.DoEvents()

            End If

        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try

    End Sub

    Private Sub btnFolder_Picture_Click(sender As Object, e As EventArgs) Handles btnFolder_Picture.Click

        Try
            Selection_repertoire_photos()
            ' b_Photo is true only when at least one photo was found. It is evaluated after a
            ' cancelled dialog too, so it always reflects the current nb_images.
            If nb_images > 0 Then
                b_Photo = True
            Else
                b_Photo = False
            End If

            ' The labels are rebuilt here as well as inside the selection method, so they are
            ' refreshed even when the dialog was cancelled.
            chk_Effet.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ") + " & Lang_Form2(20) & " (" & nb_images & ")"
            lbl_effets_photo.Text = Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ")"
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try

    End Sub

    Private Sub chkDossierPhotoSousRep_CheckedChanged(sender As Object, e As EventArgs) Handles chkDossierPhotoSousRep.CheckedChanged

    End Sub


    ''' <summary>
    ''' Rescans the folder typed in txtPath with the new subfolder flag. The path is taken from the
    ''' text box, not from the last dialog choice.
    ''' </summary>
    Private Sub chkDossierPhotoSousRep_Click(sender As Object, e As EventArgs) Handles chkDossierPhotoSousRep.Click

        Try

            Cursor.Current = Cursors.WaitCursor

            b_DossierPhotoSousRep = chkDossierPhotoSousRep.Checked

            ImagesFolder = txtPath.Text
            Sauvegarder_Configuration_Images(ImagesFolder, True)

            ' A negative count gives the bar a Maximum of 0, leaving only the random entry to
            ' select.
            If nb_images > 0 Then
                VSB_Photo.Maximum = nb_images
            Else
                VSB_Photo.Maximum = 0
            End If

            If nb_images >= 0 Then
                VSB_Photo.Value = 0

            End If

            ' Called explicitly because assigning Value 0 when the bar is already at 0 raises no
            ' ValueChanged event.
            Afficher_Miniature_Photo(VSB_Photo.Value)

            Cursor.Current = Cursors.Default

            ' Same rule as the folder button: photos are used only when the rescan found at least
            ' one.
            If nb_images > 0 Then
                b_Photo = True
            Else
                b_Photo = False
            End If

            chk_Effet.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ") + " & Lang_Form2(20) & " (" & nb_images & ")"
            lbl_effets_photo.Text = Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ")"
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Copies every option control into the shared settings, then saves the user configuration and
    ''' updates Form3's tray icon and mode. Each shared value is assigned before
    ''' Sauvegarder_Configuration_Utilisateur is called, so the save sees the whole new set.
    ''' </summary>
    Private Sub Valider_Options()
        Try

            Me.Hide()
            b_Autostart = chkAutoStart.Checked
            b_StartMin = chkStartMin.Checked
            b_AutoChangement = chkAutoChangement.Checked
            b_Change_at_start = chk_change_at_start.Checked
            b_AutoAleatoire = chkAleatoire.Checked
            b_AutoAleatoire_Fond = chkAleatoire_wallpaper.Checked
            b_JouerSon = chkJouerSon.Checked

            ' Text that is not a number leaves the interval, and the archive count below, as they
            ' were, so the other options are still applied and saved.
            If IsNumeric(ComboBox_Temps.Text) Then t_change = CInt(ComboBox_Temps.Text)
            ' A zero or negative interval falls back to 5 minutes.
            If t_change <= 0 Then
                t_change = 5
            End If

            ' The seconds in the interval divided by 10. Because 60 is a multiple of 10 the
            ' division is exact, so 5 minutes gives 30 and 7 gives 42.
            t_change_sec = CInt((t_change * 60) / 10)

            b_save = chk_save_last_wallpaper.Checked
            If IsNumeric(ComboBox_wallpaper_save.Text) Then save_max = CInt(ComboBox_wallpaper_save.Text)

            b_Effet = chk_Effet.Checked

            b_Cadre = chk_Frames_All.Checked
            b_frames_defaut = chk_frames_1.Checked
            b_frames_perso = chk_frames_2.Checked

            b_Theme = chk_Theme_All.Checked
            b_themes_defaut = chk_themes_1.Checked
            b_themes_perso = chk_themes_2.Checked

            b_Scrap = chk_Scrapbooking_All.Checked
            b_scrapbooking_defaut = chk_scrapbooking_1.Checked
            b_scrapbooking_perso = chk_scrapbooking_2.Checked

            b_Filtre = chk_Filter_All.Checked
            b_scrapbooking_Filtres = chk_filter_1.Checked
            b_scrapbooking_Filtres_perso = chk_filter_2.Checked

            WallpapersFolder = txtpath_fond.Text
            b_DossierFondSousRep = chkDossierFondSousRep.Checked
            b_Stretch_wallpaper = chk_Stretch_wallpaper.Checked

            b_Filtre_NB_wallpaper = chkNoirBlanc_wallpaper.Checked
            b_Filtre_OP_wallpaper = chkOilPaint_wallpaper.Checked
            b_Filtre_GA_wallpaper = chkGamma_wallpaper.Checked
            b_Filtre_NE_wallpaper = chkNegate_wallpaper.Checked

            ' The maximum resolutions are copied as the combo text, without a numeric check.
            ResolutionMAX_Photo = cmbResolutionMAX_Photo.Text
            ImagesFolder = txtPath.Text
            b_DossierPhotoSousRep = chkDossierPhotoSousRep.Checked
            ResolutionMAX_Frame = cmbResolutionMAX_Frame.Text
            ResolutionMAX_Theme = cmbResolutionMAX_Theme.Text

            ' SelectedIndex is -1 when nothing is selected. It is clamped to 0, the random entry
            ' that the Update_* methods use when no specific item is chosen.
            index_Effet = cmbEffets.SelectedIndex
            If index_Effet < 0 Then
                index_Effet = 0
            End If

            index_Cadre = cmbCadre.SelectedIndex
            If index_Cadre < 0 Then
                index_Cadre = 0
            End If

            index_Theme = cmbTheme.SelectedIndex
            If index_Theme < 0 Then
                index_Theme = 0
            End If

            index_Scrap = cmbScrap.SelectedIndex
            If index_Scrap < 0 Then
                index_Scrap = 0
            End If

            index_Scrap_filtre = cmbFilter.SelectedIndex
            If index_Scrap_filtre < 0 Then
                index_Scrap_filtre = 0
            End If

            If b_AutoChangement Then
                ' c_temps holds one less than the stored interval and the tooltip adds the 1 back.
                ' For example, 10 gives c_temps 9 and the tooltip shows "~10 min".
                c_temps = t_change - 1
                Form3.ntInc.Text = Lang_Form3(22) & " ~" & c_temps + 1 & " min"
                Form3.ntInc.Icon = My.Resources.BE_SCREEN_AUTO
            Else
                ' With automatic change off, the tray tooltip shows only the program name and the
                ' stop icon.
                Form3.ntInc.Text = "ZapWallPaper"
                Form3.ntInc.Icon = My.Resources.BE_SCREEN_STOP
            End If

            Cursor.Current = Cursors.WaitCursor
            ' The save runs after every field above has been assigned. Form3 then refreshes its
            ' mode checks from the new values.
            Sauvegarder_Configuration_Utilisateur()
            Form3.Choix_Mode_Checked()
            Cursor.Current = Cursors.Default

        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try

    End Sub

    Private Sub btnSet_Click(sender As Object, e As EventArgs) Handles btnSet.Click
        Me.Close()
    End Sub



    ''' <summary>
    ''' For index 1 and up, reads the path of element Img&lt;index&gt; from the wallpaper list, so
    ''' index 3 reads "Img3". Index 0 or less clears the selection and shows random.jpg. If the file
    ''' is missing, the box keeps its current picture, but s_wallpaper and s_wallpaper_index still
    ''' take the new choice. SetProcessWorkingSetSize is called on both the success and the error
    ''' path.
    ''' </summary>
    Private Sub Afficher_Miniature_Fond(index As Integer)
        Dim ancienne As Image = Nothing

        Try
            If index > 0 Then
                s_wallpaper = xFile_wallpaper.GetElementValue("xml/Chemin", "Img" & index, 0)
                s_wallpaper_index = index
                If File.Exists(s_wallpaper) Then
                    ' Image.FromFile keeps the file locked until the Image is disposed, so the
                    ' thumbnail it replaces is disposed.
                    ancienne = PB_WallPaper.Image
                    PB_WallPaper.Image = Image.FromFile(s_wallpaper)
                End If
            Else
                s_wallpaper = ""
                s_wallpaper_index = 0
                Dim image_random As String = exedir & "App\" & "random.jpg"
                If File.Exists(image_random) Then
                    ancienne = PB_WallPaper.Image
                    PB_WallPaper.Image = Image.FromFile(image_random)

                End If
            End If
            ' The old thumbnail is disposed only after its replacement is assigned, so the picture
            ' box never holds a disposed image.
            If ancienne IsNot Nothing Then ancienne.Dispose()
            SetProcessWorkingSetSize()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
            SetProcessWorkingSetSize()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as the wallpaper thumbnail but reads the photo list. Unlike the
    ''' wallpaper version, index 0 leaves s_image as it was.
    ''' </summary>
    Private Sub Afficher_Miniature_Photo(index As Integer)
        Dim ancienne As Image = Nothing

        Try
            If index > 0 Then
                s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & index, 0)
                If File.Exists(s_image) Then
                    ancienne = PB_Photo.Image
                    PB_Photo.Image = Image.FromFile(s_image)
                End If

            Else
                Dim image_random As String = exedir & "App\" & "random.jpg"
                If File.Exists(image_random) Then
                    ancienne = PB_Photo.Image
                    PB_Photo.Image = Image.FromFile(image_random)
                End If
            End If
            If ancienne IsNot Nothing Then ancienne.Dispose()
            SetProcessWorkingSetSize()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
            SetProcessWorkingSetSize()
        End Try
    End Sub

    ''' <summary>
    ''' For index 1 and up, the path is Frames(index).Repertorie joined with Fichier. Index 0 uses
    ''' random.jpg. If the file is missing, the current thumbnail stays.
    ''' </summary>
    Private Sub Afficher_Miniature_Frame(index As Integer)

        Try
            Dim image_frame As String = exedir & "App\" & "random.jpg"
            If index > 0 Then
                image_frame = Frames(index).Repertorie & Frames(index).Fichier
            End If
            If File.Exists(image_frame) Then
                PB_Frame.Image = Image.FromFile(image_frame)

            End If

            SetProcessWorkingSetSize()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
            SetProcessWorkingSetSize()
        End Try
    End Sub

    ''' <summary>
    ''' A theme's preview is the screen.jpg inside its folder. Index 0 shows random.jpg instead.
    ''' </summary>
    Private Sub Afficher_Miniature_Theme(index As Integer)

        Try
            Dim image_theme As String
            Dim image_theme_random As String = exedir & "App\" & "random.jpg"

            If index > 0 Then

                image_theme = Themes(index).Repertoire & "screen.jpg"
                If File.Exists(image_theme) Then
                    ' The preview is copied out of the stream, which is then closed even when the
                    ' file cannot be decoded, so screen.jpg stays free to be rewritten.
                    Using snap_bmp As New FileStream(image_theme, FileMode.Open), snap As Image = Bitmap.FromStream(snap_bmp)
                        PB_Theme.Image = New Bitmap(snap)
                    End Using

                End If
            ElseIf File.Exists(image_theme_random) Then
                ' Only the random placeholder is loaded with FromFile here. Theme previews go
                ' through the stream above.
                PB_Theme.Image = Image.FromFile(image_theme_random)

            End If

            SetProcessWorkingSetSize()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
            SetProcessWorkingSetSize()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the path from the scrapbooking entry's folder and file name, with random.jpg for
    ''' index 0. A missing file leaves the current thumbnail in place.
    ''' </summary>
    Private Sub Afficher_Miniature_Scrap(index As Integer)

        Try
            Dim image_Scrap As String = exedir & "App\" & "random.jpg"

            If index > 0 Then
                image_Scrap = Scraps(index).Repertoire & Scraps(index).Fichier
            End If
            If File.Exists(image_Scrap) Then
                PB_Scrap.Image = Image.FromFile(image_Scrap)
            End If

            SetProcessWorkingSetSize()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
            SetProcessWorkingSetSize()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the scrapbooking thumbnail, but using the Scraps_filtres entries.
    ''' </summary>
    Private Sub Afficher_Miniature_Filtre(index As Integer)

        Try
            Dim image_filter As String = exedir & "App\" & "random.jpg"
            If index > 0 Then
                image_filter = Scraps_filtres(index).Repertoire & Scraps_filtres(index).Fichier
            End If
            If File.Exists(image_filter) Then
                PB_Filter.Image = Image.FromFile(image_filter)

            End If
            SetProcessWorkingSetSize()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
            SetProcessWorkingSetSize()
        End Try
    End Sub

    Private Sub VSB_Wallpaper_ValueChanged(sender As Object, e As EventArgs) Handles VSB_Wallpaper.ValueChanged
        Afficher_Miniature_Fond(VSB_Wallpaper.Value)

    End Sub

    Private Sub VSB_Photo_ValueChanged(sender As Object, e As EventArgs) Handles VSB_Photo.ValueChanged
        Afficher_Miniature_Photo(VSB_Photo.Value)

    End Sub

    ''' <summary>
    ''' The enable box is shown only for a real effect and mirrors Effets(index).enable. Index 0
    ''' hides it and clears it.
    ''' </summary>
    Private Sub Update_Effets(index As Integer)
        Dim b_visible As Boolean
        If index > 0 Then
            b_visible = True
            chk_Effet_enable.Checked = Effets(index).enable
        Else
            b_visible = False
            chk_Effet_enable.Checked = False
        End If
        chk_Effet_enable.Visible = b_visible
    End Sub

    Private Sub cmbFiltre_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEffets.SelectedIndexChanged
        Update_Effets(cmbEffets.SelectedIndex)
        ' The index is stored after the display update, so Update_Effets runs before index_Effet
        ' changes.
        index_Effet = cmbEffets.SelectedIndex
    End Sub

    ''' <summary>
    ''' Choosing a specific frame shows its thumbnail and fields and disables the random box. Index
    ''' 0 shows the placeholder, clears the fields, hides them and enables the random box.
    ''' chk_frame_enable is also set inside Afficher_Paramètres_Frame, to the same value.
    ''' </summary>
    Private Sub Update_Frame(index As Integer)
        Dim b_visible As Boolean
        If index > 0 Then
            b_visible = True

            Afficher_Miniature_Frame(index)
            Afficher_Paramètres_Frame(index)

            chk_frame_enable.Checked = Frames(index).enable
            chk_Frame_rnd.Enabled = False
        Else
            b_visible = False
            Afficher_Miniature_Frame(0)
            Afficher_Paramètres_Frame(0)

            chk_frame_enable.Checked = False
            chk_Frame_rnd.Enabled = True
        End If

        lbl_frame_name.Visible = b_visible
        txt_frame_name.Visible = b_visible
        lbl_Frame_Frame.Visible = b_visible
        txt_frame_frame.Visible = b_visible
        chk_frame_enable.Visible = b_visible
    End Sub


    Private Sub cmbCadre_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCadre.SelectedIndexChanged
        Update_Frame(cmbCadre.SelectedIndex)
        index_Cadre = cmbCadre.SelectedIndex
    End Sub

    ''' <summary>
    ''' Follows the frame logic, except that index 0 does not call Afficher_Paramètres_Theme. The
    ''' theme text boxes keep their last values but are hidden.
    ''' </summary>
    Private Sub Update_Theme(index As Integer)
        Dim b_visible As Boolean
        If index > 0 Then
            b_visible = True
            Afficher_Miniature_Theme(index)
            Afficher_Paramètres_Theme(index)

            chk_Theme_enable.Checked = Themes(index).enable
            chk_Theme_rnd.Enabled = False
        Else
            b_visible = False
            Afficher_Miniature_Theme(0)
            chk_Theme_enable.Checked = False
            chk_Theme_rnd.Enabled = True
        End If


        lbl_Theme_Name.Visible = b_visible
        txt_theme_name.Visible = b_visible
        lbl_Theme_Frame.Visible = b_visible
        txt_Theme_Frame.Visible = b_visible
        lbl_Theme_Img1.Visible = b_visible
        txt_theme_img1_x.Visible = b_visible
        txt_theme_img1_y.Visible = b_visible
        txt_theme_img1_p.Visible = b_visible
        lbl_Theme_Img2.Visible = b_visible
        txt_theme_img2_x.Visible = b_visible
        txt_theme_img2_y.Visible = b_visible
        txt_theme_img2_p.Visible = b_visible
        lbl_Theme_Img3.Visible = b_visible
        txt_theme_img3_x.Visible = b_visible
        txt_theme_img3_y.Visible = b_visible
        txt_theme_img3_p.Visible = b_visible
        chk_Theme_enable.Visible = b_visible
    End Sub


    Private Sub cmbTheme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTheme.SelectedIndexChanged
        Update_Theme(cmbTheme.SelectedIndex)
        index_Theme = cmbTheme.SelectedIndex
    End Sub

    ''' <summary>
    ''' Follows the frame logic for scrapbooking images. For index 0, Afficher_Paramètres_Scrap
    ''' fills the hidden fields with placeholder values.
    ''' </summary>
    Private Sub Update_Scrap(index As Integer)
        Dim b_visible As Boolean
        If index > 0 Then
            b_visible = True

            Afficher_Miniature_Scrap(index)
            Afficher_Paramètres_Scrap(index)
            chk_Scrapbooking_enable.Checked = Scraps(index).enable

            Me.chk_Scrap_rnd.Enabled = False
        Else
            b_visible = False
            Afficher_Miniature_Scrap(0)
            Afficher_Paramètres_Scrap(0)
            chk_Scrapbooking_enable.Checked = False
            chk_Scrap_rnd.Enabled = True
        End If

        lbl_Scrap_Name.Visible = b_visible
        txt_Scrapbooking_Name.Visible = b_visible
        lbl_Scrap_W.Visible = b_visible
        txt_Scrapbooking_W.Visible = b_visible
        lbl_Scrap_H.Visible = b_visible
        txt_Scrapbooking_H.Visible = b_visible
        lbl_Scrap_Size.Visible = b_visible
        txt_Scrapbooking_Size.Visible = b_visible
        lbl_Scrap_ratio.Visible = b_visible
        txt_Scrapbooking_Ratio.Visible = b_visible
        lbl_Scrap_X.Visible = b_visible
        txt_Scrapbooking_X.Visible = b_visible
        lbl_Scrap_Y.Visible = b_visible
        txt_Scrapbooking_Y.Visible = b_visible
        chk_Scrapbooking_enable.Visible = b_visible

    End Sub


    Private Sub cmbScrap_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbScrap.SelectedIndexChanged
        Update_Scrap(cmbScrap.SelectedIndex)
        index_Scrap = cmbScrap.SelectedIndex

    End Sub

    ''' <summary>
    ''' Index 0 also resets chk_Mode_Filtre to checked, the same default that
    ''' Afficher_Paramètres_Filtre applies.
    ''' </summary>
    Private Sub Update_Filtre(index As Integer)

        Dim b_visible As Boolean
        If index > 0 Then
            b_visible = True
            Afficher_Miniature_Filtre(index)
            Afficher_Paramètres_Filtre(index)

            chk_Filter_enable.Checked = Scraps_filtres(index).enable
            chk_Mode_Filtre.Checked = Scraps_filtres(index).filtre
            chk_Filter_rnd.Enabled = False

        Else
            b_visible = False
            Afficher_Miniature_Filtre(0)
            Afficher_Paramètres_Filtre(0)
            chk_Filter_enable.Checked = False
            chk_Mode_Filtre.Checked = True
            chk_Filter_rnd.Enabled = True
        End If

        chk_Filter_enable.Visible = b_visible
        chk_Mode_Filtre.Visible = b_visible
        lbl_Filter_Name.Visible = b_visible
        txt_Filter_Name.Visible = b_visible

    End Sub

    Private Sub cmbFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFilter.SelectedIndexChanged
        Update_Filtre(cmbFilter.SelectedIndex)
        index_Scrap_filtre = cmbFilter.SelectedIndex

    End Sub

    Private Sub chk_save_last_wallpaper_CheckedChanged(sender As Object, e As EventArgs) Handles chk_save_last_wallpaper.CheckedChanged
    End Sub

    ''' <summary>
    ''' Applies the archive choice at once, without waiting for Valider_Options. Form3's previous,
    ''' next and slideshow controls are visible only while archiving is on. The archive folder is
    ''' created or erased to match, and the archive list is reloaded in both cases.
    ''' </summary>
    Private Sub chk_save_last_wallpaper_Click(sender As Object, e As EventArgs) Handles chk_save_last_wallpaper.Click

        b_save = chk_save_last_wallpaper.Checked
        Form3.Fond_PREV.Visible = b_save
        Form3.Fond_SUIV.Visible = b_save
        Form3.Diaporama.Visible = b_save

        If b_save Then
            Creation_repertoire(WallpapersArchives)

        Else
            Effacer_repertoire(WallpapersArchives)
        End If
        ChargerArchives()
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a failing assignment, such as an index past the end of Frames,
    ''' skips to the next statement, so the remaining fields are still set.
    ''' </summary>
    Private Sub Afficher_Paramètres_Frame(index As Integer)
        On Error Resume Next
        If index > 0 Then
            txt_frame_name.Text = Frames(index).Nom
            txt_frame_frame.Text = Frames(index).C
            chk_frame_enable.Checked = Frames(index).enable

        Else
            txt_frame_name.Text = ""
            txt_frame_frame.Text = ""
            chk_frame_enable.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Copies the theme's name, frame, and the X, Y and P values of its three image slots into the
    ''' text boxes. Index 0 blanks them all.
    ''' </summary>
    Private Sub Afficher_Paramètres_Theme(index As Integer)
        On Error Resume Next
        If index > 0 Then

            txt_theme_name.Text = Themes(index).Nom
            txt_Theme_Frame.Text = Themes(index).Cadre

            txt_theme_img1_x.Text = Themes(index).Img1_X
            txt_theme_img1_y.Text = Themes(index).Img1_Y
            txt_theme_img1_p.Text = Themes(index).P1

            txt_theme_img2_x.Text = Themes(index).Img2_X
            txt_theme_img2_y.Text = Themes(index).Img2_Y
            txt_theme_img2_p.Text = Themes(index).P2

            txt_theme_img3_x.Text = Themes(index).Img3_X
            txt_theme_img3_y.Text = Themes(index).Img3_Y
            txt_theme_img3_p.Text = Themes(index).P3
        Else
            txt_theme_name.Text = ""
            txt_Theme_Frame.Text = ""
            txt_theme_img1_x.Text = ""
            txt_theme_img1_y.Text = ""
            txt_theme_img1_p.Text = ""
            txt_theme_img2_x.Text = ""
            txt_theme_img2_y.Text = ""
            txt_theme_img2_p.Text = ""
            txt_theme_img3_x.Text = ""
            txt_theme_img3_y.Text = ""
            txt_theme_img3_p.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Index 0 fills the fields with "Name" and zeros rather than leaving them blank.
    ''' </summary>
    Private Sub Afficher_Paramètres_Scrap(index As Integer)
        On Error Resume Next
        If index > 0 Then

            chk_Scrapbooking_enable.Checked = Scraps(index).enable
            txt_Scrapbooking_Name.Text = Scraps(index).Nom
            txt_Scrapbooking_W.Text = Scraps(index).Larg
            txt_Scrapbooking_H.Text = Scraps(index).Haut
            txt_Scrapbooking_Size.Text = Scraps(index).Size
            txt_Scrapbooking_Ratio.Text = Scraps(index).Ratio
            txt_Scrapbooking_X.Text = Scraps(index).X
            txt_Scrapbooking_Y.Text = Scraps(index).Y
        Else
            chk_Scrapbooking_enable.Checked = False
            txt_Scrapbooking_Name.Text = "Name"
            txt_Scrapbooking_W.Text = "0"
            txt_Scrapbooking_H.Text = "0"
            txt_Scrapbooking_Size.Text = "0"
            txt_Scrapbooking_Ratio.Text = "0"
            txt_Scrapbooking_X.Text = "0"
            txt_Scrapbooking_Y.Text = "0"

        End If
    End Sub

    ''' <summary>
    ''' Both branches read Scraps_filtres(index).Nom, index 0 included. On Error Resume Next keeps a
    ''' failing read from stopping the method.
    ''' </summary>
    Private Sub Afficher_Paramètres_Filtre(index As Integer)
        On Error Resume Next
        If index > 0 Then

            chk_Filter_enable.Checked = Scraps_filtres(index).enable
            chk_Mode_Filtre.Checked = Scraps_filtres(index).filtre
            txt_Filter_Name.Text = Scraps_filtres(index).Nom
        Else
            chk_Filter_enable.Checked = False
            chk_Mode_Filtre.Checked = True
            txt_Filter_Name.Text = Scraps_filtres(index).Nom 'non utilisé mais pour garder la compatibilité avec les anciens versions
        End If

    End Sub

    ''' <summary>
    ''' This has no Handles clause, so it runs only if attached with AddHandler. Checking the frames
    ''' master box also checks the effects box and enables both frame source boxes. Unchecking it
    ''' disables them but leaves chk_Effet checked.
    ''' </summary>
    Private Sub chk_Frame_Click(sender As Object, e As EventArgs)

        If chk_Frames_All.Checked Then
            chk_Effet.Checked = True
            chk_frames_1.Enabled = True
            chk_frames_2.Enabled = True
        Else
            chk_frames_1.Enabled = False
            chk_frames_2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Works like the frame version, for the two theme source boxes.
    ''' </summary>
    Private Sub chk_Theme_Click(sender As Object, e As EventArgs)
        If chk_Theme_All.Checked Then
            chk_Effet.Checked = True
            chk_themes_1.Enabled = True
            chk_themes_2.Enabled = True
        Else
            chk_themes_1.Enabled = False
            chk_themes_2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Works like the frame version, for the two scrapbooking source boxes.
    ''' </summary>
    Private Sub chk_Scrapbooking_Click(sender As Object, e As EventArgs)
        If chk_Scrapbooking_All.Checked Then
            chk_Effet.Checked = True
            chk_scrapbooking_1.Enabled = True
            chk_scrapbooking_2.Enabled = True
        Else
            chk_scrapbooking_1.Enabled = False
            chk_scrapbooking_2.Enabled = False
        End If
    End Sub

End Class
