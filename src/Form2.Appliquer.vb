Imports System.IO

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mettre à jour le fichier des effets, ZWPM-Effets.xml
    ''' </summary>
    Private Sub MAJ_Fichier_Effets()

        Try
            Dim i As Integer
            Dim xFile As XMLFile

            xFile = New XMLFile

            'mettre à vrai l'effet sélectionné
            Effets(cmbEffets.SelectedIndex).enable = chk_Effet_enable.Checked

            'FILTRES (effets)
            xFile.CreateRoot("xml")
            xFile.CreateAttribute("xml", "fr", "ZapWallPaper", 0)
            xFile.CreateElement("xml", "config", Nothing, 0)
            ' The count is written so the list of f1..fN elements can be read back with its size.
            xFile.CreateElement("xml/config", "nb", NB_Effets, 0)
            xFile.CreateElement("xml", "filters", Nothing, 0)

            ' Elements are named f1 to fN, following the array from index 1.
            For i = 1 To NB_Effets
                xFile.CreateElement("xml/filters", "f" & i, Nothing, 0)
                xFile.CreateAttribute("xml/filters/f" & i, "enable", BooleantoString(Effets(i).enable), 0)
                xFile.CreateAttribute("xml/filters/f" & i, "nom", Effets(i).Nom, 0)
            Next
            xFile.SaveFile(Fich_Config_Effets)
            xFile.CloseFile()
            xFile = Nothing

            ' The labels are refreshed only after a successful save. If it fails, they keep their
            ' old counts.
            chk_Effet.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

            lbl_effets_photo.Text = Lang_Form3(23) & " (" & Effets_Actif(NB_Effets) & ")"

        Catch ex As Exception
            Afficher_message(Lang_Message(10))
        End Try
    End Sub
    ''' <summary>
    ''' Mettre à jour le fichier .ini du cadre
    ''' </summary>
    Private Sub MAJ_Frame_INI(ByVal index As Integer)

        Dim s_Frames_Ini As String
        Try
            ' Index 0 means nothing is selected in the combo, and the arrays are used from index
            ' 1, so there is nothing to save.
            If index <= 0 Then Exit Sub

            'mettre à vrai les Frame sélectionnés
            Frames(index).enable = chk_frame_enable.Checked
            Frames(index).Nom = txt_frame_name.Text
            ' The TextChanged check keeps this text numeric, but a decimal value still passes
            ' IsNumeric, and CInt rounds half to even, so 2.5 becomes 2.
            Frames(index).C = CInt(txt_frame_frame.Text)

            ' The .ini sits next to the frame file and shares its base name, for example a Fichier
            ' of gold.png gives gold.ini. The parts are joined without a separator, so Repertorie
            ' must end with one.
            s_Frames_Ini = Frames(index).Repertorie & Path.GetFileNameWithoutExtension(Frames(index).Fichier) & ".ini"
            Enregistrer_Paramètres_Frame(s_Frames_Ini, index)
            Afficher_message(Lang_Form2(38) & " (" & txt_frame_name.Text & ") : " & Lang_Message(9))
        Catch ex As Exception
            Afficher_message(Lang_Form2(38) & " (" & txt_frame_name.Text & ") : " & Lang_Message(10))
        End Try
    End Sub
    ''' <summary>
    ''' Mettre à jour le fichier .ini du thème
    ''' </summary>
    Private Sub MAJ_Theme_INI(ByVal index As Integer)
        Dim s_Themes_Ini As String
        Try
            If index <= 0 Then Exit Sub

            'mettre à vrai les Theme sélectionnés
            Themes(index).enable = chk_Theme_enable.Checked
            Themes(index).Nom = txt_theme_name.Text
            Themes(index).Cadre = txt_Theme_Frame.Text

            Themes(index).Img1_X = CInt(txt_theme_img1_x.Text)
            Themes(index).Img1_Y = CInt(txt_theme_img1_y.Text)

            Themes(index).Img2_X = CInt(txt_theme_img2_x.Text)
            Themes(index).Img2_Y = CInt(txt_theme_img2_y.Text)

            Themes(index).Img3_X = CInt(txt_theme_img3_x.Text)
            Themes(index).Img3_Y = CInt(txt_theme_img3_y.Text)

            Themes(index).P1 = CInt(txt_theme_img1_p.Text)
            Themes(index).P2 = CInt(txt_theme_img2_p.Text)
            Themes(index).P3 = CInt(txt_theme_img3_p.Text)


            s_Themes_Ini = Themes(index).Repertoire & Path.GetFileNameWithoutExtension(Themes(index).Fichier) & ".ini"
            Enregistrer_Paramètres_Theme(s_Themes_Ini, index)
            Afficher_message(Lang_Form2(39) & " (" & txt_theme_name.Text & ") :" & Lang_Message(9))
        Catch ex As Exception
            Afficher_message(Lang_Form2(39) & " (" & txt_theme_name.Text & ") :" & Lang_Message(10))
        End Try
    End Sub
    ''' <summary>
    ''' Mettre à jour le fichier .ini du scrapbooking
    ''' </summary>
    Private Sub MAJ_Fichier_Scrap(ByVal index As Integer)

        Dim s_Scrap_Ini As String
        Try
            If index <= 0 Then Exit Sub

            'mettre à vrai les Scraps sélectionnés
            Scraps(index).enable = chk_Scrapbooking_enable.Checked
            Scraps(index).Nom = txt_Scrapbooking_Name.Text
            Scraps(index).Larg = txt_Scrapbooking_W.Text
            Scraps(index).Haut = txt_Scrapbooking_H.Text
            Scraps(index).Size = txt_Scrapbooking_Size.Text
            Scraps(index).Ratio = txt_Scrapbooking_Ratio.Text
            Scraps(index).X = txt_Scrapbooking_X.Text
            Scraps(index).Y = txt_Scrapbooking_Y.Text

            s_Scrap_Ini = Scraps(index).Repertoire & Path.GetFileNameWithoutExtension(Scraps(index).Fichier) & ".ini"
            Enregistrer_Paramètres_Scrap(s_Scrap_Ini, index)
            Afficher_message(Lang_Form2(40) & " (" & txt_Scrapbooking_Name.Text & ") : " & Lang_Message(9))
        Catch ex As Exception
            Afficher_message(Lang_Form2(40) & " (" & txt_Scrapbooking_Name.Text & ") : " & Lang_Message(10))
        End Try
    End Sub
    ''' <summary>
    ''' Mettre à jour le fichier .ini du filtre
    ''' </summary>
    Private Sub MAJ_Fichier_Filtre(ByVal index As Integer)

        Dim s_Scrap_Ini As String

        Try
            If index <= 0 Then Exit Sub
            'mettre à vrai les Scraps sélectionnés
            Scraps_filtres(index).enable = chk_Filter_enable.Checked
            Scraps_filtres(index).filtre = chk_Mode_Filtre.Checked
            Scraps_filtres(index).Nom = txt_Filter_Name.Text

            s_Scrap_Ini = Scraps_filtres(index).Repertoire & Path.GetFileNameWithoutExtension(Scraps_filtres(index).Fichier) & ".ini"
            Enregistrer_Paramètres_Filtre(s_Scrap_Ini, index)

            Afficher_message(Lang_Form2(40) & " (" & txt_Filter_Name.Text & ") : " & Lang_Message(9))
        Catch ex As Exception
            Afficher_message(Lang_Form2(40) & " (" & txt_Filter_Name.Text & ") : " & Lang_Message(10))
        End Try
    End Sub

    'BTN_ZAP
    ''' <summary>
    ''' Cree un wallpaper aléatoire avec la photo selectionnée à l'index et place le réultat dans le fichier WallPaper.jpg
    ''' </summary>
    Private Sub ZAP_Wallpaper()
        Try
            Dim s_tmp As String
            s_tmp = repfond_TMP & "WallPaper.jpg"


            s_wallpaper_index = VSB_Wallpaper.Value
            s_wallpaper = xFile_wallpaper.GetElementValue("xml/Chemin", "Img" & s_wallpaper_index, 0)
            If File.Exists(s_wallpaper) Then
                Form3.ntInc.Icon = My.Resources.RECYCLING


                'Redimensionner le fond écran et le placer dans WallPaper.jpg
                b_change_fond_ecran_update = True
                Image_Fond_seule(s_wallpaper, s_tmp)
                ' The calendar is drawn on the finished file, so it must come after resizing and
                ' before SetWallpaper_temp.
                If b_Calendar Then Ajouter_Calendrier(s_tmp)
                SetWallpaper_temp()
                b_change_fond_ecran_update = False
            Else
                Afficher_message("Error : " & s_wallpaper)
            End If

        Catch ex As Exception
            b_change_fond_ecran_update = False
            If b_debug Then Afficher_message(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Le même principe que ZAP_Cadre mais sans cadre, donc sans redimensionner la photo.
    ''' Prend la photo sélectionnée à l'index.
    ''' Prend la photo choisie et lui applique les filtres et la place dans le fichier WallPaper.jpg
    ''' </summary>
    Private Sub ZAP_Image()
        Try
            Dim s_tmp As String
            s_tmp = repfond_TMP & "Photo-resize.png"
            Dim s_Resultat As String
            s_Resultat = repfond_TMP & "WallPaper.jpg"


            s_image_index = VSB_Photo.Value

            ' Index 0 means no photo is selected, and the method then does nothing and shows no
            ' message.
            If s_image_index > 0 Then

                s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & s_image_index, 0)

                If File.Exists(s_image) Then
                    Form3.ntInc.Icon = My.Resources.RECYCLING

                    'Redimensionner la photo finale et la placer dans Photo-resize.png
                    b_change_fond_ecran_update = True

                    ' This is a two-step pipeline: the resized photo goes to Photo-resize.png, and
                    ' Appliquer_Filtre writes the final WallPaper.jpg from it.
                    Redimentionner_Image_finale(ResolutionMAX_Photo, s_image, s_tmp)

                    'Mettre les filtres s'ils sont activé et placer le résultat dans WallPaper.jpg
                    Appliquer_Filtre(s_tmp, s_Resultat, False)


                    'mettre le calendrier s'il est activé
                    If b_Calendar Then Ajouter_Calendrier(s_Resultat)
                    'actualiser
                    SetWallpaper_temp()
                    b_change_fond_ecran_update = False
                End If
            End If
        Catch ex As Exception
            b_change_fond_ecran_update = False
            If b_debug Then Afficher_message(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Cree un wallpaper aléatoire avec la photo ET un cadre selectionnés à l'index et place le résultat dans le fichier WallPaper.jpg
    ''' </summary>
    Private Sub ZAP_Cadre()
        Try
            Dim s_tmp As String
            s_tmp = repfond_TMP & "Photo-resize.png"
            Dim s_Resultat As String
            s_Resultat = repfond_TMP & "WallPaper.jpg"

            'le fond
            s_wallpaper_index = VSB_Wallpaper.Value
            ' With index 0, s_wallpaper keeps the background that was resolved last.
            If s_wallpaper_index > 0 Then
                s_wallpaper = xFile_wallpaper.GetElementValue("xml/Chemin", "Img" & s_wallpaper_index, 0)
            End If

            'La photo
            s_image_index = VSB_Photo.Value

            If s_image_index > 0 Then
                s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & s_image_index, 0)
                If File.Exists(s_image) Then
                    Form3.ntInc.Icon = My.Resources.RECYCLING

                    'redimensionner la photo et la placer dans le fond avec le cadre
                    b_change_fond_ecran_update = True

                    'Redimensionner la photo finale et la placer dans Photo-resize.png
                    Redimentionner_Image_finale(ResolutionMAX_Frame, s_image, s_tmp)

                    'Appliquer un cadre aléatoire sur une photo.
                    b_frames_rnd = False
                    Appliquer_Cadre(s_tmp, s_Resultat, False)

                    'mettre le calendrier s'il est activé
                    If b_Calendar Then Ajouter_Calendrier(s_Resultat)
                    'actualiser
                    b_frames_rnd = True
                    SetWallpaper_temp()
                    b_change_fond_ecran_update = False
                End If
            End If

        Catch ex As Exception
            b_frames_rnd = True
            b_change_fond_ecran_update = False
            If b_debug Then Afficher_message(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Localiser l'image sélectionnée
    ''' </summary>
    Private Sub btn_localiser_Click(sender As Object, e As EventArgs) Handles btn_localiser.Click
        Try
            Dim explorerprcs As New Process
            Cursor.Current = Cursors.WaitCursor
            s_image_index = VSB_Photo.Value
            If s_image_index > 0 Then

                If File.Exists(Fich_Config_Images) = True Then
                    s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & s_image_index, 0)
                    If File.Exists(s_image) = True Then
                        ' Starting a process on a folder path opens it in the shell. Close only
                        ' frees this Process object's handle, and the window stays open.
                        explorerprcs.StartInfo.FileName = Path.GetDirectoryName(s_image)
                        explorerprcs.Start()
                        explorerprcs.Close()
                    Else
                        Afficher_message("Error : " & s_image)
                    End If
                End If
            Else
                ' With no photo selected, the folder of the first listed image (Img1) is opened
                ' instead.
                If File.Exists(Fich_Config_Images) = True Then
                    s_image = xFile_image.GetElementValue("xml/Chemin", "Img1", 0)
                    If Directory.Exists(Path.GetDirectoryName(s_image)) Then
                        If File.Exists(s_image) = True Then
                            explorerprcs.StartInfo.FileName = Path.GetDirectoryName(s_image)
                            explorerprcs.Start()
                            explorerprcs.Close()
                        Else
                            Afficher_message("Error : " & s_image)
                        End If
                    End If
                End If
            End If
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Si on sélectionne le mode frames par défaut, donc afficher les cadres qui sont dans le repertoire par défaut.
    ''' </summary>
    Private Sub chk_frames_defaut_Click(sender As Object, e As EventArgs)

        b_frames_defaut = chk_frames_1.Checked
        Chargerframes()
        MAJ_cmb_Frame()
        ' The label is rebuilt after Chargerframes so NB_Frames shows the count for the new mode.
        chk_Frames_All.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form2(22) & " (" & NB_Frames & ") + " & Lang_Form2(20) & " (" & nb_images & ")"
    End Sub
    ''' <summary>
    ''' Si on sélectionne le mode frames perso, donc afficher les cadres qui sont dans le repertoire de l'utilisateur
    ''' </summary>
    Private Sub chk_frames_perso_Click(sender As Object, e As EventArgs)

        b_frames_perso = chk_frames_2.Checked
        Chargerframes()
        MAJ_cmb_Frame()
        chk_Frames_All.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form2(22) & " (" & NB_Frames & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

    End Sub

    Private Sub chk_themes_defaut_Click(sender As Object, e As EventArgs)

        b_themes_defaut = chk_themes_1.Checked
        ChargerThemes()
        MAJ_cmb_Theme()
        chk_Theme_All.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form2(23) & " (" & NB_Themes & ") + " & Lang_Form2(20) & " (" & nb_images & ")"
    End Sub
    Private Sub chk_themes_perso_Click(sender As Object, e As EventArgs)

        b_themes_perso = chk_themes_2.Checked
        ChargerThemes()
        MAJ_cmb_theme()
        chk_Theme_All.Text = Lang_Form2(35) & " (" & NB_Fonds & ") + " & Lang_Form2(23) & " (" & NB_Themes & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

    End Sub


    Private Sub chk_scrapbooking_defaut_Click(sender As Object, e As EventArgs)

        b_scrapbooking_defaut = chk_scrapbooking_1.Checked
        ChargerScrap()
        MAJ_cmb_Scrapbooking()
        chk_Scrapbooking_All.Text = Lang_Form2(40) & " (" & NB_Scrap & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

    End Sub
    Private Sub chk_scrapbooking_perso_Click(sender As Object, e As EventArgs)

        b_scrapbooking_perso = chk_scrapbooking_2.Checked
        ChargerScrap()
        MAJ_cmb_Scrapbooking()
        chk_Scrapbooking_All.Text = Lang_Form2(40) & " (" & NB_Scrap & ") + " & Lang_Form2(20) & " (" & nb_images & ")"

    End Sub

#Region "Evenement texte changé"
    ''' <summary>
    ''' Vérifie que Border du Cadre est bien de type numérique
    ''' </summary>
    Private Sub txt_frame_frame_TextChanged(sender As Object, e As EventArgs) Handles txt_frame_frame.TextChanged
        ' Clearing the box fails IsNumeric, so the default goes back in at once. The new text is
        ' numeric, so the TextChanged event this assignment raises stops after one pass.
        If Not IsNumeric(txt_frame_frame.Text) Then txt_frame_frame.Text = "10"
    End Sub
    ''' <summary>
    ''' Vérifie que Border du Cadre de Theme est bien de type numérique
    ''' </summary>
    Private Sub txt_Theme_Frame_TextChanged(sender As Object, e As EventArgs) Handles txt_Theme_Frame.TextChanged
        If Not IsNumeric(txt_Theme_Frame.Text) Then txt_Theme_Frame.Text = "10"
    End Sub
    ''' <summary>
    ''' Vérifie que la position en X de l'image est bien de type numérique
    ''' </summary>
    Private Sub txt_theme_img1_x_TextChanged(sender As Object, e As EventArgs) Handles txt_theme_img1_x.TextChanged
        If Not IsNumeric(txt_theme_img1_x.Text) Then txt_theme_img1_x.Text = "0"
    End Sub
    ''' <summary>
    ''' Vérifie que la position en Y de l'image est bien de type numérique
    ''' </summary>
    Private Sub txt_theme_img1_y_TextChanged(sender As Object, e As EventArgs) Handles txt_theme_img1_y.TextChanged
        If Not IsNumeric(txt_theme_img1_y.Text) Then txt_theme_img1_y.Text = "0"
    End Sub
    ''' <summary>
    ''' Vérifie que la position en Pourcentage de l'image est bien de type numérique
    ''' </summary>
    Private Sub txt_theme_img1_p_TextChanged(sender As Object, e As EventArgs) Handles txt_theme_img1_p.TextChanged
        If Not IsNumeric(txt_theme_img1_p.Text) Then txt_theme_img1_p.Text = "1"
    End Sub
    ''' <summary>
    ''' Vérifie que la position en X de l'image est bien de type numérique
    ''' </summary>
    Private Sub txt_theme_img2_x_TextChanged(sender As Object, e As EventArgs) Handles txt_theme_img2_x.TextChanged
        If Not IsNumeric(txt_theme_img2_x.Text) Then txt_theme_img2_x.Text = "0"
    End Sub
    ''' <summary>
    ''' Vérifie que la position en Y de l'image est bien de type numérique
    ''' </summary>
    Private Sub txt_theme_img2_y_TextChanged(sender As Object, e As EventArgs) Handles txt_theme_img2_y.TextChanged
        If Not IsNumeric(txt_theme_img2_y.Text) Then txt_theme_img2_y.Text = "0"
    End Sub
    ''' <summary>
    ''' Vérifie que la position en Pourcentage de l'image est bien de type numérique
    ''' </summary>
    Private Sub txt_theme_img2_p_TextChanged(sender As Object, e As EventArgs) Handles txt_theme_img2_p.TextChanged
        If Not IsNumeric(txt_theme_img2_p.Text) Then txt_theme_img2_p.Text = "1"
    End Sub
    ''' <summary>
    ''' Vérifie que la position en X de l'image est bien de type numérique
    ''' </summary>
    Private Sub txt_theme_img3_x_TextChanged_1(sender As Object, e As EventArgs) Handles txt_theme_img3_x.TextChanged
        If Not IsNumeric(txt_theme_img3_x.Text) Then txt_theme_img3_x.Text = "0"
    End Sub
    ''' <summary>
    ''' Vérifie que la position en Y de l'image est bien de type numérique
    ''' </summary>
    Private Sub txt_theme_img3_y_TextChanged(sender As Object, e As EventArgs) Handles txt_theme_img3_y.TextChanged
        If Not IsNumeric(txt_theme_img3_y.Text) Then txt_theme_img3_y.Text = "0"
    End Sub
    ''' <summary>
    ''' Vérifie que la position en Pourcentage de l'image est bien de type numérique
    ''' </summary>
    Private Sub txt_theme_img3_p_TextChanged(sender As Object, e As EventArgs) Handles txt_theme_img3_p.TextChanged
        If Not IsNumeric(txt_theme_img3_p.Text) Then txt_theme_img3_p.Text = "1"
    End Sub

    Private Sub txt_Scrapbooking_Size_TextChanged(sender As Object, e As EventArgs) Handles txt_Scrapbooking_Size.TextChanged
        ' A non-numeric entry is replaced by the stored value of the layout selected in cmbScrap,
        ' not by a fixed default.
        If Not IsNumeric(txt_Scrapbooking_Size.Text) Then txt_Scrapbooking_Size.Text = Scraps(cmbScrap.SelectedIndex).Size
    End Sub
    Private Sub txt_Scrapbooking_Ratio_TextChanged(sender As Object, e As EventArgs) Handles txt_Scrapbooking_Ratio.TextChanged
    End Sub
    Private Sub txt_Scrapbooking_X_TextChanged(sender As Object, e As EventArgs) Handles txt_Scrapbooking_X.TextChanged
        If Not IsNumeric(txt_Scrapbooking_X.Text) Then txt_Scrapbooking_X.Text = Scraps(cmbScrap.SelectedIndex).X
    End Sub
    Private Sub txt_Scrapbooking_Y_TextChanged(sender As Object, e As EventArgs) Handles txt_Scrapbooking_Y.TextChanged

        If Not IsNumeric(txt_Scrapbooking_Y.Text) Then txt_Scrapbooking_Y.Text = Scraps(cmbScrap.SelectedIndex).Y
    End Sub
    Private Sub txt_Scrapbooking_W_TextChanged(sender As Object, e As EventArgs) Handles txt_Scrapbooking_W.TextChanged
        ' This handler always puts back the stored Larg, so any edit reverts at once and the width
        ' can only change through the Scraps entry. Setting the same text again does not re-raise
        ' TextChanged, so this does not loop; an empty width is set as "", not as Nothing.
        txt_Scrapbooking_W.Text = If(Scraps(cmbScrap.SelectedIndex).Larg, "")
    End Sub
    Private Sub txt_Scrapbooking_H_TextChanged(sender As Object, e As EventArgs) Handles txt_Scrapbooking_H.TextChanged
        ' As with the width, any edit reverts to the stored Haut, which leaves the height
        ' effectively read-only in this form.
        txt_Scrapbooking_H.Text = If(Scraps(cmbScrap.SelectedIndex).Haut, "")
    End Sub

#End Region

    Private Sub btn_ZAP_Fond_Click(sender As Object, e As EventArgs) Handles btn_ZAP_Fond.Click

        ' If nothing is selected but backgrounds exist, the first one is taken, so the button is
        ' never a silent no-op while the list is not empty.
        If VSB_Wallpaper.Value <= 0 AndAlso (NB_Fonds > 0 And VSB_Wallpaper.Maximum > 0) Then VSB_Wallpaper.Value = 1
        If VSB_Wallpaper.Value > 0 Then
            Me.Hide()
            Afficher_message(Lang_Form2(6))
            ZAP_Wallpaper()
            Form3.Actualiser_Affichage_Temps(False)
            Me.Show()
        End If
    End Sub

    Private Sub btn_ZAP_Photo_Click(sender As Object, e As EventArgs) Handles btn_ZAP_Photo.Click
        ' If nothing is selected but photos exist, the first photo is taken.
        If VSB_Photo.Value <= 0 AndAlso (nb_images > 0 And VSB_Photo.Maximum > 0) Then VSB_Photo.Value = 1
        If VSB_Photo.Value > 0 Then
            Me.Hide()
            ' ZAP_Image reads ResolutionMAX_Photo, so the combo value must be stored before the
            ' call.
            ResolutionMAX_Photo = cmbResolutionMAX_Photo.Text
            Afficher_message(Lang_Form2(6))
            ZAP_Image()
            Form3.Actualiser_Affichage_Temps(False)
            Me.Show()
        End If

    End Sub
    Private Sub ZAP_Frame()
        'tester si une photo est selectionner
        If VSB_Photo.Value <= 0 AndAlso (nb_images > 0 And VSB_Photo.Maximum > 0) Then VSB_Photo.Value = 1
        If VSB_Photo.Value > 0 Then

            Afficher_message(Lang_Form2(6))
            Me.Hide()
            ' ZAP_Cadre reads ResolutionMAX_Frame, so it must be stored before the call.
            ResolutionMAX_Frame = cmbResolutionMAX_Frame.Text

            index_Cadre = cmbCadre.SelectedIndex
            If index_Cadre > 0 Then
                Dim nom As String
                Dim i As Integer

                ' Keep the name before saving, because Chargerframes reloads and sorts Frames,
                ' so index_Cadre no longer points to the same frame afterwards.
                nom = txt_frame_name.Text

                'enregistrer le nouveau classement dans le fichier INI
                MAJ_Frame_INI(index_Cadre)

                Chargerframes()
                MAJ_cmb_Frame()
                'took the index of frame which have the same name
                For i = 1 To NB_Frames
                    If Frames(i).Nom = nom Then index_Cadre = i
                Next
                cmbCadre.SelectedIndex = index_Cadre
            End If


            ZAP_Cadre()


            Form3.Actualiser_Affichage_Temps(False)

            Me.Show()
        End If
    End Sub

    ''' <summary>
    ''' Only landscape photos go on: the width must be strictly greater than the height, so
    ''' 1920x1080 passes while 1080x1080 or 1080x1920 shows Lang_Message(5). Image.FromFile keeps
    ''' the file locked until Dispose, so the size is read and the image released before the photo
    ''' is processed.
    ''' </summary>
    Private Sub btn_ZAP_Frame_Click(sender As Object, e As EventArgs) Handles btn_ZAP_Frame.Click
        'verifier que la photo tient dans le cadre
        Dim i_Height, i_Width As Integer
        Dim im_Frame As Image

        ' The photo measured is the one ZAP_Cadre frames: the selected one, or the first.
        If VSB_Photo.Value <= 0 AndAlso (nb_images > 0 And VSB_Photo.Maximum > 0) Then VSB_Photo.Value = 1
        If VSB_Photo.Value > 0 Then s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & VSB_Photo.Value, 0)
        If Not File.Exists(s_image) Then Exit Sub
        im_Frame = Image.FromFile(s_image)
        i_Height = im_Frame.Height
        i_Width = im_Frame.Width
        im_Frame.Dispose()

        If i_Width <= i_Height Then
            Afficher_message(Lang_Message(5))
        Else
            ZAP_Frame()
        End If
    End Sub


    Private Sub ZAP_Theme()

        'tester si une photo est selectionner
        If VSB_Photo.Value <= 0 AndAlso (nb_images > 0 And VSB_Photo.Maximum > 0) Then VSB_Photo.Value = 1
        If VSB_Photo.Value > 0 Then
            Afficher_message(Lang_Form2(6))
            Me.Hide()
            ResolutionMAX_Theme = cmbResolutionMAX_Theme.Text

            index_Theme = cmbTheme.SelectedIndex

            Afficher_message(Lang_Form2(6))
            If index_Theme > 0 Then
                Dim nom As String
                Dim i As Integer

                ' Keep the name before saving, because ChargerThemes reorders Themes and
                ' invalidates index_Theme.
                nom = txt_theme_name.Text

                'enregistrer le nouveau classement dans le fichier INI
                MAJ_Theme_INI(index_Theme)

                ChargerThemes()

                MAJ_cmb_Theme()


                'took the index of theme which have the same name
                For i = 1 To NB_Themes
                    If Themes(i).Nom = nom Then index_Theme = i
                Next
                cmbTheme.SelectedIndex = index_Theme

            End If

            ' b_themes_rnd is cleared only while Form3 builds the theme wallpaper (mode 4), and it
            ' is set again before the wallpaper is applied.
            b_themes_rnd = False
            Form3.changement_wallpaper_update(4)
            b_themes_rnd = True
            SetWallpaper_temp()
            Form3.Actualiser_Affichage_Temps(False)
            Me.Show()
        End If
    End Sub

End Class
