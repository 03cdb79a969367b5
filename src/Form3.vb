''' <summary>
''' Runs the wallpaper changer from a tray icon and its context menu: on load it works out the
''' folders and configuration file paths, then either runs first-time setup or loads the saved
''' configuration and either changes the wallpaper or re-applies the previous one. tmTime counts
''' minutes down in c_temps, and at zero it either does the whole change in one tick or queues steps
''' that ImageMagick.exec_prog runs one at a time, spread over the interval.
''' Actualiser_Affichage_Temps is the shared reset point: it rearms the countdown, ends any step
''' batch, and sets the tray icon, text and checkmark. Menu handlers flip shared flags, then call
''' Choix_Mode_Checked and save the user configuration. Quitter waits for the external image
''' processes, closes the xFile objects, saves, and ends the process.
''' </summary>
Public Class Form3

    Private Declare Auto Function GetTickCount Lib "kernel32" () As Long

    Private Function GetOSLanguage() As String
        ' Returns the IETF tag of the culture the OS UI was installed with, such as "fr-FR"; the
        ' caller splits it on "-" and looks only at the first part.
        Return System.Globalization.CultureInfo.InstalledUICulture.IetfLanguageTag
    End Function
    'Lancement du programme
    Private Sub Form3_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' With Resume Next, a failing statement is skipped and the next one runs, so a failed step
        ' leaves later fields with whatever values they already had.
        On Error Resume Next
        Dim Tab() As String
        Dim Version As String = My.Application.Info.Version.ToString
        ' Later lines append file names straight onto exedir (exedir & "App\Magick.jpg"), so the
        ' value Good_DIR returns must already work as a path prefix.
        exedir = Good_DIR(System.IO.Path.GetDirectoryName(Application.ExecutablePath))
        Visible = False

        ' The Pictures folder is the default wallpaper folder, with Documents as the fallback; in
        ' VB an empty string also compares equal to Nothing, so an empty Pictures path also takes
        ' the fallback.
        If My.Computer.FileSystem.SpecialDirectories.MyPictures <> Nothing Then
            Folder_ZapWallPaper = Good_DIR(My.Computer.FileSystem.SpecialDirectories.MyPictures)
        Else
            Folder_ZapWallPaper = Good_DIR(My.Computer.FileSystem.SpecialDirectories.MyDocuments)
        End If

        Folder_CurrentUser = Good_DIR(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
        ' When help.html sits beside the executable, per-user files go to Other\Temp under the
        ' program folder instead of the user's application data.
        If System.IO.File.Exists(exedir & "help.html") Then
            Folder_CurrentUser = Good_DIR(exedir & "Other\Temp")
        End If
        Tab = Split(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, Version)

        Folder_FichConfINI = Good_DIR(Tab(0))

        ' Effacer_repertoire gets the full versioned all-users path here, not the trimmed Tab(0).
        Effacer_repertoire(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData)
        ' repfond_TMP is the folder that later code uses for WallPaper.jpg and WallPaper_old.jpg.
        repfond_TMP = Folder_CurrentUser
        scan_fichier_langue()

        ' All six configuration paths are built from Folder_CurrentUser, so they have to come
        ' after the help.html check.
        Fich_Config_Utilisateur = Folder_CurrentUser & "ZWPM-Config.xml"
        Fich_Config_Wallpaper = Folder_CurrentUser & "ZWPM-Wallpaper.xml"
        Fich_Config_Wallpaper_index = Folder_CurrentUser & "ZWPM-Wallpaper-random.xml"
        Fich_Config_Images = Folder_CurrentUser & "ZWPM-Pictures.xml"
        Fich_Config_Images_index = Folder_CurrentUser & "ZWPM-Pictures-random.xml"
        Fich_Config_Effets = Folder_CurrentUser & "ZWPM-Effets.xml"

        ' Stops tmTime and resets the countdown first, so no tick can run while setup is still in
        ' progress.
        Actualiser_Affichage_Temps(False)
        ntInc.Visible = False

        ' A missing user configuration means first run: the OS culture picks the language ("fr-CA"
        ' gives "fr", "de-DE" gives "en"), and INITIALISATION_ZAPWALLPAPER does the setup.
        If Not System.IO.File.Exists(Fich_Config_Utilisateur) Then
            Tab = Split(GetOSLanguage(), "-")
            If Tab(0) = "fr" Then
                Choix_Langue = "fr"
            Else
                Choix_Langue = "en"
            End If
            Change_langue(Choix_Langue)
            INITIALISATION_ZAPWALLPAPER()
        Else
            ' Loading the configuration first lets Repertoire_DEF and Change_langue see the saved
            ' values, such as Choix_Langue.
            Charger_Configuration_Utilisateur()

            Repertoire_DEF(Folder_FichConfINI, Folder_ZapWallPaper, False)
            Change_langue(Choix_Langue)
            Images_DEF(False)

            ntInc.Visible = True

            Choix_Mode_Checked()

            ' If b_StartMin is off, Form2 opens and the timer waits for the final
            ' Actualiser_Affichage_Temps(True); if it is on, tmTime starts right away.
            If Not b_StartMin Then
                Form2.Show()
            Else
                tmTime.Enabled = True
            End If

            ' Change at start if requested. Otherwise, change once when the stored OLD_Month
            ' differs from today's month and reset the calendar (OLD_Month 3 in April becomes 4).
            ' Otherwise re-apply WallPaper_old.jpg.
            If b_Change_at_start Then
                change_now()

            Else
                If OLD_Month <> Date.Today.Month Then
                    Reset_calendar = True
                    OLD_Month = Date.Today.Month
                    change_now()
                Else
                    SetWallpaper_archive(repfond_TMP & "WallPaper_old.jpg")
                End If
            End If


            ' Rearms c_temps to t_change after any change_now, so the first automatic change comes
            ' a full interval later.
            Actualiser_Affichage_Temps(True)
        End If

    End Sub

    ''' <summary>
    ''' First-run setup: sets App\Magick.jpg as wallpaper, defines folders and counts images;
    ''' DoEvents lets pending UI messages run before the message box.
    ''' </summary>
    Public Sub INITIALISATION_ZAPWALLPAPER()

        Try
            SetWallpaper_DEF(exedir & "App\Magick.jpg")
            Repertoire_DEF(Folder_FichConfINI, Folder_ZapWallPaper, False)
            Images_DEF(False)
            Application.DoEvents()

            ' With nb_images at 0 the user is offered the folder picker; declining continues with
            ' no images.
            If nb_images = 0 Then
                Dim reponse As Long
                reponse = MsgBox(Lang_Form2(31), vbYesNo, "ZapWallPaper")
                If reponse = vbYes Then
                    Selection_repertoire_photos()
                End If
            End If

            ntInc.Visible = True
            Choix_Mode_Checked()
            change_now()

            SetProcessWorkingSetSize()
            Actualiser_Affichage_Temps(True)

            ' The balloon shows the running version and stays up for 5000 ms.
            ntInc.BalloonTipTitle = "ZapWallPaper Magick - " & String.Format("{0}", My.Application.Info.Version.ToString)
            ntInc.BalloonTipText = Lang_Form3(4)
            ntInc.ShowBalloonTip(5000)
        Catch ex As Exception
            ' Exceptions are swallowed unless b_debug is set, in which case only the message is
            ' shown.
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' ARRET_ZAPWALLPAPER is set and the timer stopped before waiting on convert, composite and
    ''' mogrify, so no new step starts and no image process is still running when the XML files are
    ''' closed and the configuration saved.
    ''' </summary>
    Private Sub Quitter()
        Try
            ARRET_ZAPWALLPAPER = True
            Actualiser_Affichage_Temps(False)
            Attendre_fin_processus("convert")
            Attendre_fin_processus("composite")
            Attendre_fin_processus("mogrify")

            ' Each xFile object is closed only when its file exists on disk.
            If System.IO.File.Exists(Fich_Config_Wallpaper) Then
                xFile_wallpaper.CloseFile()
            End If

            If System.IO.File.Exists(Fich_Config_Wallpaper_index) Then
                xFile_wallpaper_index.CloseFile()
            End If

            If System.IO.File.Exists(Fich_Config_Images) Then
                xFile_image.CloseFile()
            End If

            If System.IO.File.Exists(Fich_Config_Images_index) Then
                xFile_image_index.CloseFile()
            End If

            Sauvegarder_Configuration_Utilisateur()
            ' When b_Wallpaper_DEF is set, the wallpaper is reset to a file chosen by the string
            ' GetOSName returns; any other value falls back to App\Magick.jpg.
            If b_Wallpaper_DEF Then
                Dim os As String
                os = OsName.GetOSName()
                If os = "9" Then
                    SetWallpaper_DEF(WallpapersFolder_DEF & "win7.jpg")
                ElseIf os = "8" Then
                    SetWallpaper_DEF(WallpapersFolder_DEF & "win8.jpg")

                ElseIf os = "6" Then
                    SetWallpaper_DEF(WallpapersFolder_DEF & "xp.jpg")
                Else
                    SetWallpaper_DEF(exedir & "App\Magick.jpg")

                End If
            End If

            ' The icon is hidden before End, because End stops the process at once with no further
            ' form handling.
            ntInc.Visible = False
            End

        Catch ex As Exception
            ' In the catch branch the process ends only when b_debug is set; otherwise Quitter
            ' returns and the program keeps running.
            If b_debug Then
                Afficher_message(ex.Message)
                ntInc.Visible = False
                End
            End If
        End Try
    End Sub

    'Fermeture totale du programme
    Private Sub Form3_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the form goes through Quitter, so it ends the program the same way the Quit menu
        ' item does.
        Quitter()
    End Sub

    ''' <summary>
    ''' Any resize, minimizing included, hides the form and removes it from the taskbar, leaving
    ''' only the tray icon.
    ''' </summary>
    Private Sub Form3_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        Try
            ntInc.Visible = True
            Me.WindowState = FormWindowState.Minimized
            Me.Visible = False

            ShowInTaskbar = False
            SetProcessWorkingSetSize()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Empties the step queue (one slot, count 0) before ZapWallPaper fills it; tmTime reads
    ''' nb_change_fond_ecran afterwards to size the batch.
    ''' </summary>
    Private Sub changement_wallpaper()
        Try
            nb_change_fond_ecran = 0
            ReDim change_fond_ecran(nb_change_fond_ecran)

            ZapWallPaper()

        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sets the busy icon and hands choix to ZapWallPaper_Update; the icon is not restored here.
    ''' </summary>
    Public Sub changement_wallpaper_update(ByVal choix As Integer)
        Try
            ntInc.Icon = My.Resources.RECYCLING
            ZapWallPaper_Update(choix)
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Actualiser_Affichage_Temps runs first, so its auto or stop icon is replaced right away by
    ''' the busy icon. b_change_fond_ecran_update brackets the change and SetWallpaper_temp, the
    ''' same sequence as the one-shot branch of tmTime_Tick.
    ''' </summary>
    Private Sub change_now()
        Try
            Actualiser_Affichage_Temps(True)
            ntInc.Icon = My.Resources.RECYCLING
            b_change_fond_ecran_update = True

            changement_wallpaper()
            SetWallpaper_temp()
            b_change_fond_ecran_update = False
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Manuel_change_wallpaper blocks re-entry. Only a left double-click while Form2 is closed
    ''' acts: it stops the slideshow and the timer, changes the wallpaper, then rearms the
    ''' countdown. The flag is cleared on every path that does not throw.
    ''' </summary>
    Private Sub ntInc_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ntInc.MouseDoubleClick

        Try
            If Not Manuel_change_wallpaper Then
                Manuel_change_wallpaper = True
                If e.Button = System.Windows.Forms.MouseButtons.Left Then

                    If Not b_form2 Then
                        tmDiaporama.Enabled = False
                        Diaporama.Checked = False
                        Actualiser_Affichage_Temps(False)
                        Afficher_message(Lang_Form2(6))
                        change_now()
                        Actualiser_Affichage_Temps(True)
                        Manuel_change_wallpaper = False
                    End If
                End If

            End If

            Manuel_change_wallpaper = False
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Counts one-second ticks from 0 to 59; passing 59 takes one minute off c_temps.
    ''' </summary>
    Dim i_time As Integer
    Dim i_heure As String
    ''' <summary>
    ''' Set after a chime plays and cleared in any minute other than 00, 15, 30 or 45, so each chime
    ''' plays once even though its minute lasts about 60 ticks.
    ''' </summary>
    Dim jouer_son As Boolean
    ''' <summary>
    ''' Seconds since the last queued step ran.
    ''' </summary>
    Dim secondes_etape As Integer
    ''' <summary>
    ''' Number of steps in the current batch, kept so the tray text can show progress.
    ''' </summary>
    Dim nb_total_change As Integer

    Private Sub tmTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmTime.Tick
        Try
            i_time = i_time + 1

            ' A minute comes off c_temps only when auto change is on and no step batch is running;
            ' at zero or below the text reads "< 1 min".
            If i_time > 59 Then
                i_time = 0
                If b_AutoChangement And Not b_Action_wallpaper Then
                    c_temps = c_temps - 1
                    If c_temps > 0 Then
                        ntInc.Text = Lang_Form3(22) & " ~" & c_temps & " min"
                    Else
                        ntInc.Text = Lang_Form3(22) & " < 1 min"
                    End If
                End If
            End If

            ' The minute is formatted with two digits (5 becomes "05") so it matches the Case
            ' strings below.
            i_heure = Minute(System.DateTime.Now).ToString("00")

            ' Minute 00 plays COUCOU.WAV and 15, 30 and 45 play DONG.WAV, each only when
            ' b_JouerSon is set and the file exists.
            Select Case i_heure
                Case "00"
                    If Not jouer_son Then
                        If b_JouerSon And System.IO.File.Exists(exedir & "App\COUCOU.WAV") Then
                            My.Computer.Audio.Play(exedir & "App\COUCOU.WAV")
                            jouer_son = True
                        End If
                    End If
                Case "15"
                    If Not jouer_son Then
                        If b_JouerSon And System.IO.File.Exists(exedir & "App\DONG.WAV") Then
                            My.Computer.Audio.Play(exedir & "App\DONG.WAV")
                            jouer_son = True
                        End If
                    End If
                Case "30"
                    If Not jouer_son Then
                        If b_JouerSon And System.IO.File.Exists(exedir & "App\DONG.WAV") Then
                            My.Computer.Audio.Play(exedir & "App\DONG.WAV")
                            jouer_son = True
                        End If
                    End If
                Case "45"
                    If Not jouer_son Then
                        If b_JouerSon And System.IO.File.Exists(exedir & "App\DONG.WAV") Then
                            My.Computer.Audio.Play(exedir & "App\DONG.WAV")
                            jouer_son = True
                        End If
                    End If
                Case Else
                    jouer_son = False
            End Select

            'Synchronisation automatique
            'Affichage de temps au lieu de temps de changement
            If b_AutoChangement Then
                ' When the countdown runs out, c_temps is rearmed. In one-shot mode the whole
                ' change runs inside this tick; otherwise changement_wallpaper queues steps, and
                ' b_Action_wallpaper keeps them running over later ticks.
                If c_temps <= 0 Then
                    c_temps = t_change
                    If b_OneShot Then
                        b_Action_wallpaper = True
                        b_change_fond_ecran_update = True
                        changement_wallpaper()
                        SetWallpaper_temp()
                        b_change_fond_ecran_update = False
                        b_Action_wallpaper = False
                        ntInc.Text = Lang_Form3(22) & " ~" & c_temps & " min"
                    Else
                        b_Action_wallpaper = True
                        changement_wallpaper()

                        nb_total_change = nb_change_fond_ecran
                        If nb_total_change > 0 Then
                            ' Spreads the steps over the interval: t_change 10 with 4 steps gives
                            ' 600 / 4 = 150 seconds per step. With no steps the divisor is 10,
                            ' giving 60.
                            t_change_sec = ((t_change * 60) / nb_total_change)
                        Else
                            t_change_sec = ((t_change * 60) / 10)
                        End If

                        ' Starting secondes_etape at the step interval makes the first step run on
                        ' the very next tick instead of waiting a full interval.
                        secondes_etape = t_change_sec
                        ' Progress reads done/total; right after queuing it is 0/N.
                        ntInc.Text = "ZapWallPaper Magick (" & nb_total_change - nb_change_fond_ecran & "/" & nb_total_change & ")"
                    End If

                End If

                ' secondes_etape grows by one per tick, and a step runs once it exceeds
                ' t_change_sec. The value preset just above makes that test pass in this same
                ' tick, and later steps come every t_change_sec + 1 ticks (151 for 150).
                If b_Action_wallpaper Then

                    ' tmTime ticks every 1000 ms, so secondes_etape counts seconds since the last
                    ' step.
                    secondes_etape = secondes_etape + 1
                    If secondes_etape > t_change_sec Then
                        ntInc.Icon = My.Resources.BE_SCREEN_ENCOURS
                        secondes_etape = 0

                        ' nb_change_fond_ecran is read after exec_prog: above zero the progress
                        ' text is updated; at zero c_temps is rearmed and the countdown text
                        ' returns.
                        ImageMagick.exec_prog()
                        If nb_change_fond_ecran > 0 Then
                            ntInc.Text = "ZapWallPaper Magick (" & nb_total_change - nb_change_fond_ecran & "/" & nb_total_change & ")"
                        Else
                            c_temps = t_change
                            ntInc.Text = Lang_Form3(22) & " ~" & c_temps & " min"
                        End If

                        ntInc.Icon = My.Resources.BE_SCREEN_AUTO
                    End If

                End If
            End If
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Shared reset: c_temps goes back to t_change, any step batch ends, the queue is emptied and
    ''' tmTime follows b_timer. The auto icon, text and check are used only when both
    ''' b_AutoChangement and b_timer are true. Diaporama_STOP runs last.
    ''' </summary>
    Sub Actualiser_Affichage_Temps(ByVal b_timer As Boolean)
        Try
            c_temps = t_change
            b_Action_wallpaper = False
            nb_change_fond_ecran = 0
            ReDim change_fond_ecran(nb_change_fond_ecran)

            tmTime.Enabled = b_timer
            If b_AutoChangement And b_timer = True Then
                ntInc.Text = Lang_Form3(22) & " ~" & c_temps & " min"
                ntInc.Icon = My.Resources.BE_SCREEN_AUTO
                ChangementAutomatique.Checked = True

            Else
                ntInc.Text = "ZapWallPaper"
                ntInc.Icon = My.Resources.BE_SCREEN_STOP
                ChangementAutomatique.Checked = False

            End If
            Diaporama_STOP()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The dialog opens on the current ImagesFolder. On OK a backslash is added to the chosen path
    ''' before the images configuration is saved; on cancel nothing changes. The wait cursor is not
    ''' reset in this method.
    ''' </summary>
    Public Sub Selection_repertoire_photos()

        Try
            With Dia
                .Description = Lang_Form2(36)
                .RootFolder = Environment.SpecialFolder.Desktop
                .SelectedPath = ImagesFolder
            End With
            If Dia.ShowDialog = Windows.Forms.DialogResult.OK Then
                ImagesFolder = Dia.SelectedPath & "\"

                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Sauvegarder_Configuration_Images(ImagesFolder, True)
            End If


        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Each language item applies the language and then saves, so the choice persists across runs.
    ''' </summary>
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        Change_langue("en")
        Sauvegarder_Configuration_Utilisateur()
    End Sub

    Private Sub FrançaisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrançaisToolStripMenuItem.Click
        Change_langue("fr")
        Sauvegarder_Configuration_Utilisateur()
    End Sub

    Private Sub DeutshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeutshToolStripMenuItem.Click
        Change_langue("de")
        Sauvegarder_Configuration_Utilisateur()
    End Sub

    Private Sub ItalianToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItalianToolStripMenuItem.Click
        Change_langue("it")
        Sauvegarder_Configuration_Utilisateur()
    End Sub

    Private Sub SpanishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpanishToolStripMenuItem.Click
        Change_langue("sp")
        Sauvegarder_Configuration_Utilisateur()
    End Sub

    ''' <summary>
    ''' Closes Form2 and sets Reset_calendar, then clears all language checks and sets one. Only
    ''' French has its own loader; the other codes go through LANG_English with a name, and unknown
    ''' codes fall back to English. The menu texts below are read from the Lang_Form3 and Lang_Form2
    ''' arrays after the loader has run.
    ''' </summary>
    Public Sub Change_langue(ByVal Lang As String)
        Dim c As Integer
        Try
            Form2.Close()
            Choix_Langue = Lang
            Reset_calendar = True
            FrançaisToolStripMenuItem.Checked = False
            EnglishToolStripMenuItem.Checked = False
            DeutshToolStripMenuItem.Checked = False
            ItalianToolStripMenuItem.Checked = False
            SpanishToolStripMenuItem.Checked = False

            Select Case Lang
                Case "fr"
                    FrançaisToolStripMenuItem.Checked = True
                    LANG_French()

                Case "en"
                    EnglishToolStripMenuItem.Checked = True
                    LANG_English("English")

                Case "de"
                    DeutshToolStripMenuItem.Checked = True
                    LANG_English("Deutsh")
                Case "it"
                    ItalianToolStripMenuItem.Checked = True
                    LANG_English("Italian")
                Case "sp"
                    SpanishToolStripMenuItem.Checked = True
                    LANG_English("Spanish")

                Case Else
                    EnglishToolStripMenuItem.Checked = True
                    LANG_English("English")

            End Select

            ChangementAutomatique.Checked = b_AutoChangement
            ChangementAutomatique.Text = Lang_Form3(0)
            Options.Text = Lang_Form3(5)
            LangueToolStripMenuItem.Text = Lang_Form3(6)
            AProposToolStripMenuItem.Text = Lang_Form3(9)
            QuitterToolStripMenuItem2.Text = Lang_Form3(10)
            ChangeNOW.Text = Lang_Form3(11)
            Photo.Text = Lang_Form3(12) & " + " & Lang_Form3(23) & " + " & Lang_Form2(20)
            Cadre.Text = Lang_Form3(12) & " + " & Lang_Form3(14) & " + " & Lang_Form2(20)
            Theme.Text = Lang_Form3(12) & " + " & Lang_Form3(15) & " + " & Lang_Form2(20)
            Scrapbooking.Text = Lang_Form3(16) & " + " & Lang_Form2(20)
            Filtre.Text = Lang_Form3(13) & " + " & Lang_Form2(20)
            ' Options.Text was already set above; this second assignment is the one that stays.
            Options.Text = Lang_Form3(8)
            MAJ_Database.Text = Lang_Form3(18)

            Fond_PREV.Text = Lang_Form3(1)
            Fond_SUIV.Text = Lang_Form3(2)
            Diaporama.Text = Lang_Form3(3)

            ' The archive items show only when b_save is set; when it is off, the archive folder
            ' is emptied.
            Fond_PREV.Visible = b_save
            Fond_SUIV.Visible = b_save
            Diaporama.Visible = b_save

            If Not b_save Then
                Effacer_repertoire(WallpapersArchives)
            End If


            ' Effets gets 11 slots (0 to 10), keeping existing entries. Slot 0 takes
            ' Lang_Form2(30), and slots 1 to 10 take entries 50 to 59 (c = 1 reads 49 + 1 = 50).
            NB_Effets = 10
            ReDim Preserve Effets(NB_Effets)


            Effets(0).Nom = Lang_Form2(30)

            For c = 1 To NB_Effets
                Effets(c).Nom = Lang_Form2(49 + c)
            Next

            HelpToolStripMenuItem.Text = Lang_Form3(19)
            PhotoEnPleinÉcranToolStripMenuItem.Text = Lang_Form2(29)
            LocaliserLaPhotoSurLeDisqueToolStripMenuItem.Text = Lang_Form2(11)


        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    Private Sub ChangeNOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeNOW.Click
        Try
            change_now()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Passing the new value means that turning auto change on also starts tmTime, and turning it
    ''' off stops it, which also stops the chimes because they run in the same tick.
    ''' </summary>
    Private Sub ChangementAutomatique_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangementAutomatique.Click
        Try
            If b_AutoChangement Then
                b_AutoChangement = False
            Else
                b_AutoChangement = True
            End If

            Actualiser_Affichage_Temps(b_AutoChangement)

        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Turning effects on also sets b_Photo. Turning them off leaves b_Photo alone, and
    ''' Choix_Mode_Checked clears it only if the filter is off too.
    ''' </summary>
    Private Sub Photo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Photo.Click
        Try
            If b_Effet Then
                b_Effet = False
            Else
                b_Effet = True
                b_Photo = True
            End If

            Choix_Mode_Checked()
            Sauvegarder_Configuration_Utilisateur()

        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as effects: turning it on sets b_Photo, and b_Photo is cleared only when both
    ''' flags are off.
    ''' </summary>
    Private Sub Filtre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filtre.Click
        Try
            If b_Filtre Then
                b_Filtre = False
            Else
                b_Filtre = True
                b_Photo = True
            End If

            Choix_Mode_Checked()
            Sauvegarder_Configuration_Utilisateur()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Frame and theme toggles change only their own flag, without touching b_Photo.
    ''' </summary>
    Private Sub Cadre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cadre.Click
        Try
            If b_Cadre Then
                b_Cadre = False
            Else
                b_Cadre = True
            End If

            Choix_Mode_Checked()
            Sauvegarder_Configuration_Utilisateur()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    Private Sub Themes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Theme.Click
        Try
            If b_Theme Then
                b_Theme = False
            Else
                b_Theme = True
            End If

            Choix_Mode_Checked()
            Sauvegarder_Configuration_Utilisateur()

        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try

    End Sub

    Private Sub Scrapbooking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Scrapbooking.Click
        Try
            If b_Scrap Then
                b_Scrap = False
            Else
                b_Scrap = True
            End If

            Choix_Mode_Checked()
            Sauvegarder_Configuration_Utilisateur()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Stops tmTime while Form2 is shown; nothing here starts it again.
    ''' </summary>
    Private Sub Options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Options.Click
        Try
            tmTime.Enabled = False
            Form2.Show()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Remembers whether Form2 was open, closes it, stops the timer, and runs Images_DEF with
    ''' FORCER_MAJ set. It then rearms the timer and reopens Form2 if it had been open.
    ''' </summary>
    Private Sub MAJ_Database_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MAJ_Database.Click
        Try
            Dim Form2_go As Boolean
            Form2_go = b_form2


            If b_form2 Then
                Form2.Close()
            End If

            Actualiser_Affichage_Temps(False)
            FORCER_MAJ = True

            'Nombre d'images
            Images_DEF(False)

            FORCER_MAJ = False
            Actualiser_Affichage_Temps(True)
            If Form2_go Then
                Form2.Show()
            End If
            Afficher_message(Lang_Message(9))
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Coming from the slideshow, navigation restarts at id_archive instead of stepping. Below 1 it
    ''' wraps to nb_Archive, and above nb_Archive it is capped: with 5 archives, going back from 1
    ''' gives 5.
    ''' </summary>
    Private Sub Fond_PREV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fond_PREV.Click
        Try
            If b_save Then

                If b_diaporama Then
                    b_diaporama = False
                    id_diaporama = id_archive
                Else
                    id_diaporama = id_diaporama - 1

                End If
                If nb_Archive > 0 Then
                    Actualiser_Affichage_Temps(True)
                    If id_diaporama < 1 Then
                        id_diaporama = nb_Archive
                    End If
                    If id_diaporama > nb_Archive Then
                        id_diaporama = nb_Archive
                    End If
                    SetWallpaper_archive(Fichier_Archive(id_diaporama))
                    Fond_SUIV.Enabled = True
                End If

            End If
        Catch ex As Exception
            ' Any failure resets the archive index, deletes Wallpaper-01.jpg up to
            ' Wallpaper-save_max, and reloads the archives.
            Dim j As Integer
            id_archive = 0
            id_diaporama = id_archive
            For j = 1 To save_max
                If System.IO.File.Exists(WallpapersArchives & "Wallpaper-" & Format(j, "00") & ".jpg") Then
                    System.IO.File.Delete(WallpapersArchives & "Wallpaper-" & Format(j, "00") & ".jpg")

                End If
            Next
            ChargerArchives()
            Actualiser_Affichage_Temps(True)
        End Try

    End Sub

    ''' <summary>
    ''' Steps forward, wrapping past save_max to 1. When id_diaporama - 1 equals id_archive
    ''' (id_archive 3, id 4), it has passed the newest archive, so the current WallPaper.jpg is
    ''' shown and Next is disabled. Without b_save, Next changes the wallpaper instead.
    ''' </summary>
    Private Sub Fond_SUIV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fond_SUIV.Click
        Try
            If b_save Then

                If b_diaporama Then
                    b_diaporama = False
                    id_diaporama = id_archive
                Else
                    id_diaporama = id_diaporama + 1
                    If id_diaporama > save_max Then
                        id_diaporama = 1
                    End If
                End If

                If nb_Archive > 0 Then
                    Actualiser_Affichage_Temps(True)
                    If id_diaporama - 1 = id_archive Then
                        SetWallpaper_archive(repfond_TMP & "WallPaper.jpg")
                        Fond_SUIV.Enabled = False
                    Else
                        If id_diaporama < 1 Then
                            id_diaporama = nb_Archive
                        End If
                        If id_diaporama > nb_Archive Then
                            id_diaporama = 1
                        End If
                        SetWallpaper_archive(Fichier_Archive(id_diaporama))
                    End If
                End If
            Else
                change_now()
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
            Actualiser_Affichage_Temps(True)
        End Try
    End Sub



    ''' <summary>
    ''' Slideshow position, kept between ticks and cycling 1 to nb_Archive: with 3 archives it shows
    ''' 1, 2, 3, 1.
    ''' </summary>
    Dim i_diaporama As Integer
    Private Sub tmDiaporama_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmDiaporama.Tick
        Try
            ' With one archive or none the timer is switched off, but this tick still shows one
            ' image.
            If nb_Archive <= 1 Then
                tmDiaporama.Enabled = False

            End If

            If i_diaporama < nb_Archive Then
                i_diaporama = i_diaporama + 1
            Else
                i_diaporama = 1
            End If
            SetWallpaper_archive(Fichier_Archive(i_diaporama))
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Stops the slideshow only when there is one archive or none; with more it is left running.
    ''' </summary>
    Sub Diaporama_STOP()
        If nb_Archive <= 1 Then
            tmDiaporama.Enabled = False
            Diaporama.Checked = False

        End If
    End Sub

    ''' <summary>
    ''' Reloads the archives first and needs more than one. Starting stops the change timer so no
    ''' change replaces the slideshow, and shows Fichier_Archive(0) at once; stopping rearms the
    ''' change timer. The check mirrors tmDiaporama.Enabled.
    ''' </summary>
    Private Sub Diaporama_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Diaporama.Click
        Try
            ChargerArchives()

            If nb_Archive > 1 Then

                If tmDiaporama.Enabled Then
                    tmDiaporama.Enabled = False
                    Actualiser_Affichage_Temps(True)
                Else
                    Actualiser_Affichage_Temps(False)
                    tmDiaporama.Enabled = True
                    SetWallpaper_archive(Fichier_Archive(0))
                    Afficher_message(Lang_Form3(20) & " " & nb_Archive & " " & Lang_Form3(21))
                    ntInc.Text = "ZapWallPaper - " & Lang_Form3(20)
                End If
                Diaporama.Checked = tmDiaporama.Enabled
            Else
                Diaporama.Checked = False
                Afficher_message(Lang_Form3(7) & " = " & nb_Archive)
            End If
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    Private Sub QuitterToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitterToolStripMenuItem2.Click
        Quitter()
    End Sub

    Private Sub AProposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AProposToolStripMenuItem.Click
        SetProcessWorkingSetSize()
        About.Show()
    End Sub

    ''' <summary>
    ''' b_Photo is cleared when neither effects nor filter are on; then the checkmarks are synced
    ''' with the flags.
    ''' </summary>
    Sub Choix_Mode_Checked()
        If b_Effet = False And b_Filtre = False Then
            b_Photo = False
        End If
        Photo.Checked = b_Effet
        Filtre.Checked = b_Filtre
        Cadre.Checked = b_Cadre
        Theme.Checked = b_Theme
        Scrapbooking.Checked = b_Scrap
    End Sub

    ''' <summary>
    ''' Close frees the Process object; it does not end the started program.
    ''' </summary>
    Private Sub Acces_WEB(ByVal adresse As String)
        Try
            Dim pi As New System.Diagnostics.Process
            pi.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            pi.StartInfo.FileName = adresse
            pi.Start()
            pi.Close()
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Acces_WEB("http://www.wallpaper-help.example/blog/configuration-et-personnalisation/")
    End Sub

    ''' <summary>
    ''' Rebuilds WallPaper.jpg from Photo_Display without distortion, adds the calendar if enabled,
    ''' and applies it. The catch clears b_change_fond_ecran_update so a failure does not leave it
    ''' set.
    ''' </summary>
    Private Sub PhotoEnPleinÉcranToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhotoEnPleinÉcranToolStripMenuItem.Click

        Try
            Dim Fich As String
            Fich = repfond_TMP & "WallPaper.jpg"

            If System.IO.File.Exists(Photo_Display) Then
                ntInc.Icon = My.Resources.RECYCLING
                b_change_fond_ecran_update = True
                ImageMagick.Image_Fond_seule_sans_deformation(Photo_Display, Fich)
                If b_Calendar Then
                    ImageMagick.Ajouter_Calendrier(Fich)
                End If
                SetWallpaper_temp()
                b_change_fond_ecran_update = False

            Else
                Afficher_message("Error : " & Photo_Display)
            End If

        Catch ex As Exception
            b_change_fond_ecran_update = False
            If b_debug Then Afficher_message(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Opens the folder that holds Photo_Display. The cursor is restored only on the normal path;
    ''' an exception skips that line.
    ''' </summary>
    Private Sub LocaliserLaPhotoSurLeDisqueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocaliserLaPhotoSurLeDisqueToolStripMenuItem.Click
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            If System.IO.File.Exists(Photo_Display) Then
                Dim pi As New System.Diagnostics.Process
                pi.StartInfo.FileName = System.IO.Path.GetDirectoryName(Photo_Display)
                pi.Start()
                pi.Close()
            Else
                Afficher_message("Error : " & Photo_Display)
            End If
            Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub
End Class
