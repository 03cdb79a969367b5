' Catalogues photos and background images into XML files and keeps shuffled index tables, so that
' each item comes round once per cycle. It also loads frame, theme, scrapbook and filter resources
' from folders whose files carry .ini sidecars, and turns one photo at a time into the desktop
' wallpaper. A change runs ZapWallPaper or ZapWallPaper_Update, then Choisir_Photo, Rand_images
' and SetWallpaper; SetWallpaper picks a composition mode and calls the ImageMagick routines,
' which write WallPaper.jpg into repfond_TMP. SetWallpaper_temp then converts that file to BMP and
' applies it through user32. Almost all state lives in public module fields shared with the forms,
' so the folder paths and the catalogs built by Images_DEF need to be in place before any change,
' and settings round-trip through the user XML.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Diagnostics
Imports ZWPMagick.ModINI

''' <summary>
''' Module-level fields act as the program's global state: the forms read and write them directly,
''' and most routines below pass information through them rather than through parameters.
''' </summary>
Module Module1
#Region "VARIABLES EVOLUEES"
    ' Ecriture de Photo_Display au format xml dans le fichier zaw_photo.xml 
    Public Photo_Display As String
    ' Mémorise l'ancien mois pour la reset du clendar 
    Public OLD_Month As Integer
    ' Mémorise l'index du fond d'ecran pour la rotation
    Public s_wallpaper_index, t_wallpaper_rnd_index, s_image_index, t_image_rnd_index As Integer
    ''' <summary>
    ''' Round-tripped through the user configuration under the Change_at_start key.
    ''' </summary>
    Public b_Change_at_start As Boolean

#End Region

#Region "Variables de chemins"

    ''' <summary>
    ''' Personal root folder; Repertoire_DEF falls back to the user's My Pictures folder with a
    ''' trailing backslash when none is given. The Charger* loaders append "ZapWallPaper\Frames\"
    ''' and the like to it to build the personal resource folders.
    ''' </summary>
    Public Folder_ZapWallPaper As String = Nothing

    ' chemin dossier ZapWallPaper dans .. \\Images 
    Public Folder_CurrentUser As String ' chemin dossier de l'utilisateur : C:\Users\...
    ''' <summary>
    ''' Fallback root for the default Frames, Themes, Scrapbooking and Filters folders: each
    ''' Charger* loader rebuilds its default folder from it when the stored folder no longer exists,
    ''' so it needs a trailing backslash.
    ''' </summary>
    Public Folder_FichConfINI As String

    ''' <summary>
    ''' Set by Repertoire_DEF to the resource root plus "Calendar\" when the stored folder is
    ''' missing or b_new forces a reset.
    ''' </summary>
    Public Folder_Calendrier As String

#End Region

#Region "File des commandes"
    ' Tableau des commandes
    Public Structure commande
        ' Nom du programme à exécuter
        Dim prog As String
        ' Ligne de commandes
        Dim arguments As String
    End Structure
    ' Tableau des commandes
    Public ratio_image As Double
    Public change_fond_ecran() As commande
    Public nb_change_fond_ecran As Integer

#End Region

#Region "VARIABLES"

    'Nom et chemin du fichier executable
    Public exedir As String

    ' Configuration de base 
    Public Fich_Config_Utilisateur As String
    ' Fichier pour la configuration des fonds
    Public Fich_Config_Wallpaper As String
    ''' <summary>
    ''' Path of the XML holding the shuffled wallpaper order as TAB00001…TABnnnnn entries; written
    ''' by Ecrire_NEW_Aleatoire_wallpapers and read through xFile_wallpaper_index.
    ''' </summary>
    Public Fich_Config_Wallpaper_index As String
    ' Fichier pour la configuration des images
    Public Fich_Config_Images As String
    ''' <summary>
    ''' Image counterpart of the wallpaper index file, written by Ecrire_NEW_Aleatoire_images and
    ''' read through xFile_image_index by Rand_images.
    ''' </summary>
    Public Fich_Config_Images_index As String
    ' Fichier pour la configuration des effets
    Public Fich_Config_Effets As String
    ' tableau contennant les archives
    Public Fichier_Archive() As String
    ''' <summary>
    ''' Count of entries in Fichier_Archive, which is 1-based with slot 0 left empty;
    ''' ChargerArchives resets it to 0 before every rescan.
    ''' </summary>
    Public nb_Archive As Integer
    ' Id de l'archive
    Public id_archive As Integer = 0
    ' si True = diaporama en cours
    Public b_diaporama As Boolean = False
    ' Identifiant fichier archive en cours de diaporama
    Public id_diaporama As Integer
    ' True pour sauverguarder derniers wallpapers
    Public b_save As Boolean = True
    ' Nb de jours à sauvegarder
    Public save_max As Integer = 90

    ' Langue
    Public Choix_Langue As String

    ' Choix de la langue
    Public Nb_Langues As Integer
    ' Tableau des langues
    Public Langues() As String
    ' Dimention largeur / hauteur des images
    Public IMAGE_Larg, IMAGE_Haut As Integer

#End Region

#Region "CREATION REPERTOIRE"
    ''' <summary>
    ''' Work folder for the render chain: WallPaper.jpg (composed result), WallPaper.bmp (what the
    ''' desktop shows), WallPaper_old.jpg, Photo-resize.png, Photo-filtre.png and MASK_noir.jpg all
    ''' live here. File names are appended directly, so the value must end with a backslash.
    ''' </summary>
    Public repfond_TMP As String

#End Region

#Region "Tableau Evolués"

    ' Description du tableau Effet
    Public Structure Effet
        ' activer l'effet
        Dim enable As Boolean
        ' Nom de l'effet
        Dim Nom As String
    End Structure
    ' Tableau des filtres
    Public Effets() As Effet
    ' Nombre de filtres total
    Public NB_Effets As Integer
    ' Nombre de filtres actifs
    Public NB_Effets_actif As Integer
    ' ##############################################

    ' Description du tableau Frame
    Public Structure Frame
        ' Activer le cadre
        Dim enable As Boolean
        ' Nom du repertoire
        Dim Repertorie As String
        ' Nom du fichier
        Dim Fichier As String
        ' Nom du fichier
        Dim Nom As String
        ' Nom pour la dropdownlist
        Dim Nom_cmb As String
        ' Cropage 1 exclure, 0 disable, 50% coté
        Dim C As Integer
    End Structure
    ' Tableau des frames
    Public NB_Frames As Integer
    ''' <summary>
    ''' Frames is 1-based (slot 0 stays empty after ReDim Frames(0)); Nom_cmb carries a "1-" prefix
    ''' for default frames and "2-" for personal ones.
    ''' </summary>
    Public Frames() As Frame
    ''' <summary>
    ''' Shuffled copy of Frames, filled only when b_Frame_rnd is on; when it is off, Frames itself
    ''' is sorted instead.
    ''' </summary>
    Public Frames_rnd() As Frame
    ' ##############################################

    ' Description du tableau Theme
    Public Structure Theme
        ' Activer le theme
        Dim enable As Boolean
        ' Nom du theme
        Dim Repertoire As String
        ' nom du repertoire contenant les images à afficher
        Dim Repertoire_Photo As String
        ' nom du fichier theme
        Dim Fichier As String
        ' Nom du theme
        Dim Nom As String
        ' Nom du theme pour le cmb
        Dim Nom_cmb As String
        ' Cadre associé
        Dim Cadre As String
        ''' <summary>
        ''' Image placement coordinates read from the theme .ini keys Img1_X…Img3_Y by
        ''' scan_fichier_Theme.
        ''' </summary>
        Dim Img1_X, Img1_Y, Img2_X, Img2_Y, Img3_X, Img3_Y As Integer
        ''' <summary>
        ''' Read from the theme .ini keys P1, P2 and P3.
        ''' </summary>
        Dim P1, P2, P3 As Integer
    End Structure
    ' Tableau des themes
    Public NB_Themes As Integer
    ''' <summary>
    ''' Themes is 1-based like Frames; each entry comes from one theme .ini file whose folder also
    ''' holds screen.jpg.
    ''' </summary>
    Public Themes() As Theme
    ''' <summary>
    ''' Shuffled copy of Themes built by Generer_tableau_Aleatoire_Themes when b_Theme_rnd is on.
    ''' </summary>
    Public Themes_rnd() As Theme
    ' ##############################################

    ' Description du tableau fond
    Public Structure Fond
        '  activer le filtre
        Dim enable As Boolean
        '  nom du kadre
        Dim Nom As String
        ' fichier du texte
        Dim Fichier As String

    End Structure
    ' Tableau des fonds trouvés
    Public Fonds() As Fond
    ' Nombre de fonds total
    Public NB_Fonds As Integer
    ' ##############################################

    ' Description du tableau scrap
    Public Structure Scrap
        ''' <summary>
        ''' Read from key E of the Scrap section; new sidecars are written with "True".
        ''' </summary>
        Dim enable As Boolean
        ''' <summary>
        ''' Used only by filter scrapbooks, from key F; new sidecars get "True".
        ''' </summary>
        Dim filtre As Boolean
        ' Nom du repertoire
        Dim Nom As String
        ''' <summary>
        ''' Display name with the "1-" or "2-" source prefix; Trier_SCRAPBOOKING sorts on this
        ''' field.
        ''' </summary>
        Dim Nom_cmb As String
        ''' <summary>
        ''' Folder holding the overlay file, always with a trailing backslash.
        ''' </summary>
        Dim Repertoire As String
        ''' <summary>
        ''' Photo folder this entry is bound to; empty means it applies to any photo. The scans
        ''' clear it when the folder no longer exists, in memory and in the .ini alike.
        ''' </summary>
        Dim Repertoire_Photo As String
        ' Nom du fichier
        Dim Fichier As String
        ''' <summary>
        ''' Width, height and size are kept as text from keys W, H and P; new sidecars take the
        ''' overlay's own size and the screen width.
        ''' </summary>
        Dim Larg As String
        Dim Haut As String
        Dim Size As String
        'Reduire
        Dim Ratio As String
        ''' <summary>
        ''' Top-left position from keys X and Y; new sidecars start at 0, 0.
        ''' </summary>
        Dim X As String
        Dim Y As String
    End Structure

    ' Tableau des scraps
    Public NB_Scrap As Integer
    ''' <summary>
    ''' Scraps is 1-based, reset to one empty slot by ChargerScrap before each scan.
    ''' </summary>
    Public Scraps() As Scrap
    ''' <summary>
    ''' Shuffled copy of Scraps, built when b_Scrap_rnd is on.
    ''' </summary>
    Public Scraps_rnd() As Scrap
    ' Tableau des scraps filtres
    Public NB_Scrap_filtres As Integer
    ''' <summary>
    ''' Filter scrapbooks kept in the same Scrap structure; only enable, filtre, names and folders
    ''' are filled for them.
    ''' </summary>
    Public Scraps_filtres() As Scrap
    ''' <summary>
    ''' Shuffled copy of Scraps_filtres, built when b_Filtre_rnd is on.
    ''' </summary>
    Public Scraps_filtres_rnd() As Scrap

#End Region

#Region "Variables Chemin"
    ' Dossier où stocker les archives
    Public WallpapersArchives As String
    ' Déclaration du repertoire source pour les images 
    Public ImagesFolder As String
    ' repertoire source pour les fonds d'ecran 
    Public WallpapersFolder As String
    ''' <summary>
    ''' Folder of default wallpapers, created and walked by Calcul_Nb_Wallpaper_DEF during
    ''' Images_DEF.
    ''' </summary>
    Public WallpapersFolder_DEF As String

    ' chemin dossier Frames
    Public ModesFolder As String
    ''' <summary>
    ''' Default frame folder under the resource root; the *_perso fields below point under the
    ''' personal root's ZapWallPaper subfolder.
    ''' </summary>
    Public FramesFolder As String
    Public FramesFolder_perso As String
    ''' <summary>
    ''' Theme folders follow the same default and personal split as frames.
    ''' </summary>
    Public ThemesFolder As String
    Public ThemesFolder_perso As String
    ' chemin dossier Scraps
    Public ScrapFolder As String
    ''' <summary>
    ''' Personal scrapbook folder, created only when b_scrapbooking_perso is on.
    ''' </summary>
    Public ScrapFolder_perso As String
    ''' <summary>
    ''' Filter scrapbook folders; Repertoire_DEF sets the default one from the resource root plus
    ''' "Filters\".
    ''' </summary>
    Public ScrapFolder_filtre As String
    Public ScrapFolder_filtre_perso As String

#End Region

#Region "Normal"

    ' appel des APIs permettant de manipuler la base de registres 
    Public Declare Auto Function SystemParametersInfo Lib "user32.dll" ( _
       ByVal uAction As Integer, _
       ByVal uParam As Integer, _
       ByVal lpvParam As String, _
       ByVal fuWinIni As Integer) As Integer

    ' API Optimisator
    Private Declare Auto Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal procHandle As IntPtr, ByVal min As Int32, ByVal max As Int32) As Boolean

    ' Publics Variables
    Public nb_images, t_image_max, t_images_max_old, t_wallpaper_max, t_wallpaper_max_old As Integer
    ''' <summary>
    ''' s_image is the photo being rendered and r_image its folder, which enable_index_Themes and
    ''' the scrapbook pickers match against each entry's bound photo folder.
    ''' </summary>
    Public s_image, r_image, s_wallpaper, r_wallpaper As String
    ''' <summary>
    ''' Shuffled order tables: slots 1…max hold each catalog number exactly once, and slot 0 is
    ''' unused.
    ''' </summary>
    Public t_image_rnd(), t_wallpaper_rnd() As Integer

    Public c_temps As Integer
    Public b_change As Boolean
    ' Variable option , pour debugage 
    Public b_debug As Boolean = False

    ''' <summary>
    ''' Gate for Afficher_message: while False, every message in this module is dropped.
    ''' </summary>
    Public b_infobull As Boolean = False
    ''' <summary>
    ''' Flags only round-tripped through the user configuration by the load and save routines below.
    ''' </summary>
    Public b_NB_Frame, b_NB_theme, b_NB_scrap, b_NB_filtre As Boolean
    '0 = floue, 1=forte, 2 = normal
    Public niv_process As Integer = 1

    ' 0 choix 1 -5
    Public Rand_choix_index As Integer = 1
    ''' <summary>
    ''' Rotation cursors over the enabled general themes, scrapbooks and filter scrapbooks: 1-based
    ''' positions in each picker's candidate list, persisted between sessions.
    ''' </summary>
    Public Rand_themes_index As Integer = 0
    Public Rand_scrap_index As Integer = 0
    Public Rand_filtre_index As Integer = 0
    ' booleen pour activer l'aleatoire
    Public b_Filtre_rnd As Boolean = True
    ''' <summary>
    ''' When True, the matching loader shuffles its list into the *_rnd copy; when False, it sorts
    ''' the list by Nom_cmb.
    ''' </summary>
    Public b_Scrap_rnd As Boolean = True
    Public b_Theme_rnd As Boolean = True
    Public b_Frame_rnd As Boolean = True
    ' Choisir photo en portrait ?
    Public b_Portrait As Boolean = True
    ' Changer fond d'ecran d'un coup au demarrage ?
    Public b_OneShot As Boolean = True
    Public b_form2 As Boolean = False
    ' décis
    Public nb_echec As Integer
    Public Choix_Filtre As Integer
    Private Masque_W, Masque_H As Integer
    ''' <summary>
    ''' One flag per composition mode, indices 1–6 (slot 0 unused), refilled on every
    ''' Rand_type_wallpaper call from the feature switches.
    ''' </summary>
    Public Rand_choix(6) As Boolean
    ''' <summary>
    ''' Mode used by the last render; Rand_type_wallpaper avoids picking it twice in a row.
    ''' </summary>
    Public Old_Rand_Choice As Integer = 0
    Public Reset_calendar As Boolean = True
    Public b_Calendar As Boolean = True
    Public b_rotate As Boolean = False
    Public b_rotate_photo As Boolean = True
    Public Screen_X_Pos As Integer = 200
    Public Screen_Y_Pos As Integer = 200

#End Region

#Region "PROGRAMME"

    ' Chemin au démarrage de l'application avec windows
    Public b_Autostart As Boolean = False
    ' affichage au démaarge
    Public b_StartMin As Boolean = True

#End Region

#Region "Optimisation ResourcesLanguage"
    ' REF TRADUCTIONs
    Public Lang_Bouton(3) As String

    ' REF FENETRES
    Public Lang_Form2(68) As String
    Public Lang_Form3(23) As String

    ' REF MESSAGES
    Public Lang_Message(12) As String
#End Region

#Region "variables fichiers XML"
    ' Varibales fichier XML
    Public xFile_wallpaper As New XMLFile
    ''' <summary>
    ''' The catalog and index XML objects stay open after Charger_Configuration_wallpapers and
    ''' Charger_Configuration_images, because Rand_wallpapers and Rand_images query them on every
    ''' pick.
    ''' </summary>
    Public xFile_wallpaper_index As New XMLFile
    Public xFile_image As New XMLFile
    Public xFile_image_index As New XMLFile

#End Region

#Region "Variables GENERALES"
    ' Ecran de Base
    Public desktopW_old As Integer = Screen.PrimaryScreen.Bounds.Width
    ''' <summary>
    ''' Screen size seen at the previous render; SetWallpaper compares it with the current one to
    ''' decide whether scrapbooks need reloading.
    ''' </summary>
    Public desktopH_old As Integer = Screen.PrimaryScreen.Bounds.Height


    ' Ecran de Base
    Public desktopW As Integer = Screen.PrimaryScreen.Bounds.Width
    ''' <summary>
    ''' Refreshed from the primary screen by SetWallpaper and scan_fichier_scrapbooking before they
    ''' use it.
    ''' </summary>
    Public desktopH As Integer = Screen.PrimaryScreen.Bounds.Height

    ' Dossier FRAME Defaut : "1"
    ' Dossier FRAME Perso : "2"
    Public b_frames_rnd As Boolean = True
    ''' <summary>
    ''' Chargerframes reads the default folder when b_frames_defaut is on and the personal folder
    ''' when b_frames_perso is on; both may be on together.
    ''' </summary>
    Public b_frames_defaut As Boolean = True
    Public b_frames_perso As Boolean = False
    ' Arret de ZapPhoto
    Public ARRET_ZAPWALLPAPER As Boolean = False


    ' Dossier THEME Defaut : "1"
    ' Dossier THEME Perso : "2"
    Public b_themes_rnd As Boolean = True
    Public b_themes_defaut As Boolean = True
    Public b_themes_perso As Boolean = False

    ' Dossier SCRAPBOOKING Defaut : "1"
    ' Dossier SCRAPBOOKING Perso : "2"
    Public b_Scraps_rnd As Boolean = True
    Public b_scrapbooking_defaut As Boolean = True
    Public b_scrapbooking_perso As Boolean = False
    Public b_Scraps_filtres_rnd As Boolean = True
    Public b_scrapbooking_filtres As Boolean = True
    Public b_scrapbooking_filtres_perso As Boolean = False

    ''' <summary>
    ''' Decides whether photo scans include subfolders; Calcul_Nb_Wallpaper_DEF uses it as well.
    ''' </summary>
    Public b_DossierPhotoSousRep As Boolean = True
    ''' <summary>
    ''' Passed as the parameter of the oil-painting effect in Appliquer_Filtre and stored as text in
    ''' the user configuration.
    ''' </summary>
    Public val_gamma As String = "3"
    Public val_oil As String = "3"

    ' Wallpaper DEFAUT : Activer
    Public b_Wallpaper_DEF As Boolean = True

    ' ACTIVER PAR DEFAUT, POUR AFFICHER LE REP ET SOUR-REP
    Public b_DossierFondSousRep As Boolean = True
    ''' <summary>
    ''' b_AutoAleatoire picks photos from the shuffled table rather than in catalog order;
    ''' b_AutoAleatoire_Fond does the same for backgrounds.
    ''' </summary>
    Public b_RotateFrame As Boolean = True
    Public b_AutoChangement As Boolean = True
    Public b_AutoAleatoire As Boolean = True
    Public b_AutoAleatoire_Fond As Boolean = True

    '1 ou 2 / 3 ou 4 
    Public Emplacement_Photo As Integer = 3
    ''' <summary>
    ''' Delay between changes in minutes; t_change_sec is derived from it when the configuration
    ''' loads.
    ''' </summary>
    Public t_change As Integer = 5
    Public t_change_sec As Integer = 5
    Public b_Action_wallpaper As Boolean = False
    Public b_JouerSon As Boolean = False

    ' Résolution Maximum de la photo et du fond :
    Public ResolutionMAX As String = "Auto"
    ''' <summary>
    ''' Size limits that SetWallpaper passes to ImageMagick.Redimentionner_Image_now for modes 2, 3
    ''' and 4; empty values load as "Auto", or "640x480" for themes.
    ''' </summary>
    Public ResolutionMAX_Photo As String = "Auto"
    Public ResolutionMAX_Frame As String = "Auto"
    Public ResolutionMAX_Theme As String = "Auto"

#End Region

#Region "Variables Options"

    ' PERFORMANCE 0
    Public b_Fond_existe As Boolean = False
    ' Photo Activer / Desactiver
    Public b_Photo As Boolean = True
    ' EFFET
    Public b_Effet As Boolean = True
    ' Index de l'effet ( voir Module + Array -> Scan_index_Effets
    Public index_Effet As Integer = 0
    ' Filtre
    Public b_Filtre As Boolean = True
    ' Le fichier html existe ?
    Public b_Filtre_existe As Boolean = False
    ' Effet Cadre 
    Public b_Cadre As Boolean = True
    ' Index de l'effet ( voir Module + Array -> Scan_index_Effets )
    Public index_Cadre As Integer = 0
    ' Le fichier html existe ?
    Public b_Cadre_existe As Boolean = False
    ' Choix Theme
    Public b_Theme As Boolean = True
    ' Index du Theme
    Public index_Theme As Integer = 0
    Public b_Theme_existe As Boolean = False
    ' Choix Filtre DE TRAVAIL
    Public b_Filtre_NB_wallpaper As Boolean = False
    Public b_Filtre_OP_wallpaper As Boolean = False
    Public b_Filtre_GA_wallpaper As Boolean = False
    Public b_Filtre_NE_wallpaper As Boolean = False
    ' Etirer le fond d'ecran
    Public b_Stretch_wallpaper As Boolean = True
    ' Choix Scrap
    Public b_Scrap As Boolean = True
    ' Index du Scrap
    Public index_Scrap As Integer = 0
    Public b_Scrap_existe As Boolean = False
    ' Choix Filtre
    Public b_Scrap_filtre As Boolean = True
    ' Index du Scrap_filtre
    Public index_Scrap_filtre As Integer = 0
    Public b_Scrap_filtre_existe As Boolean = False

#End Region

    ' Validation globale du wallpaper
    Public Manuel_change_wallpaper As Boolean = False

    ' Changement automatique de fond d'ecran 
    Public b_change_fond_ecran_update As Boolean = False
    ''' <summary>
    ''' When True, Calcul_Nb_Wallpaper rebuilds the wallpaper catalog even if the file count has not
    ''' changed.
    ''' </summary>
    Public FORCER_MAJ As Boolean = False

#Region "checking file extension"
    ''' <summary>
    ''' Checks the extension, dot included, without regard to case: "Photo.JPG" gives ".jpg" and
    ''' passes, while a name with no extension fails. The photo, wallpaper, archive and background
    ''' scans in this module all filter with it, so adding a format here widens every one of them.
    ''' </summary>
    Public Function Extention_OK(ByVal ipath As String) As Boolean
        Dim ext As String = IO.Path.GetExtension(ipath)
        ext = LCase(ext)
        Select Case ext
            Case ".bmp"
                Return True
            Case ".gif"
                Return True
            Case ".jpe"
                Return True
            Case ".jpg"
                Return True
            Case ".jpeg"
                Return True
            Case ".jfif"
                Return True
            Case ".tif"
                Return True
            Case ".tiff"
                Return True
            Case ".png"
                Return True
            Case ".tga"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Frames and scrapbook overlays accept only GIF and PNG; any other file in those folders is
    ''' skipped by scan_fichier_Frame and scan_fichier_scrapbooking.
    ''' </summary>
    Public Function Extention_OK_FRAME(ByVal ipath As String) As Boolean
        Dim ext As String = IO.Path.GetExtension(ipath)
        ext = LCase(ext)
        Select Case ext
            Case ".gif"
                Return True
            Case ".png"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Filter scrapbooks accept ".jpg" and ".png" only; ".jpeg" files are not listed.
    ''' </summary>
    Public Function Extention_OK_FILTRE(ByVal ipath As String) As Boolean
        Dim ext As String = IO.Path.GetExtension(ipath)
        ext = LCase(ext)
        Select Case ext
            Case ".jpg"
                Return True
            Case ".png"
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region

#Region "SCAN CHARGEMENT LANGUE"

    ''' <summary>
    ''' The language list is fixed in code at five names in slots 1–5, with slot 0 unused; no folder
    ''' is scanned.
    ''' </summary>
    Public Sub scan_fichier_langue()
        Try

            Nb_Langues = 5
            ReDim Preserve Langues(Nb_Langues)
            Langues(1) = "English"
            Langues(2) = "French"
            Langues(3) = "Spanish"
            Langues(4) = "Italian"
            Langues(5) = "Deutsh"
        Catch EX As Exception
        End Try
    End Sub

#End Region

#Region "CHARGEMENT LANGUE ANGLAISE"
    ''' <summary>
    ''' Reads the interface text from Other\Lang\zwpm-&lt;langue&gt;.ini under the executable
    ''' folder, by section (BTN, F_2, F_3, MSG) and key T00, T01 and so on. Each call passes the
    ''' English wording as its default argument, so whatever a language file lacks comes out in
    ''' English. The array slots are positional: the forms and this module read them by index.
    ''' </summary>
    Public Sub LANG_English(ByVal langue As String)
        Dim rep As String = Good_DIR(exedir & "Other\Lang\")
        Dim fichier As String = rep & "zwpm-" & langue & ".ini"
        ' Lang_Bouton holds the four shared button captions at indices 0–3.
        Lang_Bouton(0) = ModINI.lireINI_DEF(fichier, "BTN", "T00", "Default")
        Lang_Bouton(1) = ModINI.lireINI_DEF(fichier, "BTN", "T01", "Cancel")
        Lang_Bouton(2) = ModINI.lireINI_DEF(fichier, "BTN", "T02", "OK")
        Lang_Bouton(3) = ModINI.lireINI_DEF(fichier, "BTN", "T03", "Enable")

        ' Indices 50–59 also name the ten effects that ChargerEffets builds by default, in the
        ' order that Appliquer_Filtre numbers 1–10; renumbering one side means renumbering the
        ' other.
        Lang_Form2(00) = ModINI.lireINI_DEF(fichier, "F_2", "T00", "Autostart with Windows")
        Lang_Form2(01) = ModINI.lireINI_DEF(fichier, "F_2", "T01", "Minimize to system tray")
        Lang_Form2(02) = ModINI.lireINI_DEF(fichier, "F_2", "T02", "Default directory for ZapWallPaper Pictures")
        Lang_Form2(03) = ModINI.lireINI_DEF(fichier, "F_2", "T03", "Change automatically at startup")
        Lang_Form2(04) = ModINI.lireINI_DEF(fichier, "F_2", "T04", "Activate wallpaper changer scheduler")
        Lang_Form2(05) = ModINI.lireINI_DEF(fichier, "F_2", "T05", "minutes")
        Lang_Form2(06) = ModINI.lireINI_DEF(fichier, "F_2", "T06", "Change wallpaper in progress ...")
        Lang_Form2(07) = ModINI.lireINI_DEF(fichier, "F_2", "T07", "Size picture %")
        Lang_Form2(08) = ModINI.lireINI_DEF(fichier, "F_2", "T08", "Play sounds (clock)")
        Lang_Form2(09) = ModINI.lireINI_DEF(fichier, "F_2", "T09", "Automatic update of the database")
        Lang_Form2(10) = ModINI.lireINI_DEF(fichier, "F_2", "T10", "Display windows informations messages")
        Lang_Form2(11) = ModINI.lireINI_DEF(fichier, "F_2", "T11", "Locate on disk")
        Lang_Form2(12) = ModINI.lireINI_DEF(fichier, "F_2", "T12", "Widht Screen")
        Lang_Form2(13) = ModINI.lireINI_DEF(fichier, "F_2", "T13", "Height Screen")
        Lang_Form2(14) = ModINI.lireINI_DEF(fichier, "F_2", "T14", "Size picture")
        Lang_Form2(15) = ModINI.lireINI_DEF(fichier, "F_2", "T15", "Use the default folder")
        Lang_Form2(16) = ModINI.lireINI_DEF(fichier, "F_2", "T16", "Folder ..\My Pictures")
        Lang_Form2(17) = ModINI.lireINI_DEF(fichier, "F_2", "T17", "Wallpaper")
        Lang_Form2(18) = ModINI.lireINI_DEF(fichier, "F_2", "T18", "Change wallpaper at start")
        Lang_Form2(19) = ModINI.lireINI_DEF(fichier, "F_2", "T19", "Random change")
        Lang_Form2(20) = ModINI.lireINI_DEF(fichier, "F_2", "T20", "Photo")
        Lang_Form2(21) = ModINI.lireINI_DEF(fichier, "F_2", "T21", "Filter")
        Lang_Form2(22) = ModINI.lireINI_DEF(fichier, "F_2", "T22", "Frame")
        Lang_Form2(23) = ModINI.lireINI_DEF(fichier, "F_2", "T23", "Theme")
        Lang_Form2(24) = ModINI.lireINI_DEF(fichier, "F_2", "T24", "Show pictures in portrait")
        Lang_Form2(25) = ModINI.lireINI_DEF(fichier, "F_2", "T25", "Black and white")
        Lang_Form2(26) = ModINI.lireINI_DEF(fichier, "F_2", "T26", "Stretch")
        Lang_Form2(27) = ModINI.lireINI_DEF(fichier, "F_2", "T27", "Name")
        Lang_Form2(28) = ModINI.lireINI_DEF(fichier, "F_2", "T28", "Picture")
        Lang_Form2(29) = ModINI.lireINI_DEF(fichier, "F_2", "T29", "Photo full screen")
        Lang_Form2(30) = ModINI.lireINI_DEF(fichier, "F_2", "T30", "Select...")
        Lang_Form2(31) = ModINI.lireINI_DEF(fichier, "F_2", "T31", "Would you choose the directory of your pictures now ?")
        Lang_Form2(32) = ModINI.lireINI_DEF(fichier, "F_2", "T32", "Subdirectory included")
        Lang_Form2(33) = ModINI.lireINI_DEF(fichier, "F_2", "T33", "General")
        Lang_Form2(34) = ModINI.lireINI_DEF(fichier, "F_2", "T34", "Mode")
        Lang_Form2(35) = ModINI.lireINI_DEF(fichier, "F_2", "T35", "Wallpaper")
        Lang_Form2(36) = ModINI.lireINI_DEF(fichier, "F_2", "T36", "Photo")
        Lang_Form2(37) = ModINI.lireINI_DEF(fichier, "F_2", "T37", "Filter")
        Lang_Form2(38) = ModINI.lireINI_DEF(fichier, "F_2", "T38", "Frame")
        Lang_Form2(39) = ModINI.lireINI_DEF(fichier, "F_2", "T39", "Theme")
        Lang_Form2(40) = ModINI.lireINI_DEF(fichier, "F_2", "T40", "Scrapbooking")
        Lang_Form2(41) = ModINI.lireINI_DEF(fichier, "F_2", "T41", "Confirm the deletion of Scrapbooking ?")
        Lang_Form2(42) = ModINI.lireINI_DEF(fichier, "F_2", "T42", "Save the last wallpaper (Slideshow)")
        Lang_Form2(43) = ModINI.lireINI_DEF(fichier, "F_2", "T43", "Top left")
        Lang_Form2(44) = ModINI.lireINI_DEF(fichier, "F_2", "T44", "Top right")
        Lang_Form2(45) = ModINI.lireINI_DEF(fichier, "F_2", "T45", "Center")
        Lang_Form2(46) = ModINI.lireINI_DEF(fichier, "F_2", "T46", "Bottom left")
        Lang_Form2(47) = ModINI.lireINI_DEF(fichier, "F_2", "T47", "Bottom right")
        Lang_Form2(48) = ModINI.lireINI_DEF(fichier, "F_2", "T48", "Directory associate")
        Lang_Form2(49) = ModINI.lireINI_DEF(fichier, "F_2", "T49", "Update OK")
        Lang_Form2(50) = ModINI.lireINI_DEF(fichier, "F_2", "T50", "Black & White")
        Lang_Form2(51) = ModINI.lireINI_DEF(fichier, "F_2", "T51", "Sepia")
        Lang_Form2(52) = ModINI.lireINI_DEF(fichier, "F_2", "T52", "Border Glass")
        Lang_Form2(53) = ModINI.lireINI_DEF(fichier, "F_2", "T53", "Border Simple")
        Lang_Form2(54) = ModINI.lireINI_DEF(fichier, "F_2", "T54", "Polaroid")
        Lang_Form2(55) = ModINI.lireINI_DEF(fichier, "F_2", "T55", "Vignette")
        Lang_Form2(56) = ModINI.lireINI_DEF(fichier, "F_2", "T56", "Legende")
        Lang_Form2(57) = ModINI.lireINI_DEF(fichier, "F_2", "T57", "Oil painting")
        Lang_Form2(58) = ModINI.lireINI_DEF(fichier, "F_2", "T58", "Monochrome")
        Lang_Form2(59) = ModINI.lireINI_DEF(fichier, "F_2", "T59", "Negative")
        Lang_Form2(60) = ModINI.lireINI_DEF(fichier, "F_2", "T60", "View notifications in the taskbar")
        Lang_Form2(61) = ModINI.lireINI_DEF(fichier, "F_2", "T61", "Level management process")
        Lang_Form2(62) = ModINI.lireINI_DEF(fichier, "F_2", "T62", "High")
        Lang_Form2(63) = ModINI.lireINI_DEF(fichier, "F_2", "T63", "Normal")
        Lang_Form2(64) = ModINI.lireINI_DEF(fichier, "F_2", "T64", "Low")
        Lang_Form2(65) = ModINI.lireINI_DEF(fichier, "F_2", "T65", "Change wallpaper in One Shot")
        Lang_Form2(66) = ModINI.lireINI_DEF(fichier, "F_2", "T66", "Rotate")
        Lang_Form2(67) = ModINI.lireINI_DEF(fichier, "F_2", "T67", "Display calendar")
        Lang_Form2(68) = ModINI.lireINI_DEF(fichier, "F_2", "T68", "Default wallpaper at close")

        ' Lang_Form3 holds the tray menu and status text; index 8 heads the message
        ' SetWallpaper_temp shows when no composed wallpaper exists, and 18 labels the progress
        ' window in Images_DEF.
        Lang_Form3(00) = ModINI.lireINI_DEF(fichier, "F_3", "T00", "Automatic change")
        Lang_Form3(01) = ModINI.lireINI_DEF(fichier, "F_3", "T01", "Wallpaper previous")
        Lang_Form3(02) = ModINI.lireINI_DEF(fichier, "F_3", "T02", "Wallpaper Next")
        Lang_Form3(03) = ModINI.lireINI_DEF(fichier, "F_3", "T03", "View Slideshow")
        Lang_Form3(04) = ModINI.lireINI_DEF(fichier, "F_3", "T04", "Double-click for the next picture and Right-click to control the software.")
        Lang_Form3(05) = ModINI.lireINI_DEF(fichier, "F_3", "T05", "Configuration")
        Lang_Form3(06) = ModINI.lireINI_DEF(fichier, "F_3", "T06", "Language")
        Lang_Form3(07) = ModINI.lireINI_DEF(fichier, "F_3", "T07", "Number of archived images")
        Lang_Form3(08) = ModINI.lireINI_DEF(fichier, "F_3", "T08", "Settings...")
        Lang_Form3(09) = ModINI.lireINI_DEF(fichier, "F_3", "T09", "About...")
        Lang_Form3(10) = ModINI.lireINI_DEF(fichier, "F_3", "T10", "Quit")
        Lang_Form3(11) = ModINI.lireINI_DEF(fichier, "F_3", "T11", "Changing the wallpaper")
        Lang_Form3(12) = ModINI.lireINI_DEF(fichier, "F_3", "T12", "Wallpaper")
        Lang_Form3(13) = ModINI.lireINI_DEF(fichier, "F_3", "T13", "Filter")
        Lang_Form3(14) = ModINI.lireINI_DEF(fichier, "F_3", "T14", "Frame")
        Lang_Form3(15) = ModINI.lireINI_DEF(fichier, "F_3", "T15", "Themes")
        Lang_Form3(16) = ModINI.lireINI_DEF(fichier, "F_3", "T16", "Scrapbooking")
        Lang_Form3(17) = ModINI.lireINI_DEF(fichier, "F_3", "T17", "All")
        Lang_Form3(18) = ModINI.lireINI_DEF(fichier, "F_3", "T18", "Reload database")
        Lang_Form3(19) = ModINI.lireINI_DEF(fichier, "F_3", "T19", "Help")
        Lang_Form3(20) = ModINI.lireINI_DEF(fichier, "F_3", "T20", "Slideshow being")
        Lang_Form3(21) = ModINI.lireINI_DEF(fichier, "F_3", "T21", "archived images ...")
        Lang_Form3(22) = ModINI.lireINI_DEF(fichier, "F_3", "T22", "ZapWallPaper - Change in")
        Lang_Form3(23) = ModINI.lireINI_DEF(fichier, "F_3", "T23", "Effects")

        ' Index 4 opens the empty-folder prompt in Calcul_Nb_Images; indices 6–8 and 11 default to
        ' empty text.
        Lang_Message(00) = ModINI.lireINI_DEF(fichier, "MSG", "T00", "Download more frames ?")
        Lang_Message(01) = ModINI.lireINI_DEF(fichier, "MSG", "T01", "Download more themes ?")
        Lang_Message(02) = ModINI.lireINI_DEF(fichier, "MSG", "T02", "Download more than scrapbooking ?")
        Lang_Message(03) = ModINI.lireINI_DEF(fichier, "MSG", "T03", "Download more filters ?")
        Lang_Message(04) = ModINI.lireINI_DEF(fichier, "MSG", "T04", "There is no photo in the following directory :")
        Lang_Message(05) = ModINI.lireINI_DEF(fichier, "MSG", "T05", "Operation not possible with a photo in portrait !")
        Lang_Message(06) = ModINI.lireINI_DEF(fichier, "MSG", "T06", "")
        Lang_Message(07) = ModINI.lireINI_DEF(fichier, "MSG", "T07", "")
        Lang_Message(08) = ModINI.lireINI_DEF(fichier, "MSG", "T08", "")
        Lang_Message(09) = ModINI.lireINI_DEF(fichier, "MSG", "T09", "Update OK !")
        Lang_Message(10) = ModINI.lireINI_DEF(fichier, "MSG", "T10", "Update IMPOSSIBLE !")
        Lang_Message(11) = ModINI.lireINI_DEF(fichier, "MSG", "T11", "")
        Lang_Message(12) = ModINI.lireINI_DEF(fichier, "MSG", "T12", "Change your regular screen without having to worry about thanks to ZapWallPaper. Indeed, this utility will allow you to scroll through your photos or other on your screen.")
    End Sub
#End Region

#Region "CHARGEMENT LANGUE FRANCAISE"
    ''' <summary>
    ''' Same slot layout as LANG_English, but always reads zwpm-French.ini and passes French wording
    ''' as the defaults, so both routines must keep the same indices.
    ''' </summary>
    Public Sub LANG_French()
        Dim rep As String = Good_DIR(exedir & "Other\Lang\")
        Dim fichier As String = rep & "zwpm-" & "French" & ".ini"

        Lang_Bouton(0) = ModINI.lireINI_DEF(fichier, "BTN", "T00", "Défaut")
        Lang_Bouton(1) = ModINI.lireINI_DEF(fichier, "BTN", "T01", "Annuler")
        Lang_Bouton(2) = ModINI.lireINI_DEF(fichier, "BTN", "T02", "Valider")
        Lang_Bouton(3) = ModINI.lireINI_DEF(fichier, "BTN", "T03", "Activer")

        Lang_Form2(00) = ModINI.lireINI_DEF(fichier, "F_2", "T00", "Démarrage automatique avec Windows")
        Lang_Form2(01) = ModINI.lireINI_DEF(fichier, "F_2", "T01", "Minimiser dans la barre de tâche")
        Lang_Form2(02) = ModINI.lireINI_DEF(fichier, "F_2", "T02", "Répertoire par défaut pour les images de ZapWallPaper")
        Lang_Form2(03) = ModINI.lireINI_DEF(fichier, "F_2", "T03", "Changement automatique au demarrage")
        Lang_Form2(04) = ModINI.lireINI_DEF(fichier, "F_2", "T04", "Changement automatique toutes les")
        Lang_Form2(05) = ModINI.lireINI_DEF(fichier, "F_2", "T05", "minutes")
        Lang_Form2(06) = ModINI.lireINI_DEF(fichier, "F_2", "T06", "Changement de fond d'écran en cours...")
        Lang_Form2(07) = ModINI.lireINI_DEF(fichier, "F_2", "T07", "Taille Photo %")
        Lang_Form2(08) = ModINI.lireINI_DEF(fichier, "F_2", "T08", "Jouer les sons (horloge)")
        Lang_Form2(09) = ModINI.lireINI_DEF(fichier, "F_2", "T09", "Mise à jour automatique de la base de donnée")
        Lang_Form2(10) = ModINI.lireINI_DEF(fichier, "F_2", "T10", "Afficher les messages d'informations")
        Lang_Form2(11) = ModINI.lireINI_DEF(fichier, "F_2", "T11", "Localiser sur le disque")
        Lang_Form2(12) = ModINI.lireINI_DEF(fichier, "F_2", "T12", "Largeur Ecran")
        Lang_Form2(13) = ModINI.lireINI_DEF(fichier, "F_2", "T13", "Hauteur Ecran")
        Lang_Form2(14) = ModINI.lireINI_DEF(fichier, "F_2", "T14", "Taille Photo")
        Lang_Form2(15) = ModINI.lireINI_DEF(fichier, "F_2", "T15", "Utiliser le dossier par défaut")
        Lang_Form2(16) = ModINI.lireINI_DEF(fichier, "F_2", "T16", "Dossier ..\Mes Images")
        Lang_Form2(17) = ModINI.lireINI_DEF(fichier, "F_2", "T17", "Fonds d'écran")
        Lang_Form2(18) = ModINI.lireINI_DEF(fichier, "F_2", "T18", "Changement du fond d'écran au démarrage")
        Lang_Form2(19) = ModINI.lireINI_DEF(fichier, "F_2", "T19", "Changement aléatoire")
        Lang_Form2(20) = ModINI.lireINI_DEF(fichier, "F_2", "T20", "Photo")
        Lang_Form2(21) = ModINI.lireINI_DEF(fichier, "F_2", "T21", "Filtre")
        Lang_Form2(22) = ModINI.lireINI_DEF(fichier, "F_2", "T22", "Cadre")
        Lang_Form2(23) = ModINI.lireINI_DEF(fichier, "F_2", "T23", "Thème")
        Lang_Form2(24) = ModINI.lireINI_DEF(fichier, "F_2", "T24", "Afficher les photos au format portrait")
        Lang_Form2(25) = ModINI.lireINI_DEF(fichier, "F_2", "T25", "Noir et Blanc")
        Lang_Form2(26) = ModINI.lireINI_DEF(fichier, "F_2", "T26", "Etirer")
        Lang_Form2(27) = ModINI.lireINI_DEF(fichier, "F_2", "T27", "Nom")
        Lang_Form2(28) = ModINI.lireINI_DEF(fichier, "F_2", "T28", "Image")
        Lang_Form2(29) = ModINI.lireINI_DEF(fichier, "F_2", "T29", "Photo plein écran")
        Lang_Form2(30) = ModINI.lireINI_DEF(fichier, "F_2", "T30", "Sélectionner...")
        Lang_Form2(31) = ModINI.lireINI_DEF(fichier, "F_2", "T31", "Voulez-vous choisir le répertoire de vos photos maintenant ?")
        Lang_Form2(32) = ModINI.lireINI_DEF(fichier, "F_2", "T32", "Sous répertoire inclus")
        Lang_Form2(33) = ModINI.lireINI_DEF(fichier, "F_2", "T33", "General")
        Lang_Form2(34) = ModINI.lireINI_DEF(fichier, "F_2", "T34", "Mode")
        Lang_Form2(35) = ModINI.lireINI_DEF(fichier, "F_2", "T35", "Fond d'écran")
        Lang_Form2(36) = ModINI.lireINI_DEF(fichier, "F_2", "T36", "Photo")
        Lang_Form2(37) = ModINI.lireINI_DEF(fichier, "F_2", "T37", "Filtre")
        Lang_Form2(38) = ModINI.lireINI_DEF(fichier, "F_2", "T38", "Cadre")
        Lang_Form2(39) = ModINI.lireINI_DEF(fichier, "F_2", "T39", "Thème")
        Lang_Form2(40) = ModINI.lireINI_DEF(fichier, "F_2", "T40", "Scrapbooking")
        Lang_Form2(41) = ModINI.lireINI_DEF(fichier, "F_2", "T41", "Confirmer la suppression du Scrapbooking ?")
        Lang_Form2(42) = ModINI.lireINI_DEF(fichier, "F_2", "T42", "Sauvegarde derniers fonds d'écran (Diaporama)")
        Lang_Form2(43) = ModINI.lireINI_DEF(fichier, "F_2", "T43", "Haut gauche")
        Lang_Form2(44) = ModINI.lireINI_DEF(fichier, "F_2", "T44", "Haut droite")
        Lang_Form2(45) = ModINI.lireINI_DEF(fichier, "F_2", "T45", "Centrer")
        Lang_Form2(46) = ModINI.lireINI_DEF(fichier, "F_2", "T46", "Bas gauche")
        Lang_Form2(47) = ModINI.lireINI_DEF(fichier, "F_2", "T47", "Bas droite")
        Lang_Form2(48) = ModINI.lireINI_DEF(fichier, "F_2", "T48", "Répertoire associé")
        Lang_Form2(49) = ModINI.lireINI_DEF(fichier, "F_2", "T49", "Mise à jour OK")
        Lang_Form2(50) = ModINI.lireINI_DEF(fichier, "F_2", "T50", "Noir & Blanc")
        Lang_Form2(51) = ModINI.lireINI_DEF(fichier, "F_2", "T51", "Sepia")
        Lang_Form2(52) = ModINI.lireINI_DEF(fichier, "F_2", "T52", "Bordure Verre")
        Lang_Form2(53) = ModINI.lireINI_DEF(fichier, "F_2", "T53", "Bordure Simple")
        Lang_Form2(54) = ModINI.lireINI_DEF(fichier, "F_2", "T54", "Polaroid")
        Lang_Form2(55) = ModINI.lireINI_DEF(fichier, "F_2", "T55", "Vignette")
        Lang_Form2(56) = ModINI.lireINI_DEF(fichier, "F_2", "T56", "Légende")
        Lang_Form2(57) = ModINI.lireINI_DEF(fichier, "F_2", "T57", "Peinture à l'huile")
        Lang_Form2(58) = ModINI.lireINI_DEF(fichier, "F_2", "T58", "Monochrome")
        Lang_Form2(59) = ModINI.lireINI_DEF(fichier, "F_2", "T59", "Negative")
        Lang_Form2(60) = ModINI.lireINI_DEF(fichier, "F_2", "T60", "Afficher les notifications dans la barre de tâche")
        Lang_Form2(61) = ModINI.lireINI_DEF(fichier, "F_2", "T61", "Gestion du niveau des processus")
        Lang_Form2(62) = ModINI.lireINI_DEF(fichier, "F_2", "T62", "Haut")
        Lang_Form2(63) = ModINI.lireINI_DEF(fichier, "F_2", "T63", "Normal")
        Lang_Form2(64) = ModINI.lireINI_DEF(fichier, "F_2", "T64", "Bas")
        Lang_Form2(65) = ModINI.lireINI_DEF(fichier, "F_2", "T65", "Changer fond d'écran d'un seul coup")
        Lang_Form2(66) = ModINI.lireINI_DEF(fichier, "F_2", "T66", "Rotation")
        Lang_Form2(67) = ModINI.lireINI_DEF(fichier, "F_2", "T67", "Afficher le calendrier")
        Lang_Form2(68) = ModINI.lireINI_DEF(fichier, "F_2", "T68", "Fond d'écran par défaut à la fermeture")

        Lang_Form3(00) = ModINI.lireINI_DEF(fichier, "F_3", "T00", "Changement automatique")
        Lang_Form3(01) = ModINI.lireINI_DEF(fichier, "F_3", "T01", "Fond d'écran précédent")
        Lang_Form3(02) = ModINI.lireINI_DEF(fichier, "F_3", "T02", "Fond d'écran suivant")
        Lang_Form3(03) = ModINI.lireINI_DEF(fichier, "F_3", "T03", "Afficher diaporama")
        Lang_Form3(04) = ModINI.lireINI_DEF(fichier, "F_3", "T04", "Double-cliquer pour changer le fond d'écran et clique-droit pour contrôler le logiciel.")
        Lang_Form3(05) = ModINI.lireINI_DEF(fichier, "F_3", "T05", "Configuration")
        Lang_Form3(06) = ModINI.lireINI_DEF(fichier, "F_3", "T06", "Langue")
        Lang_Form3(07) = ModINI.lireINI_DEF(fichier, "F_3", "T07", "Nombre d'images archivées")
        Lang_Form3(08) = ModINI.lireINI_DEF(fichier, "F_3", "T08", "Réglage du programme...")
        Lang_Form3(09) = ModINI.lireINI_DEF(fichier, "F_3", "T09", "A propos...")
        Lang_Form3(10) = ModINI.lireINI_DEF(fichier, "F_3", "T10", "Quitter")
        Lang_Form3(11) = ModINI.lireINI_DEF(fichier, "F_3", "T11", "Changer le fond d'écran maintenant")
        Lang_Form3(12) = ModINI.lireINI_DEF(fichier, "F_3", "T12", "Fond d'écran")
        Lang_Form3(13) = ModINI.lireINI_DEF(fichier, "F_3", "T13", "Filtres")
        Lang_Form3(14) = ModINI.lireINI_DEF(fichier, "F_3", "T14", "Cadres")
        Lang_Form3(15) = ModINI.lireINI_DEF(fichier, "F_3", "T15", "Thèmes")
        Lang_Form3(16) = ModINI.lireINI_DEF(fichier, "F_3", "T16", "Scrapbooking")
        Lang_Form3(17) = ModINI.lireINI_DEF(fichier, "F_3", "T17", "Tous")
        Lang_Form3(18) = ModINI.lireINI_DEF(fichier, "F_3", "T18", "Mise à jour de la base de donnée")
        Lang_Form3(19) = ModINI.lireINI_DEF(fichier, "F_3", "T19", "Aide")
        Lang_Form3(20) = ModINI.lireINI_DEF(fichier, "F_3", "T20", "Diaporama en cours")
        Lang_Form3(21) = ModINI.lireINI_DEF(fichier, "F_3", "T21", "images archivée...")
        Lang_Form3(22) = ModINI.lireINI_DEF(fichier, "F_3", "T22", "ZapWallPaper - Changement dans")
        Lang_Form3(23) = ModINI.lireINI_DEF(fichier, "F_3", "T23", "Effets")

        Lang_Message(0) = ModINI.lireINI_DEF(fichier, "MSG", "T00", "Télécharger plus de cadres ?")
        Lang_Message(1) = ModINI.lireINI_DEF(fichier, "MSG", "T01", "Télécharger plus de thèmes ?")
        Lang_Message(2) = ModINI.lireINI_DEF(fichier, "MSG", "T02", "Télécharger plus de scrapbooking ?")
        Lang_Message(3) = ModINI.lireINI_DEF(fichier, "MSG", "T03", "Télécharger plus de filtres ?")
        Lang_Message(4) = ModINI.lireINI_DEF(fichier, "MSG", "T04", "Il n'y a pas de photo dans le répertoire suivant :")
        Lang_Message(5) = ModINI.lireINI_DEF(fichier, "MSG", "T05", "Opération impossible avec une photo au format PORTRAIT !")
        Lang_Message(6) = ModINI.lireINI_DEF(fichier, "MSG", "T06", "")
        Lang_Message(7) = ModINI.lireINI_DEF(fichier, "MSG", "T07", "")
        Lang_Message(8) = ModINI.lireINI_DEF(fichier, "MSG", "T08", "")
        Lang_Message(9) = ModINI.lireINI_DEF(fichier, "MSG", "T09", "Mise à jour OK !")
        Lang_Message(10) = ModINI.lireINI_DEF(fichier, "MSG", "T10", "Mise à jour IMPOSSIBLE !")
        Lang_Message(11) = ModINI.lireINI_DEF(fichier, "MSG", "T11", "")
        Lang_Message(12) = ModINI.lireINI_DEF(fichier, "MSG", "T12", "Changer votre fond d'écran sans avoir à se préoccuper de grâce à ZapWallPaper. En effet, cet utilitaire va vous permettre de faire défiler vos photos ou autre sur votre écran.")

    End Sub
#End Region

    ' Optimisateur memoire
    Public Sub SetProcessWorkingSetSize()
        ' supprimer les processus en sommeil
        Try
            ' The public parameterless Sub shares its name with the private kernel32 declaration,
            ' and VB tells them apart by their parameter lists, so the call below reaches the API.
            ' Passing -1 for both sizes asks Windows to trim the process working set after large
            ' bitmap work; a failure only produces a balloon message.
            Dim p As Process = Process.GetCurrentProcess()
            SetProcessWorkingSetSize(p.Handle, -1, -1)
        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub

#Region "Attendre_fin_processus"
    ''' <summary>
    ''' Waits until no process with the given name remains, killing every instance found on each
    ''' pass. The name is the process name without ".exe", as GetProcessesByName expects, and
    ''' DoEvents keeps the interface responsive during the wait.
    ''' </summary>
    Public Sub Attendre_fin_processus(ByVal Nom_Processus As String)
        '   gere les erreurs
        On Error Resume Next
        Dim ProcessesByName() As Process = Process.GetProcessesByName(Nom_Processus)
        ' The list tested here was fetched before the kill that follows it, so one extra pass runs
        ' after the last instance ends; that pass finds an empty list and the loop stops.
        While ProcessesByName.Length > 0
            ProcessesByName = Process.GetProcessesByName(Nom_Processus)
            Tuer_processus(Nom_Processus)
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Kills every current instance with that name; On Error Resume Next skips instances that have
    ''' already exited or refuse the kill.
    ''' </summary>
    Public Sub Tuer_processus(ByVal Nom_Processus As String)
        ' gere les erreurs
        On Error Resume Next
        Dim i As Integer
        Dim ProcessesByName() As Process = Process.GetProcessesByName(Nom_Processus)
        For i = 0 To ProcessesByName.Length - 1
            ProcessesByName(i).Kill()
            System.Windows.Forms.Application.DoEvents()
        Next
    End Sub

#End Region

#Region "Sauvegarder de Last Wallpapers"

    ' Sauvegarde des derniers qui ont été changer
    Public Sub Sauvegarde_Last_wallpaper()
        ' Copies the current WallPaper.jpg into the archive folder before a new render overwrites
        ' it, so the archive holds the wallpapers that were actually shown. Slots rotate:
        ' id_archive climbs to save_max and then wraps to 1, replacing that slot's file. With
        ' save_max at 90, id 90 becomes 91, wraps to 1 and overwrites WallPaper-01.jpg.
        Try
            Dim ipath As String
            ipath = repfond_TMP & "WallPaper.jpg"
            If b_save = True Then
                Creation_repertoire(WallpapersArchives)

                id_archive = id_archive + 1
                If id_archive > save_max Then
                    id_archive = 1
                End If
                ' The slideshow position is set to the slot just written, so browsing the archives
                ' starts from the newest copy.
                b_diaporama = True
                id_diaporama = id_archive
                ' Format(id, "00") pads to two digits, and three-digit ids print in full, as in
                ' WallPaper-100.jpg. The old slot file is deleted first because File.Copy without
                ' overwrite throws when the target exists.
                If System.IO.File.Exists(WallpapersArchives & IO.Path.GetFileNameWithoutExtension(ipath) & "-" & Format(id_archive, "00") & ".jpg") Then
                    System.IO.File.Delete(WallpapersArchives & IO.Path.GetFileNameWithoutExtension(ipath) & "-" & Format(id_archive, "00") & ".jpg")
                End If
                If System.IO.File.Exists(ipath) Then
                    System.IO.File.Copy(ipath, WallpapersArchives & IO.Path.GetFileNameWithoutExtension(ipath) & "-" & Format(id_archive, "00") & ".jpg")
                End If
                ' Rescans the archives so that Form3's previous and slideshow controls match the
                ' new count.
                ChargerArchives()

            End If

        Catch ex As Exception
            ' On failure the slot still advances and the list is reloaded, so the next save does
            ' not aim at the same slot again.
            id_archive = id_archive + 1
            If id_archive > save_max Then
                id_archive = 1
            End If
            ChargerArchives()
        End Try
    End Sub


#End Region

#Region "Random de la source Images ou Wallpapers"

    ''' <summary>
    ''' Moves to the next background and leaves its path in s_wallpaper. In random mode a cursor
    ''' walks the shuffled table, keyed TAB plus a five-digit position (position 7 reads TAB00007),
    ''' and the value found is the catalog number. Otherwise the catalog number itself steps 1, 2,
    ''' …, NB_Fonds, 1. The path is read from element Img&lt;n&gt; of the catalog.
    ''' </summary>
    Public Sub Rand_wallpapers()
        Try
            If NB_Fonds > 0 Then
                ' Index entre 1 et NB_Fonds
                If b_AutoAleatoire_Fond Then
                    ' changement aléatoire par tableau de nombre
                    t_wallpaper_rnd_index = t_wallpaper_rnd_index + 1
                    If t_wallpaper_rnd_index > NB_Fonds Then
                        t_wallpaper_rnd_index = 1
                    End If
                    ' The cursor is incremented before the read, and
                    ' Generer_tableau_Aleatoire_wallpaper resets it to 1, so the first pick after
                    ' a rebuild reads TAB00002 and TAB00001 comes last in that cycle.
                    s_wallpaper_index = xFile_wallpaper_index.GetElementValue("xml/RND", "TAB" & Format(t_wallpaper_rnd_index, "00000"), 0)
                Else
                    s_wallpaper_index = s_wallpaper_index + 1
                    If s_wallpaper_index > NB_Fonds Then
                        s_wallpaper_index = 1
                    End If
                End If

                ' Avec index_fond
                s_wallpaper = xFile_wallpaper.GetElementValue("xml/Chemin", "Img" & s_wallpaper_index, 0)
                ' A catalog entry whose file has gone triggers a full rebuild and recount;
                ' s_wallpaper keeps the missing path, and the callers test File.Exists and fall
                ' back to MASK_noir.jpg.
                If System.IO.File.Exists(s_wallpaper) Then
                Else
                    Sauvegarder_Configuration_Wallpapers(WallpapersFolder)
                    Calcul_Nb_Wallpaper(WallpapersFolder)
                End If
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the next photo path, or Nothing when the chosen file no longer exists or an error
    ''' occurs. Selection mirrors Rand_wallpapers, using b_AutoAleatoire, t_image_rnd_index and the
    ''' image catalog and index.
    ''' </summary>
    Public Function Rand_images() As String
        Try
            If nb_images > 0 Then
                If b_AutoAleatoire Then
                    ' changement aléatoire par tableau de nombre

                    t_image_rnd_index = t_image_rnd_index + 1
                    ' verification des index
                    If t_image_rnd_index > nb_images Then
                        t_image_rnd_index = 1
                    End If
                    s_image_index = xFile_image_index.GetElementValue("xml/RND", "TAB" & Format(t_image_rnd_index, "00000"), 0)
                Else
                    s_image_index = s_image_index + 1
                    ' verification des index
                    If s_image_index > nb_images Then
                        s_image_index = 1
                    End If
                End If
                ' Avec index_image                
                s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & s_image_index, 0)
                'Utiliser pour la derniere image
                If Photo_Display = Nothing Then
                    ' Photo_Display is filled here only while it is still empty, with the first
                    ' photo picked; SetWallpaper_temp updates it after each applied change.
                    Photo_Display = s_image
                End If
            End If

            ' With nb_images at 0 no pick happens, and s_image keeps its previous value, which is
            ' returned if that file is still on disk.
            If System.IO.File.Exists(s_image) Then
                Return s_image
            Else
                ' A vanished file rebuilds the catalog without the progress window and recounts;
                ' the Nothing returned makes SetWallpaper report False, so Choisir_Photo tries
                ' again.
                Sauvegarder_Configuration_Images(ImagesFolder, False)
                Calcul_Nb_Images(ImagesFolder)
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Archives the outgoing wallpaper once, then draws photos until SetWallpaper accepts one; mode
    ''' 0 means a random composition mode.
    ''' </summary>
    Private Sub Choisir_Photo(ByVal choix As Integer)
        Try
            Dim cpt As Integer = 0
            If nb_images > 0 Then
                ' remplacement par effaceer repertoire patitfond

                Sauvegarde_Last_wallpaper()
                ' VB's And evaluates every operand, so each test of this condition draws and
                ' renders another photo. The loop ends on success, when s_image_index reaches
                ' nb_images - 1, or once cpt has reached 10, which allows at most eleven attempts.
                ' A draw is rejected when its file is missing or when it is a portrait photo and
                ' b_Portrait is off.
                While SetWallpaper(Rand_images(), choix) = False And s_image_index < nb_images - 1 And cpt < 10
                    cpt = cpt + 1
                End While
            Else
                ' An empty catalog leads to a recount, which may ask for a different photo folder
                ' instead of changing the wallpaper.
                Calcul_Nb_Images(ImagesFolder)
            End If

        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Mode 0 lets SetWallpaper choose the composition mode through Rand_type_wallpaper.
    ''' </summary>
    Public Sub ZapWallPaper()
        Choisir_Photo(0)
    End Sub

    ''' <summary>
    ''' Re-renders the current photo in the requested mode (1–6, or 0 for a random one) without
    ''' moving to the next photo, archives the previous wallpaper first and applies the result with
    ''' SetWallpaper_temp. With no current photo it draws a new one instead.
    ''' b_change_fond_ecran_update stays raised for the duration and is lowered on a normal exit.
    ''' </summary>
    Public Sub ZapWallPaper_Update(ByVal choix As Integer)
        Try
            b_change_fond_ecran_update = True
            If s_image = Nothing Then
                Choisir_Photo(choix)
            Else
                Sauvegarde_Last_wallpaper()
                SetWallpaper(s_image, choix)
                SetWallpaper_temp()
            End If
            b_change_fond_ecran_update = False
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub
#Region "Rand Type Wallpapers"

    ''' <summary>
    ''' Chooses the next composition mode by walking Rand_choix_index over the enabled flags 1–6 and
    ''' skipping Choix, the mode used last time. A wrap past 6 restarts at 2 when any of modes 2–6
    ''' is enabled, so mode 1 (background only) comes up only when nothing else is on. Example:
    ''' modes 1, 2 and 4 on, Choix 2, cursor 2: position 3 is off and 4 is on and differs, so 4 is
    ''' returned and the cursor stays at 4.
    ''' </summary>
    Private Function Rand_type_wallpaper(ByVal Choix As Integer, ByVal C1 As Boolean, ByVal C2 As Boolean, ByVal C3 As Boolean, ByVal C4 As Boolean, ByVal C5 As Boolean, ByVal C6 As Boolean) As Integer
        ' Il y a 4 modes possibles :
        ' A-Mode normal : Photo redimensionner souvent avec bordure > Filtre > Cadre > Theme > Scrap > Scrap_Filtres
        ' B-Mode simple : Photo redimensionner sur totalité de l'ecran
        '
        ' Resolution ecran
        ' Calcul de la position X et Y avec ou sans deuxieme écran
        ' C-Mode normal :  fond écran + photo redimensionner avec position X / Y définit par le choix de l'utilisateur
        ' D-Mode normal : photo redimensioner en pleine écran
        Dim nb_choix As Integer
        ' 1 = Fond d'ecran choisi seul
        ' 2 = Photo redimensionner souvent avec bordure
        ' 3 = Cadre
        ' 4 = Theme
        ' 5 = Scrap
        ' 6 = Scrap_Filtres

        ' C1 = b_photo
        Rand_choix(1) = C1
        ' C2 = b_effet
        Rand_choix(2) = C2
        ' C3 = b_cadre
        Rand_choix(3) = C3
        ' C4 = b_theme
        Rand_choix(4) = C4
        ' C5 = b_scrap
        Rand_choix(5) = C5
        ' C6 = b_filtre
        Rand_choix(6) = C6

        ' The only caller passes Old_Rand_Choice itself, so this branch always runs there; any
        ' other value is returned unchanged.
        If Old_Rand_Choice = Choix Then

            ' A cursor stored at 6 or above is rewound before the walk, because the loop below
            ' runs only while it is under 6.
            If Rand_choix_index >= 6 Then
                Rand_choix_index = 0

                ' Setting the cursor to 1 makes the next increment land on 2, skipping
                ' background-only mode whenever a richer mode is enabled; left at 0, the next step
                ' tries mode 1.
                For i = 2 To 6
                    If Rand_choix(i) = True Then
                        Rand_choix_index = 1
                    End If
                Next

                ' ajout parce que ces 4 modes ne s'enregistre nul part : Cadre / Theme / Scrap / Scrap_Filtres
                ' ni dans Fich.ini, ni rep_perso.ini
                nb_choix = 0
            End If

            ' nb_choix counts wraps: two full wraps without finding another enabled mode end the
            ' search.
            While Rand_choix_index < 6 And nb_choix < 2
                Rand_choix_index += 1

                ' verifie si c'est choisi au hasard
                If Rand_choix(Rand_choix_index) = True And Rand_choix_index <> Choix Then
                    ' A mode qualifies when it is enabled and differs from the last one; the
                    ' cursor is left on it, so the next call resumes just after it.
                    Rand_type_wallpaper = Rand_choix_index
                    Exit Function
                End If

                If Rand_choix_index >= 6 Then
                    Rand_choix_index = 0

                    For i = 2 To 6
                        If Rand_choix(i) = True Then
                            Rand_choix_index = 1
                        End If
                    Next

                    nb_choix = nb_choix + 1
                End If
            End While

            ' Reached when no alternative exists. For example, with only mode 1 on and Choix 1,
            ' mode 1 is skipped as a repeat on both wraps and Choix is returned, so the same mode
            ' repeats.
            Rand_type_wallpaper = Choix
        Else
            Rand_type_wallpaper = Choix
        End If
    End Function

#End Region

#Region "Wallpaper, state setwallpaper "

    ''' <summary>
    ''' Renders one photo into repfond_TMP\WallPaper.jpg and returns whether the photo was accepted.
    ''' It records the photo in s_image, r_image, IMAGE_Larg and IMAGE_Haut, sends portrait shots to
    ''' mode 2, and dispatches on the mode: 1 background only, 2 resized photo with an effect on a
    ''' background, 3 frame, 4 theme, 5 scrapbook, 6 filter scrapbook. Only mode 1 calls
    ''' SetWallpaper_temp here; ZapWallPaper_Update calls it after any mode.
    ''' </summary>
    Public Function SetWallpaper(ByVal ipath As String, ByVal Choix_Mode As Integer) As Boolean
        Try
            If System.IO.File.Exists(ipath) Then

                ' Redimensionnement de la photo
                Dim FichierSource As System.Drawing.Image = System.Drawing.Image.FromFile(ipath)
                Dim repfond As String = repfond_TMP & "WallPaper.jpg"

                Dim Img_TMP As String = repfond_TMP & "Photo-resize.png"

                Dim LargPhoto, HautPhoto As Integer
                Dim Mode_choisi As Integer

                desktopW = Screen.PrimaryScreen.Bounds.Width
                desktopH = Screen.PrimaryScreen.Bounds.Height
                ' A resolution change since the last render reloads the scrapbooks, whose default
                ' size and ratio are taken from the screen when their .ini is first written.
                If desktopW_old <> desktopW Or desktopH_old <> desktopH Then
                    ' relance le scrap pour un nouveau calcul suite au changement d'ecran
                    ChargerScrap()
                End If

                ' Taille originale de la photo
                HautPhoto = FichierSource.Height
                LargPhoto = FichierSource.Width
                FichierSource.Dispose()

                ' Fichier en cours de traitement
                s_image = ipath
                r_image = System.IO.Path.GetDirectoryName(ipath)
                IMAGE_Larg = LargPhoto
                IMAGE_Haut = HautPhoto

                ' For portrait or square photos, an explicit mode 2 request is kept; any other
                ' mode becomes 2, and the result follows b_Portrait, so with b_Portrait off the
                ' photo is rejected. Example: a 1200×1600 photo asked for in mode 0 becomes mode 2
                ' and skips the random mode choice.
                If LargPhoto <= HautPhoto Then
                    If Choix_Mode = 2 Then
                        SetWallpaper = True
                    Else
                        Choix_Mode = 2
                        SetWallpaper = b_Portrait
                    End If
                Else
                    SetWallpaper = True
                End If

                ' ###############################

                If SetWallpaper = True Then

                    If Choix_Mode = 0 Then


                        ' Mode 1 is always passed as enabled; the other flags are the user's
                        ' feature switches, which Images_DEF also clears when a resource list is
                        ' empty.
                        Mode_choisi = Rand_type_wallpaper(Old_Rand_Choice, True, b_Effet, b_Cadre, b_Theme, b_Scrap, b_Filtre)

                    Else
                        Mode_choisi = Choix_Mode
                    End If
                    ' Saved before rendering, so the next random choice avoids this mode even if
                    ' the render fails.
                    Old_Rand_Choice = Mode_choisi

                    Select Case Mode_choisi
                        ' Mode Fond d'écran seul
                        Case 1
                            ' The flag is raised for the background-only render and cleared once
                            ' the desktop has been updated.
                            b_change_fond_ecran_update = True
                            Rand_wallpapers()
                            If System.IO.File.Exists(s_wallpaper) Then
                                ImageMagick.Image_Fond_seule(s_wallpaper, repfond)
                            Else
                                ' MASK_noir.jpg in the work folder stands in when there is no
                                ' background file.
                                ImageMagick.Image_Fond_seule(repfond_TMP & "MASK_noir.jpg", repfond)
                            End If

                            ' Ajouter le calendrier
                            ImageMagick.Ajouter_Calendrier(repfond)

                            SetWallpaper_temp()
                            b_change_fond_ecran_update = False

                            ' Mode avec image redimensionner avec bordure
                        Case 2


                            ' Modes 2–4 first resize the photo into Photo-resize.png under their
                            ' own ResolutionMAX_* limit; modes 5 and 6 hand the original photo to
                            ' the scrapbook routines instead.
                            ImageMagick.Redimentionner_Image_now(ResolutionMAX_Photo, s_image, Img_TMP)

                            ' Appliquer le filtre
                            Appliquer_Filtre(Img_TMP, repfond, True)
                            ImageMagick.Ajouter_Calendrier(repfond)

                            ' Mode avec image et cadre redimensionner
                        Case 3
                            ' image redimensionné
                            ImageMagick.Redimentionner_Image_now(ResolutionMAX_Frame, s_image, Img_TMP)
                            ' on applique les cadres avec la photo redimentionnée
                            Appliquer_Cadre(Img_TMP, repfond, True)
                            ' Ajouter le calendrier
                            ImageMagick.Ajouter_Calendrier(repfond)
                            ' Mode avec image et theme redimensonner
                        Case 4
                            'REDIMENTIONNER IMAGE
                            ImageMagick.Redimentionner_Image_now(ResolutionMAX_Theme, s_image, Img_TMP)
                            ' on applique les cadres avec la photo redimentionnée
                            Appliquer_Theme(repfond)
                            ' Ajouter le calendrier
                            ImageMagick.Ajouter_Calendrier(repfond)
                            ' Mode avec Scrap avec image redimensionner
                        Case 5
                            ' on applique les cadres avec la photo redimentionnée
                            Appliquer_Scrap(s_image, repfond)
                            ' Ajouter le calendrier
                            ImageMagick.Ajouter_Calendrier(repfond)
                        Case 6
                            ' on applique les cadres avec la photo redimentionnée
                            Appliquer_Scrap_filtre(s_image, repfond)
                            ' Ajouter le calendrier
                            ImageMagick.Ajouter_Calendrier(repfond)
                    End Select

                End If
            Else
                SetWallpaper = False
            End If
            ' The screen size is remembered even when the photo was rejected, so the scrapbook
            ' reload happens once per resolution change.
            desktopW_old = desktopW
            desktopH_old = desktopH
        Catch ex As Exception
            ' An error raised before the return value is set leaves it False, which Choisir_Photo
            ' treats as a rejected draw.
            Afficher_message(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Puts WallPaper.jpg on the desktop. It sets the style to centred and untiled under Control
    ''' Panel\Desktop, converts the JPEG to WallPaper.bmp, and calls SystemParametersInfo with
    ''' action 20 (set desktop wallpaper) and flags 3 (write to the user profile and broadcast the
    ''' change). It then keeps a copy as WallPaper_old.jpg, records the photo in Photo_Display and
    ''' refreshes Form3's countdown. Without a composed file it reports which resource lists are
    ''' empty.
    ''' </summary>
    Public Sub SetWallpaper_temp()
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            Dim Wallpaper_Old As String
            ' The tray icon switches to the RECYCLING image while the change is applied.
            Form3.ntInc.Icon = My.Resources.Resources.RECYCLING

            ' Clé de la base de registre
            Dim repfond As String = repfond_TMP & "WallPaper.jpg"
            Wallpaper_Old = repfond_TMP & "WallPaper_old.jpg"
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\\Desktop", True)

            If System.IO.File.Exists(repfond) Then
                Dim s As Integer
                System.IO.File.Delete(repfond_TMP & "WallPaper.bmp")
                ' traitement de l'image WallPaper.jpg et conversion au format BMP
                regKey.SetValue("WallpaperStyle", "0")
                regKey.SetValue("TileWallpaper", "0")

                ' Conversion de l'image JPG en BMP.
                Dim fs As New System.IO.FileStream(repfond, System.IO.FileMode.Open)
                Dim imageFromStream As System.Drawing.Image = System.Drawing.Image.FromStream(fs)
                Dim imageFromFile As System.Drawing.Image = New System.Drawing.Bitmap(imageFromStream)
                imageFromStream.Dispose()
                fs.Dispose()
                imageFromFile.Save(repfond_TMP & "WallPaper.bmp", System.Drawing.Imaging.ImageFormat.Bmp)
                imageFromFile.Dispose()
                s = SystemParametersInfo(20, 0, repfond_TMP & "WallPaper.bmp", 3)
                ' gere la memoire du processure
                SetProcessWorkingSetSize()
            Else
                Dim s As String
                s = Nothing
                ' Builds one line per empty resource list from the localized labels, such as
                ' "Photo = 0", so the user sees which list blocked the render.
                If NB_Fonds <= 0 Then
                    s = Lang_Form2(35) & " = " & NB_Fonds & vbCrLf
                End If
                If nb_images <= 0 Then
                    s = s & Lang_Form2(20) & " = " & nb_images & vbCrLf
                End If
                If NB_Effets <= 0 Then
                    s = s & Lang_Form2(21) & " = " & NB_Effets & vbCrLf
                End If
                If NB_Frames <= 0 Then
                    s = s & Lang_Form2(22) & " = " & NB_Frames & vbCrLf
                End If
                If NB_Themes <= 0 Then
                    s = s & Lang_Form2(23) & " = " & NB_Themes & vbCrLf
                End If
                If NB_Scrap <= 0 Then
                    s = s & Lang_Form2(40) & " = " & NB_Scrap & vbCrLf
                End If
                Afficher_message(Lang_Form3(8) & vbCrLf & s)
            End If
            If System.IO.File.Exists(Wallpaper_Old) Then
                System.IO.File.Delete(Wallpaper_Old)
            End If
            System.IO.File.Copy(repfond, Wallpaper_Old)
            Photo_Display = s_image

            ' The countdown display is refreshed on the success path and again in the Catch block.
            My.Forms.Form3.Actualiser_Affichage_Temps(True)


        Catch ex As Exception
            My.Forms.Form3.Actualiser_Affichage_Temps(True)
            Afficher_message(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Puts an archived JPEG straight on the desktop with the same centred, untiled settings and
    ''' BMP conversion, without recomposing or touching WallPaper.jpg; a missing file does nothing.
    ''' </summary>
    Public Sub SetWallpaper_archive(ByVal ipath As String)
        Try
            If System.IO.File.Exists(ipath) Then
                Form3.ntInc.Icon = My.Resources.Resources.RECYCLING

                Dim s As Integer
                Dim regKey As Microsoft.Win32.RegistryKey
                ' Clé de la base de registre
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\\Desktop", True)
                regKey.SetValue("WallpaperStyle", "0")
                regKey.SetValue("TileWallpaper", "0")

                ' Loaded with FromFile and disposed right after saving, which releases the archive
                ' file again.
                Dim imageFromFile As System.Drawing.Image = System.Drawing.Image.FromFile(ipath)
                imageFromFile.Save(repfond_TMP & "WallPaper.bmp", System.Drawing.Imaging.ImageFormat.Bmp)
                imageFromFile.Dispose()
                s = SystemParametersInfo(20, 0, repfond_TMP & "WallPaper.bmp", 3)
                ' gere la memoire du processure
                SetProcessWorkingSetSize()

                My.Forms.Form3.Actualiser_Affichage_Temps(True)
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

#End Region

#Region "WallpaperDEF"
    ''' <summary>
    ''' Shows a plain image scaled to cover the primary screen: AdapterImage_Ecran writes the scaled
    ''' WallPaper.bmp, which is applied centred, so the overflow on one axis is cut off evenly on
    ''' both sides.
    ''' </summary>
    Public Sub SetWallpaper_DEF(ByVal ipath As String)
        ' Redimentionner image By Bmp avant prise en compte dans Windows "recadrage".

        Try
            If System.IO.File.Exists(ipath) Then

                Form3.ntInc.Icon = My.Resources.Resources.RECYCLING

                Dim s As Integer
                Dim regKey As Microsoft.Win32.RegistryKey
                ' Clé de la base de registre
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\\Desktop", True)

                ' Adapteration de la photo à l'écran
                AdapterImage_Ecran(ipath, repfond_TMP & "WallPaper.bmp")
                ' Rendre d'aplomb l'image.
                regKey.SetValue("WallpaperStyle", "0")
                regKey.SetValue("TileWallpaper", "0")
                s = SystemParametersInfo(20, 0, repfond_TMP & "WallPaper.bmp", 3)
                ' gere la memoire du processure
                SetProcessWorkingSetSize()
            End If

        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ' ###########################################################
    ' Adapter la taille de la photo à l'écran 

    Private Sub AdapterImage_Ecran(ByVal FichierSource As String, ByVal FichierDestination As String)
        ' Scales FichierSource to cover the primary screen and saves it as BMP, using Form6's
        ' hidden picture boxes to hold the bitmaps. Portrait images take the screen height.
        ' Landscape images compare aspect ratios: wider than the screen takes the screen height,
        ' otherwise the screen width, and the other side overflows. On 1920×1080 (ratio 1.78),
        ' 4000×2000 becomes 2160×1080, 1600×1200 becomes 1920×1440, and a 1000×1500 portrait
        ' becomes 720×1080.
        Try

            Form6.PictureBox1.Visible = False
            ' AutoSize makes the box take the image's pixel size, which is then read back as the
            ' source dimensions.
            Form6.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
            Form6.PictureBox1.Image = System.Drawing.Bitmap.FromFile(FichierSource)
            Dim LargPhoto As Integer = Form6.PictureBox1.Width
            Dim HautPhoto As Integer = Form6.PictureBox1.Height

            Dim HautPhoto_temp As Integer
            Dim LargPhoto_temp As Integer

            Dim RationDesk As Double
            Dim RationPhoto As Double

            Dim bmp As Bitmap
            Dim monimage As Bitmap

            If LargPhoto < HautPhoto Then
                'Choix de la largeur au lieu de la hauteur
                HautPhoto_temp = Screen.PrimaryScreen.Bounds.Height
                ' VB's / divides in floating point, and the result is rounded when stored in the
                ' Integer.
                LargPhoto_temp = HautPhoto_temp * LargPhoto / HautPhoto
            Else
                RationDesk = Screen.PrimaryScreen.Bounds.Width / Screen.PrimaryScreen.Bounds.Height
                RationPhoto = LargPhoto / HautPhoto

                If RationPhoto > RationDesk Then
                    'Choix de la largeur au lieu de la hauteur
                    HautPhoto_temp = Screen.PrimaryScreen.Bounds.Height
                    LargPhoto_temp = HautPhoto_temp * LargPhoto / HautPhoto
                Else
                    'Choix de la hauteur
                    LargPhoto_temp = Screen.PrimaryScreen.Bounds.Width
                    HautPhoto_temp = LargPhoto_temp * HautPhoto / LargPhoto
                End If
            End If

            ' charger l'image dans l'objet monimage 
            monimage = New Bitmap(Form6.PictureBox1.Image)
            ' The target bitmap has exactly the scaled size, and DrawImage stretches the whole
            ' source into it.
            bmp = New Bitmap(LargPhoto_temp, HautPhoto_temp)

            Dim gh As Graphics = Graphics.FromImage(bmp)

            gh.DrawImage(monimage, 0, 0, LargPhoto_temp, HautPhoto_temp)
            gh.Dispose()
            monimage.Dispose()
            Form6.PictureBox2.Left = 5
            Form6.PictureBox2.Top = 5
            Form6.PictureBox2.SizeMode = PictureBoxSizeMode.StretchImage
            Form6.PictureBox2.Width = LargPhoto_temp
            Form6.PictureBox2.Height = HautPhoto_temp
            Form6.PictureBox2.Image = bmp
            ' Enregistrer l'image
            Form6.PictureBox2.Image.Save(FichierDestination, System.Drawing.Imaging.ImageFormat.Bmp)
            ' Both images are disposed after saving, releasing the source file and the bitmap
            ' memory; any error is swallowed and the previous BMP stays in place.
            Form6.PictureBox1.Image.Dispose()
            Form6.PictureBox2.Image.Dispose()

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "booleantoString by 0 & 1"

    ''' <summary>
    ''' Maps True to "1" and False to "0"; the configuration writer uses BooleantoString, which
    ''' produces "True" and "False".
    ''' </summary>
    Private Function Boolean_toString(ByVal b As Boolean) As String
        If b = True Then
            Return "1"
        Else
            Return "0"
        End If
    End Function

#End Region

#Region "Fonction Graphique : Couleur, Effet"

#Region "Couleur effet "
    ''' <summary>
    ''' Composes a photo onto a background with no effect: the background is advanced first when
    ''' b_Fond_change is set, and MASK_noir.jpg is used when its file is gone.
    ''' </summary>
    Public Sub Appliquer_Fond(ByVal Source_path As String, ByVal Destination_path As String, ByVal b_Fond_change As Boolean)
        ' changement aléatoire Fond

        Try
            If b_Fond_change = True Then
                ' changement aléatoire Fond
                Rand_wallpapers()
            End If

            If System.IO.File.Exists(s_wallpaper) Then
                ' Fond normal
                ImageMagick.Image_Fond_Photo(Source_path, Destination_path, s_wallpaper)
            Else
                ' Fond Noir
                ImageMagick.Image_Fond_Photo(Source_path, Destination_path, repfond_TMP & "MASK_noir.jpg")
            End If
        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mode 2's compositor: applies one effect to the resized photo into Photo-filtre.png, then
    ''' places the result on a background at Destination_path. An index_Effet of 0 lets
    ''' ImageMagick.enable_index_Effet choose, and any other value fixes the effect. Numbers 1–10
    ''' follow the order of the Effets list built by ChargerEffets.
    ''' </summary>
    Public Sub Appliquer_Filtre(ByVal Source_path As String, ByVal Destination_path As String, ByVal b_Fond_change As Boolean)
        Try

            Dim Img_temp_Filtre As String
            Img_temp_Filtre = repfond_TMP & "Photo-filtre.png"
            ' ResolutionMAX is one shared setting, switched to the photo limit here and to the
            ' theme limit by Appliquer_Theme, so the routine that ran last decides its value.
            ResolutionMAX = ResolutionMAX_Photo

            If index_Effet = 0 Then
                Choix_Filtre = ImageMagick.enable_index_Effet()
            Else
                ' index effet aléatoire
                Choix_Filtre = index_Effet
            End If


            If Choix_Filtre > 0 Then
                ' Image_Fond_Photo reads the size of the effect's result in-process, so the effect
                ' runs at once.
                Dim b_update_avant As Boolean = b_change_fond_ecran_update
                b_change_fond_ecran_update = True
                Select Case Choix_Filtre
                    ' Noir et Blanc
                    Case 1
                        ImageMagick.Noir_et_blanc(Source_path, Img_temp_Filtre)
                        ' Most effects end with Border2_image run on the temporary file itself;
                        ' Border-Glass and Legende rotate instead, and Border Simple and Polaroid
                        ' are a single step.
                        ImageMagick.Border2_image(Img_temp_Filtre, Img_temp_Filtre)
                        ' Sepia
                    Case 2
                        ImageMagick.Sepia(Source_path, Img_temp_Filtre)
                        ImageMagick.Border2_image(Img_temp_Filtre, Img_temp_Filtre)

                        ' Border-Glass
                    Case 3
                        ImageMagick.Border1_image(Source_path, Img_temp_Filtre)
                        ImageMagick.Rotate_image(Img_temp_Filtre)

                        ' Bordure simple
                    Case 4
                        ImageMagick.Border2_image(Source_path, Img_temp_Filtre)

                        ' Polaroid
                    Case 5
                        ImageMagick.Polaroid_image(Source_path, Img_temp_Filtre, "ZapWallPaper Magick")

                        ' Vignette
                    Case 6
                        ImageMagick.Vignette_image(Source_path, Img_temp_Filtre)
                        ImageMagick.Border2_image(Img_temp_Filtre, Img_temp_Filtre)

                        ' Légende
                    Case 7
                        ImageMagick.Legende_image(Source_path, Img_temp_Filtre, "ZapWallPaper Magick")
                        ImageMagick.Rotate_image(Img_temp_Filtre)

                        ' Oil Painting
                    Case 8
                        ImageMagick.OilPaint_image(Source_path, Img_temp_Filtre, val_gamma)
                        ImageMagick.Border2_image(Img_temp_Filtre, Img_temp_Filtre)

                        ' Monochrome
                    Case 9
                        ImageMagick.Monochrome_image(Source_path, Img_temp_Filtre)
                        ImageMagick.Border2_image(Img_temp_Filtre, Img_temp_Filtre)

                        ' Negative
                    Case 10
                        ImageMagick.Negative_image(Source_path, Img_temp_Filtre)
                        ImageMagick.Border2_image(Img_temp_Filtre, Img_temp_Filtre)
                    Case Else
                        Afficher_message("Pas de filtre sélectionné !")
                End Select
                ' The caller's flag value is restored, so a call made while mode 1 or
                ' ZapWallPaper_Update has the flag raised leaves it raised.
                b_change_fond_ecran_update = b_update_avant
            Else
                ' With no effect enabled, the resized photo is composed as it is.
                Img_temp_Filtre = Source_path
            End If


            If b_Fond_change = True Then
                ' changement aléatoire Fond
                Rand_wallpapers()
            End If
            If System.IO.File.Exists(s_wallpaper) Then
                ' Fond normal
                ImageMagick.Image_Fond_Photo(Img_temp_Filtre, Destination_path, s_wallpaper)
            Else
                ' Fond Noir
                ImageMagick.Image_Fond_Photo(Img_temp_Filtre, Destination_path, repfond_TMP & "MASK_noir.jpg")
            End If
            ' Choix_Filtre holds the effect number only for the duration of this call.
            Choix_Filtre = 0

        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Frame"
    ''' <summary>
    ''' Returns the index into Frames of a random enabled frame, or 0 when none is enabled. Enabled
    ''' indices are gathered into a 1-based list, and Random.Next(1, choix + 1) picks 1…choix,
    ''' because its upper bound is exclusive. With no candidate t stays 0, and slot 0 of the list
    ''' holds 0.
    ''' </summary>
    Private Function enable_index_Frames() As Integer
        Try

            Dim i, choix, t As Integer
            Dim rand As New Random
            Dim index_Frames() As Integer
            choix = 0
            ReDim index_Frames(choix)

            For i = 1 To NB_Frames
                If Frames(i).enable = True Then
                    choix = choix + 1
                    ReDim Preserve index_Frames(choix)
                    index_Frames(choix) = i
                End If
            Next

            If choix > 0 Then
                t = rand.Next(1, choix + 1)
            End If
            Return index_Frames(t)
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' An index_Cadre of 0 means a random frame and any other value a fixed one; b_frames_rnd
    ''' records which path was taken. When the index resolves to 0 no frame is drawn and
    ''' Destination_path is not written.
    ''' </summary>
    Public Sub Appliquer_Cadre(ByVal Source_path As String, ByVal Destination_path As String, ByVal b_Fond_change As Boolean)
        ' changement aléatoire Fond
        Try
            Dim index_Frames As Integer

            If index_Cadre = 0 Then
                b_frames_rnd = True
                index_Frames = enable_index_Frames()
            Else
                b_frames_rnd = False
                index_Frames = index_Cadre
            End If

            If index_Frames > 0 Then
                ImageMagick.Wallpaper_Frame(Source_path, Destination_path, b_Fond_change, index_Frames)
            End If
            index_Frames = 0
        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Wallpaper_Theme"

    ''' <summary>
    ''' Returns the theme to use for the current photo, or 0 when none fits. Enabled themes bound to
    ''' a folder matching r_image take priority and are picked at random among themselves; otherwise
    ''' the enabled general themes, those with no bound folder, take turns through
    ''' Rand_themes_index.
    ''' </summary>
    Private Function enable_index_Themes() As Integer
        Try
            Dim i, choix, t, choix_dossier As Integer
            Dim rand As New Random
            Dim index_Themes() As Integer
            Dim index_Themes_dossier() As Integer
            choix = 0
            ReDim Preserve index_Themes(choix)

            For i = 1 To NB_Themes
                ' Verifier si c'est un theme général
                If Themes(i).enable = True Then
                    ' A theme with no bound photo folder is general and may be used with any
                    ' photo.
                    If Themes(i).Repertoire_Photo = "" Then
                        choix = choix + 1
                        ReDim Preserve index_Themes(choix)
                        index_Themes(choix) = i
                    End If
                End If
            Next
            choix_dossier = 0
            ReDim index_Themes_dossier(choix_dossier)
            For i = 1 To NB_Themes
                ' Verifier si c'est un theme spécifique
                If Themes(i).enable = True Then
                    ' InStr looks for the photo's folder r_image inside the theme's bound folder,
                    ' ignoring case, so a theme bound to C:\Photos\Trip also matches a photo
                    ' stored directly in C:\Photos.
                    If InStr(Themes(i).Repertoire_Photo, r_image, CompareMethod.Text) <> 0 Then
                        choix_dossier = choix_dossier + 1
                        ReDim Preserve index_Themes_dossier(choix_dossier)
                        index_Themes_dossier(choix_dossier) = i
                    End If
                End If
            Next

            If choix_dossier > 0 Then
                t = rand.Next(1, choix_dossier + 1)
                Return index_Themes_dossier(t)
            End If

            If choix > 0 Then
                ' General themes rotate through a persisted cursor rather than a random pick: with
                ' three candidates, a cursor at 3 moves to 4, wraps to 1, and the first general
                ' theme is returned.
                Rand_themes_index += 1
                If Rand_themes_index > choix Then
                    Rand_themes_index = 1
                End If
            End If

            Return index_Themes(Rand_themes_index)
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Picks a theme, at random when index_Theme is 0, and hands ImageMagick.Creer_Theme the path
    ''' it receives, which SetWallpaper passes as WallPaper.jpg; an id of 0 draws nothing.
    ''' </summary>
    Private Sub Appliquer_Theme(ByVal Source_path As String)
        Try
            Dim id_Theme As Integer

            ResolutionMAX = ResolutionMAX_Theme
            If index_Theme = 0 Then
                b_themes_rnd = True
                id_Theme = enable_index_Themes()
            Else
                b_themes_rnd = False
                id_Theme = index_Theme
            End If

            If id_Theme > 0 Then
                ImageMagick.Creer_Theme(Source_path, id_Theme)
            End If

            id_Theme = 0
        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Scrapbooking"
    ''' <summary>
    ''' Same selection as enable_index_Themes over Scraps: scrapbooks bound to the current photo's
    ''' folder are drawn at random first, otherwise the general ones take turns through
    ''' Rand_scrap_index; 0 means none.
    ''' </summary>
    Private Function enable_index_Scraps() As Integer
        ' chercher scrap en fonction du choix_aleatoire par rapport au repertoire

        Try
            Dim i, choix, t, choix_dossier As Integer
            Dim rand As New Random
            Dim index_Scraps() As Integer
            Dim index_Scraps_dossier() As Integer
            choix = 0
            ReDim index_Scraps(choix)
            For i = 1 To NB_Scrap

                ' Verifier si c'est un scrap général
                If Scraps(i).enable = True Then
                    If Scraps(i).Repertoire_Photo = "" Then
                        choix = choix + 1
                        ReDim Preserve index_Scraps(choix)
                        index_Scraps(choix) = i
                    End If
                End If
            Next

            choix_dossier = 0
            ReDim index_Scraps_dossier(choix_dossier)
            For i = 1 To NB_Scrap
                ' Verifier si c'est un scrap specifique
                ' verifier si s_image = repertoire associé 
                If Scraps(i).enable = True Then
                    If InStr(Scraps(i).Repertoire_Photo, r_image, CompareMethod.Text) <> 0 Then
                        choix_dossier = choix_dossier + 1
                        ReDim Preserve index_Scraps_dossier(choix_dossier)
                        index_Scraps_dossier(choix_dossier) = i
                    End If
                End If
            Next

            ' si le choix est la photo donc on le traite en 1er
            If choix_dossier > 0 Then
                t = rand.Next(1, choix_dossier + 1)
                Return index_Scraps_dossier(t)
            End If


            ' si t=0 / sinon on prend un scrap au hasard
            If choix > 0 Then
                ' The cursor counts positions in the general candidate list, not in Scraps, so
                ' adding or disabling entries shifts which scrapbook a saved cursor points at.
                Rand_scrap_index += 1
                If Rand_scrap_index > choix Then
                    Rand_scrap_index = 1
                End If
            End If

            Return index_Scraps(Rand_scrap_index)
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Receives the original photo path rather than a resized copy; an id of 0 renders nothing.
    ''' </summary>
    Private Sub Appliquer_Scrap(ByVal Source_path As String, ByVal Destination_path As String)
        Try
            Dim id_Scrap As Integer

            If index_Scrap = 0 Then
                b_Scraps_rnd = True
                id_Scrap = enable_index_Scraps()
            Else
                b_Scraps_rnd = False
                id_Scrap = index_Scrap
            End If

            If id_Scrap > 0 Then
                ImageMagick.Wallpaper_Scrap(Source_path, Destination_path, id_Scrap)
            End If

            id_Scrap = 0
        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Same selection over Scraps_filtres, with the rotation held in Rand_filtre_index.
    ''' </summary>
    Private Function enable_index_Scraps_filtres() As Integer
        ' chercher scrap en fonction du choix_aleatoire par rapport au repertoire

        Try
            Dim i, choix, t, choix_dossier As Integer
            Dim rand As New Random
            Dim index_Scraps_filtres() As Integer
            Dim index_Scraps_filtres_dossier() As Integer
            choix = 0
            ReDim index_Scraps_filtres(choix)
            For i = 1 To NB_Scrap_filtres
                ' Verifier si c'est un scrap_filtres général
                If Scraps_filtres(i).enable = True Then
                    If Scraps_filtres(i).Repertoire_Photo = "" Then
                        choix = choix + 1
                        ReDim Preserve index_Scraps_filtres(choix)
                        index_Scraps_filtres(choix) = i
                    End If
                End If
            Next
            choix_dossier = 0
            ReDim index_Scraps_filtres_dossier(choix_dossier)
            For i = 1 To NB_Scrap_filtres
                '  Verifier si c'est un scrap_filtres specifique
                ' verifier si s_image = repertoire associé 
                If Scraps_filtres(i).enable = True Then
                    If InStr(Scraps_filtres(i).Repertoire_Photo, r_image, CompareMethod.Text) <> 0 Then
                        choix_dossier = choix_dossier + 1
                        ReDim Preserve index_Scraps_filtres_dossier(choix_dossier)
                        index_Scraps_filtres_dossier(choix_dossier) = i
                    End If
                End If
            Next

            ' si le choix est la photo donc on le traite en 1er
            If choix_dossier > 0 Then
                t = rand.Next(1, choix_dossier + 1)
                Return index_Scraps_filtres_dossier(t)
            End If


            ' si t=0 / sinon on prend un scrap au hasard
            If choix > 0 Then
                Rand_filtre_index += 1
                If Rand_filtre_index > choix Then
                    Rand_filtre_index = 1
                End If
            End If

            Return index_Scraps_filtres(Rand_filtre_index)
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' An index_Scrap_filtre of 0 means a random pick and any other value a fixed one;
    ''' b_Scraps_filtres_rnd records which, and an id of 0 renders nothing.
    ''' </summary>
    Private Sub Appliquer_Scrap_filtre(ByVal Source_path As String, ByVal Destination_path As String)
        Try
            Dim id_Scrap_filtre As Integer

            If index_Scrap_filtre = 0 Then
                b_Scraps_filtres_rnd = True
                id_Scrap_filtre = enable_index_Scraps_filtres()
            Else
                b_Scraps_filtres_rnd = False
                id_Scrap_filtre = index_Scrap_filtre
            End If

            If id_Scrap_filtre > 0 Then
                ImageMagick.Wallpaper_Filtre(Source_path, Destination_path, id_Scrap_filtre)
            End If

            id_Scrap_filtre = 0
        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub
#End Region

#End Region

#Region "FONCTIONS REGISTRES"
    ''' <summary>
    ''' Reads one value from a registry hive and key, returning it as a string or Nothing; the key
    ''' is opened read-only. ErrInfo receives the exception message on failure, or a fixed text when
    ''' nothing came back; VB compares Nothing as equal to "", so both a missing and an empty value
    ''' get it. An unmapped hive leaves sHive Nothing, so OpenSubKey throws and its message lands in
    ''' ErrInfo.
    ''' </summary>
    Function RegValue(ByVal Hive As RegistryHive, ByVal Key As String, ByVal ValueName As String, Optional ByRef ErrInfo As String = "") As String
        Dim sHive As RegistryKey, sKey As RegistryKey, RetVal As String = Nothing
        Select Case Hive
            Case RegistryHive.ClassesRoot
                sHive = Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                sHive = Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                sHive = Registry.CurrentUser
            Case RegistryHive.LocalMachine
                sHive = Registry.LocalMachine
            Case RegistryHive.PerformanceData
                sHive = Registry.PerformanceData
            Case RegistryHive.Users
                sHive = Registry.Users
            Case Else
                sHive = Nothing
        End Select
        Try
            sKey = sHive.OpenSubKey(Key)
            If Not sKey Is Nothing Then
                RetVal = sKey.GetValue(ValueName)
            End If
        Catch ex As Exception
            ErrInfo = ex.Message
        Finally
            If ErrInfo = "" And RetVal = "" Then
                ErrInfo = "No value found for requested registry key"
            End If
        End Try
        Return RetVal
    End Function

#End Region

#Region "Lancer application au démarrage de windows."

    ' Utiliser par le Form2
    Public Sub Auto_Start_Windows()
        ' déclarations des variables 
        Try
            ' Adds or removes the executable under the current user's Run key, named after the
            ' product, so Windows starts it at logon. Writing the value before deleting it ensures
            ' DeleteValue finds it, since DeleteValue(name) throws when the value is absent.
            Dim regKey As Microsoft.Win32.RegistryKey
            ' Clé de la base de registre
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            ' Ajout de la clé 
            If b_Autostart = True Then
                regKey.SetValue(Application.ProductName, Application.ExecutablePath)
            Else
                regKey.SetValue(Application.ProductName, Application.ExecutablePath)
                regKey.DeleteValue(Application.ProductName)
            End If
        Catch EX As Exception
            If b_debug = True Then
                Afficher_message(EX.Message)
            End If
        End Try
    End Sub

#End Region

#Region "Effacer / Créer une Repertoire"
    ''' <summary>
    ''' Deletes a folder with all its contents; errors show only as a balloon while b_debug is on.
    ''' </summary>
    Public Sub Effacer_repertoire(ByVal ipath As String)
        ' permet d'effacer un repertoire DIR et de ses sous repertoire IncludeSubdirs pour True
        Try
            If System.IO.Directory.Exists(ipath) Then
                System.IO.Directory.Delete(ipath, True)
            End If
        Catch EX As Exception
            If b_debug = True Then
                Afficher_message(ipath & vbCrLf & EX.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Creates ipath, with any missing parent folders as CreateDirectory does, when it is set and
    ''' does not yet exist; errors show only while b_debug is on.
    ''' </summary>
    Public Sub Creation_repertoire(ByVal ipath As String)
        'Permet de créer un répertoire, déclaration des variables 
        Try
            If ipath <> Nothing Then
                ' Works only when the path's root exists, e.g. "D:\Photos\" checks "D:\". No
                ' folder is created on an absent drive, or for relative paths.
                Dim racine As String = IO.Path.GetPathRoot(ipath)
                If System.IO.Directory.Exists(racine) Then
                    If System.IO.Directory.Exists(ipath) Then
                    Else
                        Good_DIR(ipath)
                        System.IO.Directory.CreateDirectory(ipath)
                    End If
                End If
            End If
        Catch EX As Exception
            If b_debug = True Then
                Afficher_message(EX.Message)
            End If
        End Try
    End Sub
#End Region

#Region "Ajouter"
    ''' <summary>
    ''' Adds a trailing backslash when it is missing, e.g. "C:\Pics" becomes "C:\Pics\"; callers
    ''' append names directly, so folder fields are kept in this form. A Nothing argument throws
    ''' NullReferenceException.
    ''' </summary>
    Public Function Good_DIR(ByVal ipath As String) As String
        If ipath.EndsWith("\") = False Then
            Return ipath & "\"
        End If
        Return ipath
    End Function

    ''' <summary>
    ''' Sets every resource folder field, with ipath1 as the resource root and ipath2 as the
    ''' personal root. An existing folder is kept unless b_new is True; otherwise it is rebuilt from
    ''' ipath1 (Calendar, Wallpapers, Wallpapers_DEF, Photos, Filters, Frames, Themes, Scrapbooking,
    ''' ARCHIVES) or from ipath2 plus ZapWallPaper\… for the personal ones. Default folders are
    ''' created on disk, while personal ones and ARCHIVES only when their feature flag is on. Both
    ''' roots need a trailing backslash.
    ''' </summary>
    Public Sub Repertoire_DEF(ByVal ipath1 As String, ByVal ipath2 As String, ByVal b_new As Boolean)

        Try

            ' When help.html sits beside the executable, resources come from its Other subfolder
            ' instead of ipath1.
            If System.IO.File.Exists(exedir & "help.html") Then
                ipath1 = Good_DIR(exedir & "Other")
            End If

            ' With no personal root given, My Pictures is used and is also stored as
            ' Folder_ZapWallPaper.
            If ipath2 = Nothing Then
                Folder_ZapWallPaper = Good_DIR(My.Computer.FileSystem.SpecialDirectories.MyPictures)
                ipath2 = Folder_ZapWallPaper
            End If


            If System.IO.Directory.Exists(ipath2) And b_new = False Then
                ' Test du dossier / Attention il a besoin du "\" en fin de dossier
                ipath2 = Good_DIR(ipath2)
            Else
                ' Test du dossier
                If b_save = True Or b_frames_perso = True Or b_themes_perso = True Or b_scrapbooking_perso = True Or b_scrapbooking_filtres_perso = True Then
                    ' The personal root is created only when some feature needs a folder under it.
                    Creation_repertoire(Good_DIR(ipath2))
                End If
                ' Test du dossier / Attention il a besoin du "\" en fin de dossier
                ipath2 = Good_DIR(ipath2)
            End If


            If System.IO.Directory.Exists(Folder_Calendrier) And b_new = False Then
            Else                                       ' rep install + wallpapers
                Folder_Calendrier = ipath1 & "Calendar" & "\"
                Creation_repertoire(Folder_Calendrier)
            End If

            ' Créer Wallpapers pour le DEF / ne seras pas exploité seul.
            If System.IO.Directory.Exists(WallpapersFolder) And b_new = False Then
            Else                                       ' rep install + wallpapers
                WallpapersFolder = ipath1 & "Wallpapers" & "\"
                Creation_repertoire(WallpapersFolder)
            End If


            ' Créer Wallpapers_DEF DEFaut
            If System.IO.Directory.Exists(WallpapersFolder_DEF) And b_new = False Then
            Else                                       ' rep install + wallpapers
                WallpapersFolder_DEF = ipath1 & "Wallpapers_DEF" & "\"
                Creation_repertoire(WallpapersFolder_DEF)
            End If

            ' Créer Images de base 
            If System.IO.Directory.Exists(ImagesFolder) And b_new = False Then
            Else                                       ' rep install + wallpapers
                ImagesFolder = ipath1 & "Photos" & "\"
                Creation_repertoire(ImagesFolder)
            End If

            ' Créer le repertoire filtres de base 
            If System.IO.Directory.Exists(ScrapFolder_filtre) And b_new = False Then
            Else                                       ' rep install + wallpapers
                ScrapFolder_filtre = ipath1 & "Filters" & "\"
                Creation_repertoire(ScrapFolder_filtre)
            End If


            ' si b_perso = true donc on crée le répertoire si nécessaire
            ' Créer le repertoire FRAME version DEFAUT
            If System.IO.Directory.Exists(FramesFolder) And b_new = False Then
            Else                                       ' rep install + frames:
                FramesFolder = ipath1 & "Frames" & "\"
                Creation_repertoire(FramesFolder)
            End If
            ' Créer le repertoire FRAME version PERSO
            If System.IO.Directory.Exists(FramesFolder_perso) And b_new = False Then
            Else                                       ' rep install + themes:
                FramesFolder_perso = ipath2 & "ZapWallPaper\Frames" & "\"
                If b_frames_perso = True Then
                    Creation_repertoire(FramesFolder_perso)
                End If
            End If

            ' Créer le repertoire THEME version DEFAUT
            If System.IO.Directory.Exists(ThemesFolder) And b_new = False Then
            Else                                       ' rep install + themes:
                ThemesFolder = ipath1 & "Themes" & "\"
                Creation_repertoire(ThemesFolder)
            End If
            ' Créer le repertoire THEME version PERSO / Mes documents/ZapWallPaper/themes
            If System.IO.Directory.Exists(ThemesFolder_perso) And b_new = False Then
            Else                                       ' rep install + themes:
                ThemesFolder_perso = ipath2 & "ZapWallPaper\Themes" & "\"
                If b_themes_perso = True Then
                    Creation_repertoire(ThemesFolder_perso)
                End If
            End If

            ' Créer le repertoire SCRAPBOOKING version DEFAUT
            If System.IO.Directory.Exists(ScrapFolder) And b_new = False Then
            Else                                       ' rep install + scrapbooking:
                ScrapFolder = ipath1 & "Scrapbooking" & "\"
                Creation_repertoire(ScrapFolder)
            End If

            ' Créer le repertoire SCRAPBOOKING version PERSO
            If System.IO.Directory.Exists(ScrapFolder_perso) And b_new = False Then
            Else                                       ' rep Mes documents:
                ScrapFolder_perso = ipath2 & "ZapWallPaper\Scrapbooking" & "\"
                If b_scrapbooking_perso = True Then
                    Creation_repertoire(ScrapFolder_perso)
                End If
            End If
            If System.IO.Directory.Exists(ScrapFolder_filtre) And b_new = False Then
            Else                                       ' rep install + scrapbooking_filtres:
                ScrapFolder_filtre = ipath1 & "Filters" & "\"
                Creation_repertoire(ScrapFolder_filtre)
            End If

            If System.IO.Directory.Exists(ScrapFolder_filtre_perso) And b_new = False Then
            Else                                       ' rep Mes documents:
                ScrapFolder_filtre_perso = ipath2 & "ZapWallPaper\Filters" & "\"
                If b_scrapbooking_filtres_perso = True Then
                    Creation_repertoire(ScrapFolder_filtre_perso)
                End If

            End If

            ' créer le repertoire archives + 
            If System.IO.Directory.Exists(WallpapersArchives) And b_new = False Then
            Else                                       ' rep ??? + archive:
                ' ARCHIVES sits under the resource root ipath1, not under the personal root.
                WallpapersArchives = ipath1 & "ARCHIVES" & "\"
                If b_save = True Then
                    Creation_repertoire(WallpapersArchives)
                End If
            End If

        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

#End Region


#Region "Charger configuration préalable"

    ''' <summary>
    ''' Loads every resource list in a fixed order: frames, effects, themes, scrapbooks and filter
    ''' scrapbooks, then the photo, wallpaper and default-wallpaper catalogs and the archives. After
    ''' each loader, a feature whose list came out empty is switched off, so the random mode choice
    ''' does not land on it. With b_progression, Form4 shows the step name and a bar rising from 20
    ''' to 100.
    ''' </summary>
    Public Sub Images_DEF(ByVal b_progression As Boolean)
        Try
            If b_progression = True Then
                Form4.Label_INFO.Text = Lang_Form3(18)
                ' Long paths are shown as ".." followed by their last 60 characters.
                If exedir.Length > 60 Then
                    Form4.Label_MAJ_SRC.Text = ".." & Strings.Right(exedir, 60)
                Else
                    Form4.Label_MAJ_SRC.Text = exedir
                End If

                If Folder_ZapWallPaper.Length > 60 Then
                    Form4.Label_MAJ_DST.Text = ".." & Strings.Right(Folder_ZapWallPaper, 60)
                Else
                    Form4.Label_MAJ_DST.Text = Folder_ZapWallPaper
                End If

                Form4.Label_TYP.Text = "..."

                Form4.Show()
                Form4.ProgressBar1.Maximum = 100
                Form4.ProgressBar1.Value = 20
                Application.DoEvents()
            End If

            Chargerframes()
            If b_progression = True Then
                Form4.Label_TYP.Text = "Frames"
            End If

            ' si NB_Frames = 0 pas de cadres
            If NB_Frames <= 0 Then
                b_Cadre = False
            End If
            If (NB_Frames = 0) Then
                b_Cadre = False
            End If
            If b_progression = True Then
                Form4.ProgressBar1.Value = 30
            End If
            ' ##############################################

            ' Charger les effets = Filtres Image + ImageMagick
            ChargerEffets()
            ' b_Filtre, which SetWallpaper passes as the mode-6 flag, is cleared here by an empty
            ' effects list and again below by an empty filter-scrapbook list.
            If NB_Effets <= 0 Then
                b_Filtre = False
            End If

            If b_progression = True Then
                Form4.ProgressBar1.Value = 40
            End If
            ' ##############################################

            If b_progression = True Then
                Form4.Label_TYP.Text = "Themes"
            End If
            ChargerThemes()
            ' si NB_Frames = 0 pas de cadres
            If NB_Themes <= 0 Then
                b_Theme = False
            End If
            If (NB_Themes = 0) Then
                b_Theme = False
            End If
            If b_progression = True Then
                Form4.ProgressBar1.Value = 50
            End If
            ' ##############################################

            If b_progression = True Then
                Form4.Label_TYP.Text = "Scrapbooking"
            End If
            ChargerScrap()
            ' si NB_Frames = 0 pas de cadres
            If NB_Scrap <= 0 Then
                b_Scrap = False
            End If
            If (NB_Scrap = 0) Then
                b_Scrap = False
            End If
            If b_progression = True Then
                Form4.ProgressBar1.Value = 60
            End If
            ' ##############################################

            If b_progression = True Then
                Form4.Label_TYP.Text = "Filters"
            End If
            ChargerScrap_filtres()
            ' si NB_Frames = 0 pas de cadres
            If NB_Scrap_filtres <= 0 Then
                b_Filtre = False
            End If
            If (NB_Scrap_filtres = 0) Then
                b_Filtre = False
            End If
            If b_progression = True Then
                Form4.ProgressBar1.Value = 70
            End If
            ' ##############################################
            ' Charger l'emplacement des images en prenant soin de verifier si le fichier existe toujours
            If b_progression = True Then
                Form4.Label_TYP.Text = "Photos"
            End If
            ' Counting may open a Yes/No prompt when the photo folder holds no image at all.
            Calcul_Nb_Images(ImagesFolder)
            If b_progression = True Then
                Form4.ProgressBar1.Value = 80
            End If
            If b_progression = True Then
                Form4.Label_TYP.Text = "Wallpapers"
            End If
            Calcul_Nb_Wallpaper(WallpapersFolder)
            If b_progression = True Then
                Form4.ProgressBar1.Value = 90
            End If
            Calcul_Nb_Wallpaper_DEF(WallpapersFolder_DEF)
            If b_progression = True Then
                Form4.ProgressBar1.Value = 95
            End If
            ChargerArchives()
            If b_progression = True Then
                Form4.ProgressBar1.Value = 100
            End If
            If b_progression = True Then
                Form4.Close()
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub
#End Region

#Region "MESSAGES"
    Public Sub Afficher_message(ByVal Message As String)

        Try
            ' Shows a tray balloon titled with the product and version and requested for 2000 ms,
            ' but only when b_infobull is on and the text is not empty; otherwise the message is
            ' dropped.
            If b_infobull = True Then
                If Message <> Nothing Then

                    Form3.ntInc.BalloonTipTitle = "ZapWallPaper Magick - " + String.Format("{0}", My.Application.Info.Version.ToString())
                    Form3.ntInc.BalloonTipText = Message
                    Form3.ntInc.ShowBalloonTip(2000)

                End If
            End If

        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub
#End Region

#Region "Les Fichiers de configuration (utilisateur , fond,  image, effet , theme, archive"

    Public Sub Charger_Configuration_Utilisateur()
        ' gere les erreurs
        On Error Resume Next
        ' Déclaration des variables

        Dim xfile As New XMLFile
        ' Reads every setting from the user XML into the module fields. Under On Error Resume
        ' Next, a value that cannot be read or converted to its field's type skips that one
        ' assignment and leaves the field as it was, so a partial file still loads. Booleans are
        ' stored as "True"/"False" by BooleantoString and converted back implicitly.
        xfile.OpenFile(Fich_Config_Utilisateur)

        ' id de l'archive
        id_archive = xfile.GetElementValue("xml/config", "id_archive", 0)
        OLD_Month = xfile.GetElementValue("xml/config", "OLD_Month", 0)
        s_wallpaper_index = xfile.GetElementValue("xml/config", "s_wallpaper_index", 0)
        t_wallpaper_rnd_index = xfile.GetElementValue("xml/config", "t_wallpaper_rnd_index", 0)
        s_image_index = xfile.GetElementValue("xml/config", "s_image_index", 0)
        t_image_rnd_index = xfile.GetElementValue("xml/config", "t_image_rnd_index", 0)


        b_infobull = xfile.GetElementValue("xml/config", "b_infobull", 0)

        ' valeur par défaut
        b_NB_Frame = xfile.GetElementValue("xml/config", "b_NB_Frame", 0)
        b_NB_theme = xfile.GetElementValue("xml/config", "b_NB_theme", 0)
        b_NB_scrap = xfile.GetElementValue("xml/config", "b_NB_scrap", 0)
        b_NB_filtre = xfile.GetElementValue("xml/config", "b_NB_filtre", 0)

        niv_process = xfile.GetElementValue("xml/config", "niv_process", 0)

        ' Ajouter par defaut ?
        Rand_choix_index = xfile.GetElementValue("xml/config", "Rand_choix_index", 0)
        Rand_themes_index = xfile.GetElementValue("xml/config", "Rand_themes_index", 0)
        Rand_scrap_index = xfile.GetElementValue("xml/config", "Rand_scrap_index", 0)
        Rand_filtre_index = xfile.GetElementValue("xml/config", "Rand_filtre_index", 0)

        ' Aleatoire
        b_Filtre_rnd = xfile.GetElementValue("xml/config", "b_Filtre_rnd", 0)
        b_Scrap_rnd = xfile.GetElementValue("xml/config", "b_Scrap_rnd", 0)
        b_Theme_rnd = xfile.GetElementValue("xml/config", "b_Theme_rnd", 0)
        b_Frame_rnd = xfile.GetElementValue("xml/config", "b_Frame_rnd", 0)

        b_Portrait = xfile.GetElementValue("xml/config", "b_Portrait", 0)
        b_OneShot = xfile.GetElementValue("xml/config", "b_OneShot", 0)

        b_debug = xfile.GetElementValue("xml/config", "Debug", 0)

        ' charger l'options de démarrage
        b_Autostart = xfile.GetElementValue("xml/config", "Autostart", 0)
        b_StartMin = xfile.GetElementValue("xml/config", "StartMin", 0)

        b_Change_at_start = xfile.GetElementValue("xml/config", "Change_at_start", 0)
        b_Calendar = xfile.GetElementValue("xml/config", "Calendar", 0)

        ' Choix_Langue
        Choix_Langue = xfile.GetElementValue("xml/config", "Lang", 0)

        ' Dossier ZapWallPaper
        Folder_ZapWallPaper = xfile.GetElementValue("xml/config", "Folder_ZapWallPaper", 0)

        ' Test du dossier images  
        ImagesFolder = xfile.GetElementValue("xml/config", "ImagesFolder", 0)
        ' Adjusts the photo path for portable use: when an "Other" folder exists in the current
        ' working directory, ImagesFolder's drive root is swapped for the executable's. With
        ' exedir E:\App\ and ImagesFolder D:\Photos\, the result is E:\Photos\, kept only if that
        ' folder exists.
        If IO.Directory.Exists("Other") Then
            Dim fichier1, basesrc, basedst As String
            basesrc = IO.Path.GetPathRoot(exedir)
            basedst = IO.Path.GetPathRoot(ImagesFolder)
            fichier1 = Replace(ImagesFolder, basedst, basesrc)
            If IO.Directory.Exists(fichier1) Then
                ImagesFolder = fichier1
            End If
        End If

        ' Dossier PHOTO - Inclure sous répertoire 
        b_DossierPhotoSousRep = xfile.GetElementValue("xml/config", "PhotoSousRep", 0)

        ' Auto Activer 
        b_AutoChangement = xfile.GetElementValue("xml/config", "AutoRandom", 0)
        b_AutoAleatoire = xfile.GetElementValue("xml/config", "AutoAleatoire", 0)
        b_AutoAleatoire_Fond = xfile.GetElementValue("xml/config", "b_AutoAleatoire_Fond", 0)

        ' Sauvegarde des derniers jours gardés
        b_save = xfile.GetElementValue("xml/config", "SaveLast", 0)
        save_max = xfile.GetElementValue("xml/config", "SaveMax", 0)

        b_Photo = xfile.GetElementValue("xml/config", "PhotoActif", 0)
        Emplacement_Photo = xfile.GetElementValue("xml/config", "Emplacement_Photo", 0)

        Screen_X_Pos = xfile.GetElementValue("xml/config", "Screen_X_Pos", 0)
        Screen_Y_Pos = xfile.GetElementValue("xml/config", "Screen_Y_Pos", 0)

        ResolutionMAX_Photo = xfile.GetElementValue("xml/config", "ResolutionMAX_photo", 0)
        ResolutionMAX_Frame = xfile.GetElementValue("xml/config", "ResolutionMAX_frame", 0)
        ResolutionMAX_Theme = xfile.GetElementValue("xml/config", "ResolutionMAX_theme", 0)
        ' Empty limits fall back to "Auto" for photos and frames and to "640x480" for themes.
        If ResolutionMAX_Photo = Nothing Then
            ResolutionMAX_Photo = "Auto"
        End If
        If ResolutionMAX_Frame = Nothing Then
            ResolutionMAX_Frame = "Auto"
        End If
        If ResolutionMAX_Theme = Nothing Then
            ResolutionMAX_Theme = "640x480"
        End If


        ' Test du dossier de destination du fond d'ecan
        WallpapersFolder = xfile.GetElementValue("xml/config", "WallpapersFolder", 0)
        val_gamma = xfile.GetElementValue("xml/config", "val_gamma", 0)
        val_oil = xfile.GetElementValue("xml/config", "val_oil", 0)

        ' Afficher wallpaper DEFAUT
        WallpapersFolder_DEF = xfile.GetElementValue("xml/config", "WallpapersFolder_DEF", 0)
        b_Wallpaper_DEF = xfile.GetElementValue("xml/config", "Display_Wallpaper_DEF", 0)

        ' Wallpaper sous repertoire inclu
        b_DossierFondSousRep = xfile.GetElementValue("xml/config", "FondSousRep", 0)

        ' Effet
        b_Effet = xfile.GetElementValue("xml/config", "EffetActif", 0)

        ' Filtre
        b_Filtre = xfile.GetElementValue("xml/config", "FiltreActif", 0)
        index_Effet = xfile.GetElementValue("xml/config", "indexEffet", 0)

        ' Choix Cadre
        b_Cadre = xfile.GetElementValue("xml/config", "CadreActif", 0)
        index_Cadre = xfile.GetElementValue("xml/config", "indexCadre", 0)

        ' Choix Frames
        b_frames_defaut = xfile.GetElementValue("xml/config", "Frames_defaut", 0)
        b_frames_perso = xfile.GetElementValue("xml/config", "Frames_perso", 0)
        ' Test du dossier defaut 

        FramesFolder = xfile.GetElementValue("xml/config", "FramesFolder", 0)

        ' Test du dossier perso
        FramesFolder_perso = xfile.GetElementValue("xml/config", "FramesFolder_perso", 0)

        b_RotateFrame = xfile.GetElementValue("xml/config", "FramesRotate", 0)

        ' Choix themes
        b_Theme = xfile.GetElementValue("xml/config", "ThemeActif", 0)
        index_Theme = xfile.GetElementValue("xml/config", "indexTheme", 0)

        b_themes_defaut = xfile.GetElementValue("xml/config", "Themes_defaut", 0)
        b_themes_perso = xfile.GetElementValue("xml/config", "Themes_perso", 0)

        ' Test du dossier defaut
        ThemesFolder = xfile.GetElementValue("xml/config", "ThemesFolder", 0)

        ' Test du dossier perso
        ThemesFolder_perso = xfile.GetElementValue("xml/config", "ThemesFolder_perso", 0)

        ' Choix scrap
        b_Scrap = xfile.GetElementValue("xml/config", "ScrapActif", 0)
        index_Scrap = xfile.GetElementValue("xml/config", "indexScrap", 0)

        ' Choix Filtre
        b_Scrap_filtre = xfile.GetElementValue("xml/config", "ScrapActif_Filtre", 0)
        index_Scrap_filtre = xfile.GetElementValue("xml/config", "indexScrap_Filtre", 0)

        ' Dossier scrapbooking defaut
        b_scrapbooking_defaut = xfile.GetElementValue("xml/config", "Scrapbooking_defaut", 0)
        b_scrapbooking_perso = xfile.GetElementValue("xml/config", "Scrapbooking_perso", 0)
        b_scrapbooking_filtres = xfile.GetElementValue("xml/config", "Scrapbooking_filtres", 0)
        b_scrapbooking_filtres_perso = xfile.GetElementValue("xml/config", "Scrapbooking_filtres_perso", 0)

        ' Test du dossier defaut
        ScrapFolder = xfile.GetElementValue("xml/config", "ScrapFolder", 0)

        ' Test du dossier perso
        ScrapFolder_perso = xfile.GetElementValue("xml/config", "ScrapFolder_perso", 0)

        ' Filtre SI NB_Frames = 0 pas de cadres
        b_Filtre_NB_wallpaper = xfile.GetElementValue("xml/config", "Filtre_NB_wallpaper", 0)
        b_Filtre_OP_wallpaper = xfile.GetElementValue("xml/config", "Filtre_OP_wallpaper", 0)
        b_Filtre_GA_wallpaper = xfile.GetElementValue("xml/config", "Filtre_GA_wallpaper", 0)
        b_Filtre_NE_wallpaper = xfile.GetElementValue("xml/config", "Filtre_NE_wallpaper", 0)
        b_Stretch_wallpaper = xfile.GetElementValue("xml/config", "Stretch_wallpaper", 0)

        ' Temps d'attente avant changement
        t_change = xfile.GetElementValue("xml/config", "TempsChange", 0)
        ' t_change is in minutes and t_change_sec equals t_change × 6, so a five-minute setting
        ' gives 30.
        t_change_sec = ((t_change * 60) / 10)

        ' Jouer les sons ok
        b_JouerSon = xfile.GetElementValue("xml/config", "JouerSon", 0)

        xfile.CloseFile()
        xfile = Nothing

    End Sub

    Public Sub Sauvegarder_Configuration_Utilisateur()
        Try
            ' Rebuilds the whole user XML from the fields and overwrites Fich_Config_Utilisateur;
            ' key names must match those that Charger_Configuration_Utilisateur reads, and
            ' Booleans are written as "True"/"False".
            Dim xfile As New XMLFile

            xfile.CreateRoot("xml")
            xfile.CreateAttribute("xml", "fr", "ZapWallPaper Magick", 0)
            xfile.CreateElement("xml", "Auteur", "John Doe", 0)
            xfile.CreateElement("xml", "Site", "http://www.site.example", 0)
            xfile.CreateElement("xml", "about", Nothing, 0)

            ' Version du logiciel
            Dim VERSIONLOCAL As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
            xfile.CreateElement("xml/about", "Version", VERSIONLOCAL, 0)
            xfile.CreateElement("xml/about", "Date", DateTime.Now.TimeOfDay.ToString.Substring(0, 8), 0)

            xfile.CreateElement("xml", "config", Nothing, 0)

            xfile.CreateElement("xml/config", "id_archive", id_archive, 0)
            xfile.CreateElement("xml/config", "OLD_Month", OLD_Month, 0)
            xfile.CreateElement("xml/config", "s_wallpaper_index", s_wallpaper_index, 0)
            xfile.CreateElement("xml/config", "t_wallpaper_rnd_index", t_wallpaper_rnd_index, 0)
            xfile.CreateElement("xml/config", "s_image_index", s_image_index, 0)
            xfile.CreateElement("xml/config", "t_image_rnd_index", t_image_rnd_index, 0)

            xfile.CreateElement("xml/config", "b_infobull", BooleantoString(b_infobull), 0)

            ' Accès rapide 
            xfile.CreateElement("xml/config", "b_NB_Frame", BooleantoString(b_NB_Frame), 0)
            xfile.CreateElement("xml/config", "b_NB_theme", BooleantoString(b_NB_theme), 0)
            xfile.CreateElement("xml/config", "b_NB_scrap", BooleantoString(b_NB_scrap), 0)
            xfile.CreateElement("xml/config", "b_NB_filtre", BooleantoString(b_NB_filtre), 0)

            xfile.CreateElement("xml/config", "niv_process", niv_process, 0)

            ' Plus ajouter
            xfile.CreateElement("xml/config", "Rand_choix_index", Rand_choix_index, 0)
            xfile.CreateElement("xml/config", "Rand_themes_index", Rand_themes_index, 0)
            xfile.CreateElement("xml/config", "Rand_scrap_index", Rand_scrap_index, 0)
            xfile.CreateElement("xml/config", "Rand_filtre_index", Rand_filtre_index, 0)

            ' Aleatoire

            xfile.CreateElement("xml/config", "b_Filtre_rnd", BooleantoString(b_Filtre_rnd), 0)
            xfile.CreateElement("xml/config", "b_Scrap_rnd", BooleantoString(b_Scrap_rnd), 0)
            xfile.CreateElement("xml/config", "b_Theme_rnd", BooleantoString(b_Theme_rnd), 0)
            xfile.CreateElement("xml/config", "b_Frame_rnd", BooleantoString(b_Frame_rnd), 0)

            xfile.CreateElement("xml/config", "b_Portrait", BooleantoString(b_Portrait), 0)
            xfile.CreateElement("xml/config", "b_OneShot", BooleantoString(b_OneShot), 0)

            ' Accès direct
            xfile.CreateElement("xml/config", "Debug", BooleantoString(b_debug), 0)
            xfile.CreateElement("xml/config", "Autostart", BooleantoString(b_Autostart), 0)
            xfile.CreateElement("xml/config", "StartMin", BooleantoString(b_StartMin), 0)

            xfile.CreateElement("xml/config", "Change_at_start", BooleantoString(b_Change_at_start), 0)
            xfile.CreateElement("xml/config", "Calendar", BooleantoString(b_Calendar), 0)

            xfile.CreateElement("xml/config", "Lang", Choix_Langue, 0)
            xfile.CreateElement("xml/config", "Folder_ZapWallPaper", Folder_ZapWallPaper, 0)

            xfile.CreateElement("xml/config", "ImagesFolder", ImagesFolder, 0)
            xfile.CreateElement("xml/config", "nb", nb_images, 0)
            xfile.CreateElement("xml/config", "PhotoSousRep", BooleantoString(b_DossierPhotoSousRep), 0)

            xfile.CreateElement("xml/config", "WallpapersFolder", WallpapersFolder, 0)
            xfile.CreateElement("xml/config", "val_gamma", val_gamma, 0)
            xfile.CreateElement("xml/config", "val_oil", val_oil, 0)

            xfile.CreateElement("xml/config", "WallpapersFolder_DEF", WallpapersFolder_DEF, 0)
            xfile.CreateElement("xml/config", "Display_Wallpaper_DEF", BooleantoString(b_Wallpaper_DEF), 0)

            xfile.CreateElement("xml/config", "FondSousRep", BooleantoString(b_DossierFondSousRep), 0)

            ' Aleatoire par defaut

            xfile.CreateElement("xml/config", "AutoRandom", BooleantoString(b_AutoChangement), 0)
            xfile.CreateElement("xml/config", "AutoAleatoire", BooleantoString(b_AutoAleatoire), 0)
            xfile.CreateElement("xml/config", "b_AutoAleatoire_Fond", BooleantoString(b_AutoAleatoire_Fond), 0)

            ' Par defaut
            xfile.CreateElement("xml/config", "SaveLast", BooleantoString(b_save), 0)

            xfile.CreateElement("xml/config", "SaveMax", save_max, 0)

            xfile.CreateElement("xml/config", "PhotoActif", BooleantoString(b_Photo), 0)
            xfile.CreateElement("xml/config", "Emplacement_Photo", Emplacement_Photo, 0)

            xfile.CreateElement("xml/config", "Screen_X_Pos", Screen_X_Pos, 0)
            xfile.CreateElement("xml/config", "Screen_Y_Pos", Screen_Y_Pos, 0)

            xfile.CreateElement("xml/config", "ResolutionMAX_photo", ResolutionMAX_Photo, 0)
            xfile.CreateElement("xml/config", "ResolutionMAX_frame", ResolutionMAX_Frame, 0)
            xfile.CreateElement("xml/config", "ResolutionMAX_theme", ResolutionMAX_Theme, 0)

            xfile.CreateElement("xml/config", "EffetActif", BooleantoString(b_Effet), 0)

            xfile.CreateElement("xml/config", "FiltreActif", BooleantoString(b_Filtre), 0)
            xfile.CreateElement("xml/config", "indexEffet", index_Effet, 0)

            xfile.CreateElement("xml/config", "CadreActif", BooleantoString(b_Cadre), 0)
            xfile.CreateElement("xml/config", "indexCadre", index_Cadre, 0)

            xfile.CreateElement("xml/config", "Frames_defaut", BooleantoString(b_frames_defaut), 0)
            xfile.CreateElement("xml/config", "Frames_perso", BooleantoString(b_frames_perso), 0)

            xfile.CreateElement("xml/config", "FramesFolder", FramesFolder, 0)
            xfile.CreateElement("xml/config", "FramesFolder_perso", FramesFolder_perso, 0)

            xfile.CreateElement("xml/config", "FramesRotate", BooleantoString(b_RotateFrame), 0)

            xfile.CreateElement("xml/config", "ThemeActif", BooleantoString(b_Theme), 0)
            xfile.CreateElement("xml/config", "indexTheme", index_Theme, 0)
            xfile.CreateElement("xml/config", "Themes_defaut", BooleantoString(b_themes_defaut), 0)
            xfile.CreateElement("xml/config", "Themes_perso", BooleantoString(b_themes_perso), 0)

            xfile.CreateElement("xml/config", "ThemesFolder", ThemesFolder, 0)
            xfile.CreateElement("xml/config", "ThemesFolder_perso", ThemesFolder_perso, 0)

            xfile.CreateElement("xml/config", "ScrapActif", BooleantoString(b_Scrap), 0)
            xfile.CreateElement("xml/config", "indexScrap", index_Scrap, 0)

            xfile.CreateElement("xml/config", "ScrapActif_Filtre", BooleantoString(b_Scrap_filtre), 0)
            xfile.CreateElement("xml/config", "indexScrap_Filtre", index_Scrap_filtre, 0)

            xfile.CreateElement("xml/config", "Scrapbooking_defaut", BooleantoString(b_scrapbooking_defaut), 0)
            xfile.CreateElement("xml/config", "Scrapbooking_perso", BooleantoString(b_scrapbooking_perso), 0)
            xfile.CreateElement("xml/config", "Scrapbooking_filtres", BooleantoString(b_scrapbooking_filtres), 0)
            xfile.CreateElement("xml/config", "Scrapbooking_filtres_perso", BooleantoString(b_scrapbooking_filtres_perso), 0)

            xfile.CreateElement("xml/config", "ScrapFolder", ScrapFolder, 0)
            xfile.CreateElement("xml/config", "ScrapFolder_perso", ScrapFolder_perso, 0)

            ' Filtre pour wallpapers
            xfile.CreateElement("xml/config", "Filtre_NB_wallpaper", BooleantoString(b_Filtre_NB_wallpaper), 0)
            xfile.CreateElement("xml/config", "Filtre_OP_wallpaper", BooleantoString(b_Filtre_OP_wallpaper), 0)
            xfile.CreateElement("xml/config", "Filtre_GA_wallpaper", BooleantoString(b_Filtre_GA_wallpaper), 0)
            xfile.CreateElement("xml/config", "Filtre_NE_wallpaper", BooleantoString(b_Filtre_NE_wallpaper), 0)
            xfile.CreateElement("xml/config", "Stretch_wallpaper", BooleantoString(b_Stretch_wallpaper), 0)

            ' Temps d'attente avant de changer (en minutes)
            xfile.CreateElement("xml/config", "TempsChange", t_change, 0)

            ' Jouer les sons ?
            xfile.CreateElement("xml/config", "JouerSon", BooleantoString(b_JouerSon), 0)

            xfile.SaveFile(Fich_Config_Utilisateur)
            xfile.CloseFile()
            xfile = Nothing
        Catch EX As Exception
            Afficher_message(EX.ToString)
        End Try
    End Sub

    ' Les images ou les fonds d'ecrans sont affectés par un Index NB_Fonds.
    ' Pour passer d'un fond à un autre, noud répertions simplement les fonds et images de la facon suivante.
    ' OLD = NEW / OLD+1=NEW+1,... NB=index ...
    '
    ' WALLPAPERS
    Public Sub Charger_Configuration_wallpapers()
        ' Opens the wallpaper catalog and its shuffled index into the shared xFile_wallpaper and
        ' xFile_wallpaper_index, which stay open for Rand_wallpapers, and takes NB_Fonds from the
        ' nb attribute of xml/Chemin. If the remembered background's file is gone, or no catalog
        ' exists, the catalog is rebuilt from WallpapersFolder, and that rebuild reloads through
        ' this routine.
        Try
            If System.IO.File.Exists(Fich_Config_Wallpaper) Then
                xFile_wallpaper.OpenFile(Fich_Config_Wallpaper)
                NB_Fonds = xFile_wallpaper.GetAttribute("xml/Chemin", "nb", 0)
                xFile_wallpaper_index.OpenFile(Fich_Config_Wallpaper_index)
                If NB_Fonds > 0 And s_wallpaper_index > 0 Then
                    s_wallpaper = xFile_wallpaper.GetElementValue("xml/Chemin", "Img" & s_wallpaper_index, 0)
                    If System.IO.File.Exists(s_wallpaper) Then
                    Else
                        Sauvegarder_Configuration_Wallpapers(WallpapersFolder)
                    End If
                End If
            Else
                Sauvegarder_Configuration_Wallpapers(WallpapersFolder)
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ' Supprimer le fichier config_wallpaper et autres fichiers causant des problèmes 
    Public Sub Calcul_Nb_Wallpaper(ByVal ipath As String)
        ' The scan uses b_DossierFondSousRep, as the index rebuild does.
        Dim tmp_nb, cpt As Integer
        ' Counts the image files in ipath, creating the folder if absent, and rebuilds the catalog
        ' when nothing is found, when FORCER_MAJ is set or when the count differs from NB_Fonds;
        ' otherwise it only reloads. Only the totals are compared, and renamed files surface later
        ' when Rand_wallpapers finds an entry missing.
        Dim option_recherche As System.IO.SearchOption
        Dim tmp_fichier As String
        ' Chemin du repertoire de chargement du fond
        ipath = Good_DIR(ipath)

        ' Test du dossier
        Creation_repertoire(ipath)
        ' Vérifier Si repertoire existe
        If System.IO.Directory.Exists(ipath) Then
            ' Si sous repertoire est coché
            If b_DossierFondSousRep Then
                option_recherche = System.IO.SearchOption.AllDirectories
            Else
                option_recherche = System.IO.SearchOption.TopDirectoryOnly
            End If
            ' boucle de lecture
            For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, "*", option_recherche)
                ' vérifier si le fichier est une image 
                If Extention_OK(tmp_fichier) = True Then
                    tmp_nb = tmp_nb + 1
                End If
                cpt = cpt + 1
                ' DoEvents runs once every 251 entries, keeping the interface responsive during
                ' large scans without paying for it on every file.
                If cpt > 250 Then
                    cpt = 0
                    Application.DoEvents()
                End If
            Next
        End If
        ' Si rien trouvé donc init à O
        If tmp_nb <= 0 Then
            Sauvegarder_Configuration_Wallpapers(ipath)
        Else
            Charger_Configuration_wallpapers()
            If FORCER_MAJ = True Then
                Sauvegarder_Configuration_Wallpapers(ipath)
            ElseIf tmp_nb <> NB_Fonds Then
                Sauvegarder_Configuration_Wallpapers(ipath)
            End If
        End If
    End Sub

    ' Supprimer le fichier config_wallpaper et autres fichiers causant des problèmes 
    Public Sub Calcul_Nb_Wallpaper_DEF(ByVal ipath As String)
        ' Makes sure the default-wallpaper folder exists and walks it, with b_DossierPhotoSousRep
        ' deciding whether subfolders are included; the count stays local and no catalog is
        ' written.
        Dim tmp_nb, cpt As Integer
        Dim option_recherche As System.IO.SearchOption
        Dim tmp_fichier As String
        ' Chemin du repertoire de chargement du fond
        ipath = Good_DIR(ipath)

        ' Test du dossier
        Creation_repertoire(ipath)

        ' Vérifier Si repertoire existe
        If System.IO.Directory.Exists(ipath) Then
            ' Si sous repertoire est coché
            If b_DossierPhotoSousRep Then
                option_recherche = System.IO.SearchOption.AllDirectories
            Else
                option_recherche = System.IO.SearchOption.TopDirectoryOnly
            End If
            ' boucle de lecture
            For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, "*", option_recherche)
                ' vérifier si le fichier est une image 
                If Extention_OK(tmp_fichier) = True Then
                    tmp_nb = tmp_nb + 1
                End If
                cpt = cpt + 1
                If cpt > 250 Then
                    cpt = 0
                    Application.DoEvents()
                End If
            Next
        End If


    End Sub

    ' Sauvegarde de la config Wallpapers
    Public Sub Sauvegarder_Configuration_Wallpapers(ByVal ipath As String)
        ' Rebuilds the wallpaper catalog: each image found becomes Img1…ImgN under xml/Chemin,
        ' with nb set to N, in the order Directory.GetFiles returns. A fresh shuffle is then
        ' generated and written, and everything is reloaded. A missing folder only shows its path
        ' as a message, and the catalog stays as it was.
        Try
            ' créer un objet fichier xml
            Dim xfile As New XMLFile
            Dim tmp_fichier As String
            ' déclaration des variables
            Dim option_recherche As System.IO.SearchOption
            Dim cpt As Integer

            ' Chemin du repertoire de chargement du fond
            ipath = Good_DIR(ipath)

            Creation_repertoire(ipath)

            ' Vérifier Si repertoire existe
            If System.IO.Directory.Exists(ipath) Then
                ' Si sous repertoire est coché
                If b_DossierFondSousRep Then
                    option_recherche = System.IO.SearchOption.AllDirectories
                Else
                    option_recherche = System.IO.SearchOption.TopDirectoryOnly
                End If
                ' a corriger en fonction du nouveau systeme RND
                NB_Fonds = 0
                ' boucle de lecture
                xfile.CreateRoot("xml")
                xfile.CreateAttribute("xml", "fr", "ZapWallPaper", 0)
                xfile.CreateElement("xml", "Info", "Chemin des images", 0)
                xfile.CreateElement("xml", "Chemin", Nothing, 0)

                For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, "*", option_recherche)
                    ' vérifier si le fichier est une image 
                    If Extention_OK(tmp_fichier) = True Then
                        NB_Fonds += 1
                        xfile.CreateElement("xml/Chemin", "Img" & NB_Fonds, tmp_fichier, 0)
                    End If
                    cpt = cpt + 1
                    If cpt > 250 Then
                        cpt = 0
                        Application.DoEvents()
                    End If
                Next
                ' A remembered position beyond the new count is reset to 0, so the next sequential
                ' pick starts again at 1.
                If s_wallpaper_index > NB_Fonds Then
                    s_wallpaper_index = 0
                End If

                ' rajouter l'attribut NB_Fonds = NB_Fonds
                xfile.CreateAttribute("xml/Chemin", "nb", NB_Fonds, 0)

                ' chargement du fichier xml
                xfile.SaveFile(Fich_Config_Wallpaper)
                ' fermeture du fichier xml
                xfile.CloseFile()
                ' Vidage de l'objet.
                xfile = Nothing

                ' The order matters: the generator sets t_wallpaper_max and t_wallpaper_rnd, the
                ' writer saves them, and only then is the catalog reopened.
                Generer_tableau_Aleatoire_wallpaper(NB_Fonds)
                Ecrire_NEW_Aleatoire_wallpapers()
                Charger_Configuration_wallpapers()
            Else
                Afficher_message(ipath)
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes t_wallpaper_rnd(1…t_wallpaper_max) as TAB00001 onward; position 12 holding 40 is
    ''' stored under TAB00012 with value 40, which is the form Rand_wallpapers reads back.
    ''' </summary>
    Public Sub Ecrire_NEW_Aleatoire_wallpapers()
        Try
            Dim xfile As New XMLFile
            Dim i, cpt As Integer
            ' déclaration des variables

            ' boucle de lecture
            xfile.CreateRoot("xml")
            xfile.CreateAttribute("xml", "fr", "ZapWallPaper", 0)
            xfile.CreateElement("xml", "Info", "Random Index", 0)
            xfile.CreateElement("xml", "RND", Nothing, 0)
            For i = 1 To t_wallpaper_max
                cpt = cpt + 1
                If cpt > 250 Then
                    cpt = 0
                    Application.DoEvents()
                End If
                xfile.CreateElement("xml/RND", "TAB" & Format(i, "00000"), t_wallpaper_rnd(i), 0)
            Next
            ' chargement du fichier xml
            xfile.SaveFile(Fich_Config_Wallpaper_index)
            ' fermeture du fichier xml
            xfile.CloseFile()
            ' Vidage de l'objet.
            xfile = Nothing
        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub

    ' IMAGES
    Public Sub Charger_Configuration_images()
        ' Image counterpart of Charger_Configuration_wallpapers: opens the catalog into
        ' xFile_image and the shuffle into xFile_image_index for Rand_images, and rebuilds without
        ' the progress window when the catalog or the remembered photo is missing.
        Try
            If System.IO.File.Exists(Fich_Config_Images) Then
                xFile_image.OpenFile(Fich_Config_Images)
                nb_images = xFile_image.GetAttribute("xml/Chemin", "nb", 0)
                xFile_image_index.OpenFile(Fich_Config_Images_index)
                If nb_images > 0 And s_image_index > 0 Then
                    s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & s_image_index, 0)
                    If System.IO.File.Exists(s_image) Then
                    Else
                        Sauvegarder_Configuration_Images(ImagesFolder, False)
                    End If
                End If
            Else
                Sauvegarder_Configuration_Images(ImagesFolder, False)
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    Public Sub Calcul_Nb_Images(ByVal ipath As String)

        ' Counts the photos in ipath, with b_DossierPhotoSousRep deciding on subfolders. With no
        ' photo at all, it asks whether to choose another folder and opens Form3's picker on Yes;
        ' otherwise it loads the catalog and rebuilds it with a progress window when the count
        ' changed.
        Dim tmp_nb, cpt As Integer
        Dim option_recherche As System.IO.SearchOption
        Dim tmp_fichier As String
        Dim Add_Rep As Long
        ' Chemin du repertoire de chargement du fond
        ipath = Good_DIR(ipath)

        ' Test du dossier
        Creation_repertoire(ipath)

        ' Vérifier Si repertoire existe
        If IO.Directory.Exists(ipath) Then
            ' Si sous repertoire est coché
            If b_DossierPhotoSousRep Then
                option_recherche = System.IO.SearchOption.AllDirectories
            Else
                option_recherche = System.IO.SearchOption.TopDirectoryOnly
            End If
            ' boucle de lecture
            For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, "*", option_recherche)
                ' vérifier si le fichier est une image 
                If Extention_OK(tmp_fichier) = True Then
                    tmp_nb = tmp_nb + 1
                End If
                cpt = cpt + 1
                If cpt > 250 Then
                    cpt = 0
                    Application.DoEvents()
                End If
            Next
        End If

        ' Si aucune image trouvé donc on propose de changer de rep
        If tmp_nb <= 0 Then
            Add_Rep = MsgBox(Lang_Message(4) & vbCrLf & ipath & vbCrLf & vbCrLf & Lang_Form2(31), MsgBoxStyle.YesNo, "ZapWallPaper")
            If Add_Rep = MsgBoxResult.Yes Then
                Form3.Selection_repertoire_photos()

            End If
        Else
            Charger_Configuration_images()
            If tmp_nb <> nb_images Then
                Sauvegarder_Configuration_Images(ipath, True)
            End If

        End If
    End Sub

    Public Sub Sauvegarder_Configuration_Images(ByVal ipath As String, ByVal b_progression As Boolean)
        ' Rebuilds the photo catalog like its wallpaper counterpart, then saves the user
        ' configuration, reshuffles, writes the index and reloads, in that order. With
        ' b_progression, the Form4 bar starts at 5, gains one step per 251 entries up to 95, then
        ' marks 96–99 for the later steps; the window closes afterwards even after an error.
        Try
            ' créer un objet fichier xml
            Dim xfile As New XMLFile
            Dim tmp_fichier As String
            ' déclaration des variables

            Dim option_recherche As System.IO.SearchOption
            Dim cpt As Integer
            Dim pcpt As Integer

            ' Chemin du repertoire de chargement du fond
            ipath = Good_DIR(ipath)

            ' Test du dossier
            Creation_repertoire(ipath)

            ' Vérifier Si repertoire existe
            If System.IO.Directory.Exists(ipath) Then
                ' Si sous repertoire est coché
                If b_DossierPhotoSousRep Then
                    option_recherche = System.IO.SearchOption.AllDirectories
                Else
                    option_recherche = System.IO.SearchOption.TopDirectoryOnly
                End If
                ' Reset du nombre d'images
                nb_images = 0
                ' ouverture de la Progressbar
                cpt = 0
                If b_progression = True Then
                    Form4.Show()
                    Form4.ProgressBar1.Maximum = 100
                    pcpt = 5
                    Form4.ProgressBar1.Value = pcpt
                    If ipath.Length > 60 Then
                        Form4.Label_MAJ_SRC.Text = ".." & Strings.Right(ipath, 60)
                    Else
                        Form4.Label_MAJ_SRC.Text = ipath
                    End If

                    Form4.Label_MAJ_DST.Text = ""

                    Form4.Label_TYP.Text = "Photos"
                    Application.DoEvents()
                End If

                ' boucle de lecture
                xfile.CreateRoot("xml")
                xfile.CreateAttribute("xml", "fr", "ZapWallPaper", 0)
                xfile.CreateElement("xml", "Info", "Chemin des images", 0)
                xfile.CreateElement("xml", "Chemin", Nothing, 0)
                For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, "*", option_recherche)
                    ' vérifier si le fichier est une image 
                    If Extention_OK(tmp_fichier) = True Then
                        nb_images = (nb_images + 1)
                        xfile.CreateElement("xml/Chemin", "Img" & nb_images, tmp_fichier, 0)
                        If tmp_fichier.Length > 60 Then
                            Form4.Label_MAJ_SRC.Text = ".." & Strings.Right(tmp_fichier, 60)
                        Else
                            Form4.Label_MAJ_SRC.Text = tmp_fichier

                        End If
                    End If

                    cpt = cpt + 1
                    If cpt > 250 Then
                        cpt = 0
                        If pcpt < 95 Then
                            pcpt = pcpt + 1
                        End If
                        Form4.ProgressBar1.Value = pcpt
                        Application.DoEvents()
                    End If
                Next


                ' A saved position past the new count restarts the sequential order from the
                ' beginning.
                If s_image_index > nb_images Then
                    s_image_index = 0
                End If


                ' rajouter l'attribut NB_Fonds = NB_Fonds
                xfile.CreateAttribute("xml/Chemin", "nb", nb_images, 0)

                ' chargement du fichier xml
                xfile.SaveFile(Fich_Config_Images)
                ' fermeture du fichier xml
                xfile.CloseFile()
                ' Vidage de l'objet.
                xfile = Nothing
                If b_progression = True Then
                    Form4.ProgressBar1.Value = 96
                    Application.DoEvents()
                End If
                ' The user file is saved at this point, so a reset s_image_index persists along
                ' with the new catalog.
                Sauvegarder_Configuration_Utilisateur()
                If b_progression = True Then
                    Form4.ProgressBar1.Value = 97
                    Application.DoEvents()
                End If
                Generer_tableau_Aleatoire_image(nb_images)
                If b_progression = True Then
                    Form4.ProgressBar1.Value = 98
                    Application.DoEvents()
                End If
                Ecrire_NEW_Aleatoire_images()
                If b_progression = True Then
                    Form4.ProgressBar1.Value = 99
                    Application.DoEvents()
                End If
                Charger_Configuration_images()
            Else
                Afficher_message(ipath)
            End If

        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
        If b_progression = True Then
            Form4.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes t_image_rnd(1…t_image_max) in the same TAB00001 layout that Rand_images reads, so it
    ''' must follow Generer_tableau_Aleatoire_image for the current count.
    ''' </summary>
    Public Sub Ecrire_NEW_Aleatoire_images()
        Try
            Dim xfile As New XMLFile
            Dim i, cpt As Integer

            ' boucle de lecture
            xfile.CreateRoot("xml")
            xfile.CreateAttribute("xml", "fr", "ZapWallPaper", 0)
            xfile.CreateElement("xml", "Info", "Random Index", 0)
            xfile.CreateElement("xml", "RND", Nothing, 0)

            For i = 1 To t_image_max
                cpt = cpt + 1
                If cpt > 250 Then
                    cpt = 0
                    Application.DoEvents()
                End If
                xfile.CreateElement("xml/RND", "TAB" & Format(i, "00000"), t_image_rnd(i), 0)
            Next
            ' chargement du fichier xml
            xfile.SaveFile(Fich_Config_Images_index)
            ' fermeture du fichier xml
            xfile.CloseFile()
            ' Vidage de l'objet.
            xfile = Nothing
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ' ARCHIVES
    Public Sub ChargerArchives()
        ' Rescans the archive folder when archiving is on and sets Form3's navigation: "previous"
        ' is enabled whenever an archive exists, "next" starts disabled because the newest copy is
        ' current, and the slideshow needs at least two archives.
        Try
            ' Charger les archives

            If b_save = True Then
                nb_Archive = 0
                ReDim Fichier_Archive(nb_Archive)
                Creation_repertoire(WallpapersArchives)
                scan_fichier_Archive(WallpapersArchives, "*.jpg")

                Select Case nb_Archive
                    Case Is > 0
                        Form3.Fond_PREV.Enabled = True
                        Form3.Fond_SUIV.Enabled = False
                    Case Else
                        Form3.Fond_PREV.Enabled = False
                        Form3.Fond_SUIV.Enabled = False
                End Select

                If nb_Archive <= 1 Then
                    Form3.Diaporama.Enabled = False
                Else
                    Form3.Diaporama.Enabled = True
                End If
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends each image that matches ext at the archive folder's top level to Fichier_Archive,
    ''' which is 1-based and grows one slot at a time. The "*.jpg" pattern also matches ".jpeg"
    ''' files, because Windows search patterns with a three-letter extension match longer extensions
    ''' too.
    ''' </summary>
    Private Sub scan_fichier_Archive(ByVal ipath As String, ByVal ext As String)
        ' Déclaration des variables
        Dim tmp_fichier As String
        Dim option_recherche As System.IO.SearchOption

        Try
            ' Chemin du repertoire de chargement du fond
            If System.IO.Directory.Exists(ipath) And ext <> Nothing Then
                option_recherche = System.IO.SearchOption.TopDirectoryOnly
                For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, ext, option_recherche)
                    'verification du type de fichier
                    If Extention_OK(tmp_fichier) = True Then
                        nb_Archive += 1
                        ReDim Preserve Fichier_Archive(nb_Archive)
                        Fichier_Archive(nb_Archive) = tmp_fichier
                    End If
                Next

            End If
        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub

#Region "IMAGES"

    ''' <summary>
    ''' Fills the Fonds list, separate from the XML catalog, with each image's name and path,
    ''' honouring the wallpaper subfolder setting, then sorts it by name.
    ''' </summary>
    Private Sub scan_fichier_fond(ByVal ipath As String, ByVal ext As String)
        ' Déclaration des variables
        Dim tmp_fichier As String
        Dim option_recherche As System.IO.SearchOption
        Dim cpt As Integer
        Try
            ' Chemin du repertoire de chargement du fond
            If System.IO.Directory.Exists(ipath) And ext <> Nothing Then
                If b_DossierFondSousRep Then
                    option_recherche = System.IO.SearchOption.AllDirectories
                Else
                    option_recherche = System.IO.SearchOption.TopDirectoryOnly
                End If
                For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, ext, option_recherche)
                    'verification du type de fichier
                    If Extention_OK(tmp_fichier) = True Then
                        NB_Fonds += 1
                        ReDim Preserve Fonds(NB_Fonds)
                        Fonds(NB_Fonds).Nom = IO.Path.GetFileNameWithoutExtension(tmp_fichier)
                        Fonds(NB_Fonds).Fichier = tmp_fichier

                    End If
                    cpt = cpt + 1
                    If cpt > 250 Then
                        cpt = 0
                        Application.DoEvents()
                    End If
                Next
                Trier_FOND(Fonds, NB_Fonds)

            End If
        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub
    ' ##############################################

    Public Sub Charger_Fond_Repertoire(ByVal ipath As String)
        ' chement du répertoire
        Try
            ' si répertoire existe on passe.
            If System.IO.Directory.Exists(ipath) Then
                ' The list is reset only when the folder exists; a missing folder leaves the
                ' previous list and count untouched.
                NB_Fonds = 0
                ReDim Fonds(NB_Fonds)

                scan_fichier_fond(ipath, "*")

            End If
        Catch ex As Exception
            Afficher_message(ex.ToString)
        End Try
    End Sub

#End Region

#Region "EFFETS & FILTRES"


#Region "FILTRES - NORMAUX"

    ''' <summary>
    ''' Without an effects file, builds the ten effects in the order Appliquer_Filtre numbers them,
    ''' with Black &amp; White, Sepia, Border Glass and Polaroid enabled. The names come from
    ''' Lang_Form2, so a language must be loaded first. With the file present, only the enable flags
    ''' are read.
    ''' </summary>
    Public Sub ChargerEffets()
        Try
            If System.IO.File.Exists(Fich_Config_Effets) Then
                Charger_Effets_XML(Fich_Config_Effets)
            Else
                ' Chargement par defaut.
                NB_Effets = 10
                ReDim Effets(NB_Effets)
                Effets(1).Nom = Lang_Form2(50)
                Effets(1).enable = True
                Effets(2).Nom = Lang_Form2(51)
                Effets(2).enable = True
                Effets(3).Nom = Lang_Form2(52)
                Effets(3).enable = True
                Effets(4).Nom = Lang_Form2(53)
                Effets(4).enable = False
                Effets(5).Nom = Lang_Form2(54)
                Effets(5).enable = True
                Effets(6).Nom = Lang_Form2(55)
                Effets(6).enable = False
                Effets(7).Nom = Lang_Form2(56)
                Effets(7).enable = False
                Effets(8).Nom = Lang_Form2(57)
                Effets(8).enable = False
                Effets(9).Nom = Lang_Form2(58)
                Effets(9).enable = False
                Effets(10).Nom = Lang_Form2(59)
                Effets(10).enable = False

            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ' Ajouter correction bug zapPhoto 
    Public Sub Charger_Effets_XML(ByVal ipath As String)
        ' Reads nb from xml/config and the enable attribute of xml/filters/f1…fn into Effets. It
        ' neither resizes Effets nor sets names or NB_Effets, so Effets must already hold at least
        ' nb + 1 slots.
        Dim cpt, index_nb As Integer
        Dim xfile As New XMLFile

        Try
            ' check if the file exists
            If System.IO.File.Exists(ipath) Then

                xfile.OpenFile(ipath)
                index_nb = xfile.GetElementValue("xml/config", "nb", 0)
                For cpt = 1 To index_nb
                    Effets(cpt).enable = xfile.GetAttribute("xml/filters/f" & cpt, "enable", 0)
                Next
                xfile.CloseFile()
                xfile = Nothing
            End If
        Catch ex As Exception
            xfile.CloseFile()
            xfile = Nothing
            Afficher_message(ex.Message)
        End Try
    End Sub

#End Region

#Region "CADRES"

    ''' <summary>
    ''' Rebuilds Frames from the default folder (names prefixed "1-") and the personal folder
    ''' ("2-"), each read only when its flag is on. Folders that no longer exist fall back to paths
    ''' under Folder_FichConfINI and Folder_ZapWallPaper. Every frame then gets its .ini if missing,
    ''' and the list is either shuffled into Frames_rnd or sorted in place by Nom_cmb, which puts
    ''' every "1-" entry before the "2-" ones.
    ''' </summary>
    Public Sub Chargerframes()
        Dim tmp_ini As String
        Dim cpt As Integer
        Try

            NB_Frames = 0
            ReDim Frames(NB_Frames)

            ' Test du dossier version DEFAUT
            If IO.Directory.Exists(FramesFolder) Then
            Else
                FramesFolder = Folder_FichConfINI & "Frames\"
                ' creer le fichier si il n'existe pas.
                Creation_repertoire(FramesFolder)
            End If

            ' Créer le repertoire FRAME version PERSO
            If IO.Directory.Exists(FramesFolder_perso) Then
            Else                                       ' rep install + themes:
                FramesFolder_perso = Folder_ZapWallPaper & "ZapWallPaper\Frames" & "\"
                ' creer le fichier si il n'existe pas.
                If b_frames_perso = True Then
                    Creation_repertoire(FramesFolder_perso)
                End If
            End If


            ' charger le fichier version DEFAUT
            If b_frames_defaut Then
                Charger_Frame_Repertoire(FramesFolder, "1-")
            End If

            ' charger le fichier version PERSO
            If b_frames_perso Then
                Charger_Frame_Repertoire(FramesFolder_perso, "2-")
            End If

            For cpt = 1 To NB_Frames
                ' The sidecar has the frame's base name in the same folder, e.g. wood.png pairs
                ' with wood.ini; a missing one is reported and written through ModINI.
                tmp_ini = Frames(cpt).Repertorie & IO.Path.GetFileNameWithoutExtension(Frames(cpt).Fichier) & ".ini"
                If System.IO.File.Exists(tmp_ini) Then
                Else
                    Afficher_message(tmp_ini)
                    ModINI.Enregistrer_Paramètres_Frame(tmp_ini, NB_Frames)
                End If
            Next

            If b_Frame_rnd = True Then
                Generer_tableau_Aleatoire_Frames()
            Else
                Trier_FRAME(Frames, NB_Frames)
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds every GIF or PNG under ipath, subfolders included. Settings come from a sidecar .ini in
    ''' the Frame section: E for enable, N for the display name (the file name when N is empty) and
    ''' C for the crop value. A frame without a sidecar is enabled with crop 0, and the sidecar is
    ''' written so the next scan reads it.
    ''' </summary>
    Private Sub scan_fichier_Frame(ByVal ipath As String, ByVal ext As String, ByVal t As String)
        ' Déclaration des variables
        Dim tmp_ini, tmp_fichier As String
        Dim option_recherche As System.IO.SearchOption
        Try
            ' Chemin du repertoire de chargement du fond
            If System.IO.Directory.Exists(ipath) And ext <> Nothing Then
                option_recherche = System.IO.SearchOption.AllDirectories
                For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, ext, option_recherche)
                    'verification du type de fichier
                    If Extention_OK_FRAME(tmp_fichier) = True Then
                        NB_Frames += 1
                        ReDim Preserve Frames(NB_Frames)
                        tmp_ini = IO.Path.GetDirectoryName(tmp_fichier) & "\" & IO.Path.GetFileNameWithoutExtension(tmp_fichier) & ".ini"
                        If System.IO.File.Exists(tmp_ini) Then
                            Frames(NB_Frames).enable = ModINI.lireINI(tmp_ini, "Frame", "E")
                            Frames(NB_Frames).Repertorie = IO.Path.GetDirectoryName(tmp_fichier) & "\"
                            Frames(NB_Frames).Fichier = IO.Path.GetFileName(tmp_fichier)
                            If ModINI.lireINI(tmp_ini, "Frame", "N") = "" Then
                                Frames(NB_Frames).Nom = IO.Path.GetFileNameWithoutExtension(tmp_fichier)
                                ' The source prefix t ("1-" or "2-") goes only on Nom_cmb, the
                                ' combo-box label; Nom stays bare.
                                Frames(NB_Frames).Nom_cmb = t & IO.Path.GetFileNameWithoutExtension(tmp_fichier)
                            Else
                                Frames(NB_Frames).Nom = ModINI.lireINI(tmp_ini, "Frame", "N")
                                Frames(NB_Frames).Nom_cmb = t & ModINI.lireINI(tmp_ini, "Frame", "N")
                            End If
                            If Frames(NB_Frames).C < 0 Then
                                Frames(NB_Frames).C = 0
                            Else
                                Frames(NB_Frames).C = ModINI.lireINI(tmp_ini, "Frame", "C")
                            End If
                        Else
                            Frames(NB_Frames).enable = True
                            Frames(NB_Frames).Repertorie = IO.Path.GetDirectoryName(tmp_fichier) & "\"
                            Frames(NB_Frames).Fichier = IO.Path.GetFileName(tmp_fichier)
                            Frames(NB_Frames).Nom = IO.Path.GetFileNameWithoutExtension(tmp_fichier)
                            Frames(NB_Frames).Nom_cmb = t & IO.Path.GetFileNameWithoutExtension(tmp_fichier)
                            Frames(NB_Frames).C = 0
                            ModINI.ecrireINI(tmp_ini, "Frame", "E", "True")
                            ModINI.ecrireINI(tmp_ini, "Frame", "N", Frames(NB_Frames).Nom)
                            ModINI.ecrireINI(tmp_ini, "Frame", "C", Frames(NB_Frames).C)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    Public Sub Charger_Frame_Repertoire(ByVal ipath As String, ByVal t As String)
        ' Chemin du répertoire
        Try
            ' si répertoire existe on passe.
            If System.IO.Directory.Exists(ipath) Then

                scan_fichier_Frame(ipath, "*", t)

            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub
#End Region

#Region "THEMES"
    ' ##############################################
    Public Sub ChargerThemes()
        ' Same flow as Chargerframes for themes: fallback folders, default ("1-") and personal
        ' ("2-") scans, then a shuffle or a sort by Nom_cmb depending on b_Theme_rnd.
        Try
            NB_Themes = 0
            ReDim Themes(NB_Themes)
            ' Test du dossier version DEFAUT
            If System.IO.Directory.Exists(ThemesFolder) Then
            Else
                ThemesFolder = Folder_FichConfINI & "Themes\"
                ' creer le fichier si il n'existe pas.
                Creation_repertoire(ThemesFolder)
            End If

            ' Créer le repertoire THEME version PERSO
            If System.IO.Directory.Exists(ThemesFolder_perso) Then
            Else                                       ' rep install + themes:
                ThemesFolder_perso = Folder_ZapWallPaper & "ZapWallPaper\Themes" & "\"
                ' creer le fichier si il n'existe pas.
                If b_themes_perso = True Then
                    Creation_repertoire(ThemesFolder_perso)
                End If
            End If

            ' charger le fichier version DEFAUT
            If b_themes_defaut Then
                Charger_Theme_Repertoire(ThemesFolder, "1-")
            End If

            ' charger le fichier version PERSO
            If b_themes_perso Then
                Charger_Theme_Repertoire(ThemesFolder_perso, "2-")
            End If

            If b_Theme_rnd = True Then
                Generer_tableau_Aleatoire_Themes()
            Else
                Trier_THEME(Themes, NB_Themes)
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each theme is one .ini file, found with the "*.ini" pattern in ipath and its subfolders,
    ''' whose folder also holds screen.jpg; files in folders without screen.jpg are skipped. The
    ''' Theme section gives E for enable, R for the bound photo folder, N for the name, C for the
    ''' frame name, Img1_X…Img3_Y for positions and P1…P3.
    ''' </summary>
    Private Sub scan_fichier_Theme(ByVal ipath As String, ByVal ext As String, ByVal t As String)
        ' Déclaration des variables
        Dim tmp_ini, tmp_fichier As String
        Dim option_recherche As System.IO.SearchOption
        Try
            ' Chemin du repertoire de chargement du fond
            If System.IO.Directory.Exists(ipath) And ext <> Nothing Then
                option_recherche = System.IO.SearchOption.AllDirectories
                For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, ext, option_recherche)
                    'verification du type de fichier
                    tmp_ini = tmp_fichier
                    If IO.File.Exists(tmp_ini) And IO.File.Exists(IO.Path.GetDirectoryName(tmp_ini) & "\screen.jpg") Then
                        NB_Themes += 1
                        ReDim Preserve Themes(NB_Themes)
                        Themes(NB_Themes).enable = ModINI.lireINI(tmp_ini, "Theme", "E")
                        Themes(NB_Themes).Repertoire = IO.Path.GetDirectoryName(tmp_fichier) & "\"
                        Themes(NB_Themes).Repertoire_Photo = ModINI.lireINI(tmp_ini, "Theme", "R")
                        ' A bound photo folder that no longer exists is cleared in memory and in
                        ' the .ini, which makes the theme general.
                        If IO.Directory.Exists(Themes(NB_Themes).Repertoire_Photo) Then
                        Else
                            Themes(NB_Themes).Repertoire_Photo = ""
                            ModINI.ecrireINI(tmp_ini, "Theme", "R", "")
                        End If
                        Themes(NB_Themes).Fichier = IO.Path.GetFileNameWithoutExtension(tmp_ini)
                        Themes(NB_Themes).Nom = ModINI.lireINI(tmp_ini, "Theme", "N")
                        Themes(NB_Themes).Nom_cmb = t & ModINI.lireINI(tmp_ini, "Theme", "N")
                        Themes(NB_Themes).Cadre = ModINI.lireINI(tmp_ini, "Theme", "C")
                        Themes(NB_Themes).Img1_X = ModINI.lireINI(tmp_ini, "Theme", "Img1_X")
                        Themes(NB_Themes).Img1_Y = ModINI.lireINI(tmp_ini, "Theme", "Img1_Y")
                        Themes(NB_Themes).Img2_X = ModINI.lireINI(tmp_ini, "Theme", "Img2_X")
                        Themes(NB_Themes).Img2_Y = ModINI.lireINI(tmp_ini, "Theme", "Img2_Y")
                        Themes(NB_Themes).Img3_X = ModINI.lireINI(tmp_ini, "Theme", "Img3_X")
                        Themes(NB_Themes).Img3_Y = ModINI.lireINI(tmp_ini, "Theme", "Img3_Y")
                        Themes(NB_Themes).P1 = ModINI.lireINI(tmp_ini, "Theme", "P1")
                        Themes(NB_Themes).P2 = ModINI.lireINI(tmp_ini, "Theme", "P2")
                        Themes(NB_Themes).P3 = ModINI.lireINI(tmp_ini, "Theme", "P3")

                    End If
                Next
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    Public Sub Charger_Theme_Repertoire(ByVal ipath As String, ByVal t As String)
        ' Chemin du répertoire
        Try
            ' si répertoire existe on passe.
            If System.IO.Directory.Exists(ipath) Then

                scan_fichier_Theme(ipath, "*.ini", t)

            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

#End Region

#Region "SCRAPBOOKING"

    ''' <summary>
    ''' Same flow for scrapbooks: reset, fallback folders, default and personal scans gated by
    ''' b_scrapbooking_defaut and b_scrapbooking_perso, then a shuffle or a sort by Nom_cmb
    ''' depending on b_Scrap_rnd.
    ''' </summary>
    Public Sub ChargerScrap()
        Try

            NB_Scrap = 0
            ReDim Scraps(NB_Scrap)
            ' Test du dossier version DEFAUT
            If System.IO.Directory.Exists(ScrapFolder) Then
            Else                                       ' rep install + scraps:
                ScrapFolder = Folder_FichConfINI & "Scrapbooking" & "\"
                ' creer le fichier si il n'existe pas.
                Creation_repertoire(ScrapFolder)
            End If

            ' Créer le repertoire SCRAPBOOKING version PERSO
            If System.IO.Directory.Exists(ScrapFolder_perso) Then
            Else                                       ' rep install + scraps:
                ScrapFolder_perso = Folder_ZapWallPaper & "ZapWallPaper\Scrapbooking" & "\"
                ' creer le fichier si il n'existe pas.
                If b_scrapbooking_perso = True Then
                    Creation_repertoire(ScrapFolder_perso)
                End If
            End If

            ' charger le fichier version DEFAUT
            If b_scrapbooking_defaut Then
                Charger_scrapbooking_Repertoire(ScrapFolder, "1-")
            End If

            ' charger le fichier version PERSO
            If b_scrapbooking_perso Then
                Charger_scrapbooking_Repertoire(ScrapFolder_perso, "2-")
            End If
            If b_Scrap_rnd = True Then
                Generer_tableau_Aleatoire_Scrap()
            Else
                Trier_SCRAPBOOKING(Scraps, NB_Scrap)
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow for filter scrapbooks, gated by b_scrapbooking_filtres and
    ''' b_scrapbooking_filtres_perso, with b_Filtre_rnd choosing between a shuffle and a sort.
    ''' </summary>
    Public Sub ChargerScrap_filtres()
        Try

            NB_Scrap_filtres = 0
            ReDim Scraps_filtres(NB_Scrap_filtres)
            ' Test du dossier version DEFAUT
            If System.IO.Directory.Exists(ScrapFolder_filtre) Then
            Else                                       ' rep install + scraps:
                ScrapFolder_filtre = Folder_FichConfINI & "Filters" & "\"
                ' creer le fichier si il n'existe pas.
                Creation_repertoire(ScrapFolder_filtre)
            End If

            ' Créer le repertoire SCRAPBOOKING_filtres version PERSO
            If System.IO.Directory.Exists(ScrapFolder_filtre_perso) Then
            Else                                       ' rep install + scraps:
                ScrapFolder_filtre_perso = Folder_ZapWallPaper & "ZapWallPaper\Filters" & "\"
                ' creer le fichier si il n'existe pas.
                If b_scrapbooking_filtres_perso = True Then
                    Creation_repertoire(ScrapFolder_filtre_perso)
                End If
            End If

            ' charger le fichier version DEFAUT
            If b_scrapbooking_filtres Then
                Charger_scrapbooking_filtre_Repertoire(ScrapFolder_filtre, "1-")
            End If

            ' charger le fichier version PERSO
            If b_scrapbooking_filtres_perso Then
                Charger_scrapbooking_filtre_Repertoire(ScrapFolder_filtre_perso, "2-")
            End If

            ' Creation du tableau
            If b_Filtre_rnd = True Then
                Generer_tableau_Aleatoire_Scrap_filtres()
            Else
                Trier_SCRAPBOOKING(Scraps_filtres, NB_Scrap_filtres)
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds each GIF or PNG under ipath, subfolders included, to Scraps with its Scrap-section
    ''' settings E, N, R, W, H, P, P2, X and Y. The screen size is read first because new sidecars
    ''' take their defaults from it, and an empty N is filled with the file name and written back.
    ''' </summary>
    Private Sub scan_fichier_scrapbooking(ByVal ipath As String, ByVal ext As String, ByVal t As String)
        ' Déclaration des variables
        Dim tmp_ini, tmp_fichier, tmp_Nom_Scrap As String
        ' Format image
        Dim tmp_Larg, tmp_Haut, tmp_Size_Scrap, tmp_taille, tmp_Ratio As String
        Dim option_recherche As System.IO.SearchOption
        Dim tmp_cpt() As String
        Try
            ' Chemin du repertoire de chargement du fond
            option_recherche = System.IO.SearchOption.AllDirectories

            desktopW = Screen.PrimaryScreen.Bounds.Width
            desktopH = Screen.PrimaryScreen.Bounds.Height

            If System.IO.Directory.Exists(ipath) Then
            Else
                ' Test du dossier
                Creation_repertoire(ipath)
            End If

            For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, ext, option_recherche)
                'verification du type de fichier
                If Extention_OK_FRAME(tmp_fichier) = True Then
                    NB_Scrap += 1
                    ReDim Preserve Scraps(NB_Scrap)
                    tmp_ini = IO.Path.GetDirectoryName(tmp_fichier) & "\" & IO.Path.GetFileNameWithoutExtension(tmp_fichier) & ".ini"
                    If System.IO.File.Exists(tmp_ini) Then
                        Scraps(NB_Scrap).enable = ModINI.lireINI(tmp_ini, "Scrap", "E")
                        tmp_Nom_Scrap = ModINI.lireINI(tmp_ini, "Scrap", "N")
                        If tmp_Nom_Scrap = Nothing Then
                            Scraps(NB_Scrap).Nom = IO.Path.GetFileNameWithoutExtension(tmp_ini)
                            Scraps(NB_Scrap).Nom_cmb = t & Scraps(NB_Scrap).Nom
                            ModINI.ecrireINI(tmp_ini, "Scrap", "N", Scraps(NB_Scrap).Nom)
                        Else
                            Scraps(NB_Scrap).Nom = tmp_Nom_Scrap
                            Scraps(NB_Scrap).Nom_cmb = t & tmp_Nom_Scrap

                        End If
                        Scraps(NB_Scrap).Repertoire = IO.Path.GetDirectoryName(tmp_fichier) & "\"

                        Scraps(NB_Scrap).Repertoire_Photo = ModINI.lireINI(tmp_ini, "Scrap", "R")

                        If IO.Directory.Exists(Scraps(NB_Scrap).Repertoire_Photo) Then
                        Else
                            Scraps(NB_Scrap).Repertoire_Photo = ""
                            ModINI.ecrireINI(tmp_ini, "Scrap", "R", "")
                        End If

                        Scraps(NB_Scrap).Fichier = IO.Path.GetFileName(tmp_fichier)
                        Scraps(NB_Scrap).Larg = ModINI.lireINI(tmp_ini, "Scrap", "W")
                        Scraps(NB_Scrap).Haut = ModINI.lireINI(tmp_ini, "Scrap", "H")
                        Scraps(NB_Scrap).Size = ModINI.lireINI(tmp_ini, "Scrap", "P")
                        Scraps(NB_Scrap).Ratio = ModINI.lireINI(tmp_ini, "Scrap", "P2")
                        ' A missing P2 key gives a ratio of "1.33".
                        If Scraps(NB_Scrap).Ratio = Nothing Then
                            Scraps(NB_Scrap).Ratio = "1.33"
                        End If
                        Scraps(NB_Scrap).X = ModINI.lireINI(tmp_ini, "Scrap", "X")
                        Scraps(NB_Scrap).Y = ModINI.lireINI(tmp_ini, "Scrap", "Y")
                    Else

                        ' Fichier non présent donc on affecte les valeurs par défaut
                        ' Re-structuration du fichier de configuration en mode passif, sans bug possible.
                        Scraps(NB_Scrap).enable = True
                        Scraps(NB_Scrap).Nom = IO.Path.GetFileNameWithoutExtension(tmp_ini)
                        Scraps(NB_Scrap).Nom_cmb = t & Scraps(NB_Scrap).Nom
                        Scraps(NB_Scrap).Repertoire = IO.Path.GetDirectoryName(tmp_fichier) & "\"
                        Scraps(NB_Scrap).Fichier = IO.Path.GetFileName(tmp_fichier)
                        ' Taille de l'image
                        tmp_taille = ImageMagick.Size_Image(Scraps(NB_Scrap).Repertoire & Scraps(NB_Scrap).Fichier)
                        tmp_cpt = Split((tmp_taille), "x")
                        tmp_Larg = tmp_cpt(0)
                        tmp_Haut = tmp_cpt(1)

                        tmp_Size_Scrap = desktopW

                        ' The ratio is screen width over height with up to two decimals, in the
                        ' current culture: 1920×1080 gives 1.78, written 1,78 under a culture that
                        ' uses a decimal comma.
                        tmp_Ratio = Format(desktopW / desktopH, "#.##")
                        ' valeur par defaut
                        Scraps(NB_Scrap).Larg = tmp_Larg
                        Scraps(NB_Scrap).Haut = tmp_Haut
                        Scraps(NB_Scrap).Size = tmp_Size_Scrap
                        Scraps(NB_Scrap).Ratio = tmp_Ratio
                        ' position du coin haut-gauche
                        tmp_Haut = 0
                        tmp_Larg = 0
                        Scraps(NB_Scrap).X = tmp_Larg
                        Scraps(NB_Scrap).Y = tmp_Haut
                        Scraps(NB_Scrap).Repertoire_Photo = ""

                        ModINI.ecrireINI(tmp_ini, "Scrap", "E", "True")
                        ModINI.ecrireINI(tmp_ini, "Scrap", "N", Scraps(NB_Scrap).Nom)
                        ModINI.ecrireINI(tmp_ini, "Scrap", "W", Scraps(NB_Scrap).Larg)
                        ModINI.ecrireINI(tmp_ini, "Scrap", "H", Scraps(NB_Scrap).Haut)
                        ModINI.ecrireINI(tmp_ini, "Scrap", "P", Scraps(NB_Scrap).Size)
                        ModINI.ecrireINI(tmp_ini, "Scrap", "P2", Scraps(NB_Scrap).Ratio)
                        ModINI.ecrireINI(tmp_ini, "Scrap", "X", Scraps(NB_Scrap).X)
                        ModINI.ecrireINI(tmp_ini, "Scrap", "Y", Scraps(NB_Scrap).Y)
                        ModINI.ecrireINI(tmp_ini, "Scrap", "R", Scraps(NB_Scrap).Repertoire_Photo)
                    End If
                End If
            Next
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    Public Sub Charger_scrapbooking_Repertoire(ByVal ipath As String, ByVal t As String)
        ' Chemin du répertoire
        Try
            ' si répertoire existe on passe.
            If System.IO.Directory.Exists(ipath) Then

                scan_fichier_scrapbooking(ipath, "*", t)

            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works like scan_fichier_scrapbooking but takes JPG or PNG overlays into Scraps_filtres and
    ''' reads only the keys E, F (the filtre flag), N and R; a new sidecar gets E and F set to True.
    ''' </summary>
    Private Sub scan_fichier_scrapbooking_filtre(ByVal ipath As String, ByVal ext As String, ByVal t As String)
        ' Déclaration des variables
        Dim tmp_ini, tmp_fichier, tmp_Nom_Scrap As String

        Dim option_recherche As System.IO.SearchOption

        Try
            ' Chemin du repertoire de chargement du fond
            option_recherche = System.IO.SearchOption.AllDirectories
            For Each tmp_fichier In System.IO.Directory.GetFiles(ipath, ext, option_recherche)
                'verification du type de fichier
                If Extention_OK_FILTRE(tmp_fichier) = True Then
                    NB_Scrap_filtres += 1
                    ReDim Preserve Scraps_filtres(NB_Scrap_filtres)
                    tmp_ini = IO.Path.GetDirectoryName(tmp_fichier) & "\" & IO.Path.GetFileNameWithoutExtension(tmp_fichier) & ".ini"
                    If System.IO.File.Exists(tmp_ini) Then
                        Scraps_filtres(NB_Scrap_filtres).enable = ModINI.lireINI(tmp_ini, "Scrap", "E")
                        Scraps_filtres(NB_Scrap_filtres).filtre = ModINI.lireINI(tmp_ini, "Scrap", "F")

                        tmp_Nom_Scrap = ModINI.lireINI(tmp_ini, "Scrap", "N")
                        If tmp_Nom_Scrap = Nothing Then
                            Scraps_filtres(NB_Scrap_filtres).Nom = IO.Path.GetFileNameWithoutExtension(tmp_ini)
                            Scraps_filtres(NB_Scrap_filtres).Nom_cmb = t & Scraps_filtres(NB_Scrap_filtres).Nom
                            ModINI.ecrireINI(tmp_ini, "Scrap", "N", Scraps_filtres(NB_Scrap_filtres).Nom)
                        Else
                            Scraps_filtres(NB_Scrap_filtres).Nom = tmp_Nom_Scrap
                            Scraps_filtres(NB_Scrap_filtres).Nom_cmb = t & tmp_Nom_Scrap

                        End If
                        Scraps_filtres(NB_Scrap_filtres).Repertoire = IO.Path.GetDirectoryName(tmp_fichier) & "\"

                        Scraps_filtres(NB_Scrap_filtres).Repertoire_Photo = ModINI.lireINI(tmp_ini, "Scrap", "R")

                        If IO.Directory.Exists(Scraps_filtres(NB_Scrap_filtres).Repertoire_Photo) Then
                        Else
                            Scraps_filtres(NB_Scrap_filtres).Repertoire_Photo = ""
                            ModINI.ecrireINI(tmp_ini, "Scrap", "R", "")
                        End If

                        Scraps_filtres(NB_Scrap_filtres).Fichier = IO.Path.GetFileName(tmp_fichier)
                    Else

                        ' Fichier non présent donc on affecte les valeurs par défaut
                        Scraps_filtres(NB_Scrap_filtres).enable = True
                        Scraps_filtres(NB_Scrap_filtres).filtre = True
                        Scraps_filtres(NB_Scrap_filtres).Nom = IO.Path.GetFileNameWithoutExtension(tmp_ini)
                        Scraps_filtres(NB_Scrap_filtres).Nom_cmb = t & Scraps_filtres(NB_Scrap_filtres).Nom
                        Scraps_filtres(NB_Scrap_filtres).Repertoire = IO.Path.GetDirectoryName(tmp_fichier) & "\"
                        Scraps_filtres(NB_Scrap_filtres).Fichier = IO.Path.GetFileName(tmp_fichier)
                        Scraps_filtres(NB_Scrap_filtres).Repertoire_Photo = ""


                        ModINI.ecrireINI(tmp_ini, "Scrap", "E", "True")
                        ModINI.ecrireINI(tmp_ini, "Scrap", "F", "True")
                        ModINI.ecrireINI(tmp_ini, "Scrap", "N", Scraps_filtres(NB_Scrap_filtres).Nom)
                        ModINI.ecrireINI(tmp_ini, "Scrap", "R", Scraps_filtres(NB_Scrap_filtres).Repertoire_Photo)
                    End If
                End If
            Next
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    Public Sub Charger_scrapbooking_filtre_Repertoire(ByVal ipath As String, ByVal t As String)
        ' Chemin du répertoire
        Try
            ' si répertoire existe on passe.
            If System.IO.Directory.Exists(ipath) Then
                scan_fichier_scrapbooking_filtre(ipath, "*", t)
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

#End Region

#End Region

#End Region

#Region "Lancer un fichier xml directement par notepad.exe"


    ''' <summary>
    ''' Opens the file in Notepad with the path quoted so spaces survive; Close releases this handle
    ''' without waiting for Notepad or ending it, and On Error Resume Next drops any launch failure.
    ''' </summary>
    Private Sub Notepad_XML(ByVal path As String)
        ' lancement du bloc-note avec le fichier
        On Error Resume Next
        Dim newProcess As New Process()
        newProcess.StartInfo.FileName = "notepad.exe"
        newProcess.StartInfo.Arguments = """" & path & """"
        newProcess.Start()
        newProcess.Close()

    End Sub

#End Region

#Region "Generer_tableau_Aleatoire"
    ''' <summary>
    ''' Builds a random permutation of 1…nb in t_wallpaper_rnd(1…nb): each step takes a remaining
    ''' number at a random position, shifts the rest down to close the gap and shrinks the pool. For
    ''' nb = 3, pool 1,2,3 at position 2 gives 2, pool 1,3 at position 2 gives 3, and pool 1 gives
    ''' 1, so the result is 2,3,1. It also stores nb in t_wallpaper_max and resets the cursor to 1.
    ''' </summary>
    Private Sub Generer_tableau_Aleatoire_wallpaper(ByVal nb As Integer)
        Try
            Dim rand As New Random
            Dim i, j, taille, elem As Integer
            Dim Element() As Integer
            t_wallpaper_max = nb
            ReDim Element(nb)
            ReDim t_wallpaper_rnd(nb)
            For i = 1 To nb
                Element(i) = i
            Next
            taille = nb
            For i = 1 To nb
                ' Random.Next(1, taille + 1) returns 1…taille, because its upper bound is
                ' exclusive.
                elem = rand.Next(1, taille + 1)
                t_wallpaper_rnd(i) = Element(elem)
                For j = elem To taille - 1
                    Element(j) = Element(j + 1)
                Next
                taille = taille - 1
                ReDim Preserve Element(taille)
            Next
            t_wallpaper_rnd_index = 1
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same permutation draw for photos, into t_image_rnd, with t_image_max set to nb and the
    ''' cursor reset to 1.
    ''' </summary>
    Private Sub Generer_tableau_Aleatoire_image(ByVal nb As Integer)
        Try
            Dim rand As New Random
            Dim i, j, taille, elem As Integer
            Dim Element() As Integer

            t_image_max = nb
            ReDim Element(nb)
            ReDim t_image_rnd(nb)
            For i = 1 To nb
                Element(i) = i
            Next
            taille = nb
            For i = 1 To nb
                elem = rand.Next(1, taille + 1)
                t_image_rnd(i) = Element(elem)
                For j = elem To taille - 1
                    Element(j) = Element(j + 1)
                Next
                taille = taille - 1
                ReDim Preserve Element(taille)
            Next
            t_image_rnd_index = 1
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shuffles Frames into Frames_rnd with the same draw, leaving Frames in scan order.
    ''' </summary>
    Private Sub Generer_tableau_Aleatoire_Frames()
        Try
            Dim rand As New Random
            Dim i, j, taille, elem As Integer
            Dim Element() As Integer
            Dim Element_Rnd() As Integer

            ReDim Element(NB_Frames)
            ReDim Element_Rnd(NB_Frames)
            ReDim Frames_rnd(NB_Frames)
            Frames_rnd = Frames

            For i = 1 To NB_Frames
                Element(i) = i
            Next
            taille = NB_Frames
            For i = 1 To NB_Frames
                elem = rand.Next(1, taille + 1)
                Element_Rnd(i) = Element(elem)
                For j = elem To taille - 1
                    Element(j) = Element(j + 1)
                Next
                taille = taille - 1
                ReDim Preserve Element(taille)
            Next
            ' remplissage de Frames_rnd avec Frames
            ReDim Frames_rnd(NB_Frames)
            For i = 1 To NB_Frames
                ' renommage de frames avec le numero aléatoire.
                Frames_rnd(i) = Frames(Element_Rnd(i))
            Next
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same shuffle for Themes into Themes_rnd.
    ''' </summary>
    Private Sub Generer_tableau_Aleatoire_Themes()
        Try
            Dim rand As New Random
            Dim i, j, taille, elem As Integer
            Dim Element() As Integer
            Dim Element_Rnd() As Integer

            ReDim Element(NB_Themes)
            ReDim Element_Rnd(NB_Themes)
            ReDim Themes_rnd(NB_Themes)
            Themes_rnd = Themes

            For i = 1 To NB_Themes
                Element(i) = i
            Next
            taille = NB_Themes
            For i = 1 To NB_Themes
                elem = rand.Next(1, taille + 1)
                Element_Rnd(i) = Element(elem)
                For j = elem To taille - 1
                    Element(j) = Element(j + 1)
                Next
                taille = taille - 1
                ReDim Preserve Element(taille)
            Next
            ' remplissage de Themes_rnd avec Themes
            ReDim Themes_rnd(NB_Themes)
            For i = 1 To NB_Themes
                ' renommage de frames avec le numero aléatoire.
                Themes_rnd(i) = Themes(Element_Rnd(i))
            Next
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same shuffle for Scraps into Scraps_rnd.
    ''' </summary>
    Private Sub Generer_tableau_Aleatoire_Scrap()
        Try
            Dim rand As New Random
            Dim i, j, taille, elem As Integer
            Dim Element() As Integer
            Dim Element_Rnd() As Integer

            ReDim Element(NB_Scrap)
            ReDim Element_Rnd(NB_Scrap)
            ReDim Scraps_rnd(NB_Scrap)
            Scraps_rnd = Scraps

            For i = 1 To NB_Scrap
                Element(i) = i
            Next
            taille = NB_Scrap
            For i = 1 To NB_Scrap
                elem = rand.Next(1, taille + 1)
                Element_Rnd(i) = Element(elem)
                For j = elem To taille - 1
                    Element(j) = Element(j + 1)
                Next
                taille = taille - 1
                ReDim Preserve Element(taille)
            Next
            ' remplissage de Scraps_rnd avec Scraps
            ReDim Scraps_rnd(NB_Scrap)
            For i = 1 To NB_Scrap
                ' renommage de frames avec le numero aléatoire.
                Scraps_rnd(i) = Scraps(Element_Rnd(i))
            Next
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same shuffle for Scraps_filtres into Scraps_filtres_rnd.
    ''' </summary>
    Private Sub Generer_tableau_Aleatoire_Scrap_filtres()
        Try
            Dim rand As New Random
            Dim i, j, taille, elem As Integer
            Dim Element() As Integer
            Dim Element_Rnd() As Integer

            ReDim Element(NB_Scrap_filtres)
            ReDim Element_Rnd(NB_Scrap_filtres)
            ReDim Scraps_filtres_rnd(NB_Scrap_filtres)
            Scraps_filtres_rnd = Scraps_filtres

            For i = 1 To NB_Scrap_filtres
                Element(i) = i
            Next
            taille = NB_Scrap_filtres
            For i = 1 To NB_Scrap_filtres
                elem = rand.Next(1, taille + 1)
                Element_Rnd(i) = Element(elem)
                For j = elem To taille - 1
                    Element(j) = Element(j + 1)
                Next
                taille = taille - 1
                ReDim Preserve Element(taille)
            Next
            ' remplissage de Scraps_filtres_rnd avec Scraps_filtres
            ReDim Scraps_filtres_rnd(NB_Scrap_filtres)
            For i = 1 To NB_Scrap_filtres
                ' renommage de frames avec le numero aléatoire.
                Scraps_filtres_rnd(i) = Scraps_filtres(Element_Rnd(i))
            Next
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts Tableau(Debut…fin) in place by string order with a Hoare-style quicksort around the
    ''' middle element. The array is passed ByVal, but its elements are shared, so the caller sees
    ''' the result. On b,a,c with bounds 0–2: the pivot is a, b and a swap to give a,b,c, and the
    ''' recursive call on 1–2 finds them already in order.
    ''' </summary>
    Public Sub TrierRapide_TEXTE(ByVal Debut As Integer, ByVal fin As Integer, ByVal Tableau() As String)
        Try
            Dim gauche, droite As Integer
            Dim pivot As String
            Dim Temp As String
            If fin > Debut Then
                gauche = Debut
                droite = fin
                pivot = Tableau((Debut + fin) \ 2)
                While gauche <= droite
                    While pivot > Tableau(gauche)
                        gauche = gauche + 1
                    End While
                    While pivot < Tableau(droite)
                        droite = droite - 1
                    End While
                    If gauche <= droite Then
                        Temp = Tableau(gauche)
                        Tableau(gauche) = Tableau(droite)
                        Tableau(droite) = Temp
                        gauche = gauche + 1
                        droite = droite - 1
                    End If
                End While
                If Debut < droite Then
                    TrierRapide_TEXTE(Debut, droite, Tableau)
                End If
                If gauche < fin Then
                    TrierRapide_TEXTE(gauche, fin, Tableau)
                End If
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Selection sort over positions 1…Nb by Nom, leaving slot 0 alone: each pass finds the
    ''' smallest remaining name and swaps it into place, using Element as the temporary. Tableau is
    ''' ByRef, so the caller's array is sorted.
    ''' </summary>
    Public Sub Trier_FOND(ByRef Tableau() As Fond, ByVal Nb As Integer)
        Try
            Dim tmp As Integer
            Dim Element() As Fond

            If Nb > 0 Then
                ReDim Element(Nb)
                For i = 1 To Nb
                    ' trier par ordre alphabétique croissant
                    tmp = i
                    For j = i + 1 To Nb
                        If Tableau(j).Nom < Tableau(tmp).Nom Then
                            tmp = j
                        End If
                    Next
                    Element(i) = Tableau(tmp)
                    Tableau(tmp) = Tableau(i)
                    Tableau(i) = Element(i)
                Next
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same selection sort for frames, keyed on Nom_cmb, so the "1-" default entries come before
    ''' the "2-" personal ones.
    ''' </summary>
    Public Sub Trier_FRAME(ByRef Tableau() As Frame, ByVal Nb As Integer)
        Try
            Dim tmp As Integer
            Dim Element() As Frame

            If Nb > 0 Then
                ReDim Element(Nb)
                For i = 1 To Nb
                    ' trier par ordre alphabétique croissant
                    tmp = i
                    For j = i + 1 To Nb
                        If Tableau(j).Nom_cmb < Tableau(tmp).Nom_cmb Then
                            tmp = j
                        End If
                    Next
                    Element(i) = Tableau(tmp)
                    Tableau(tmp) = Tableau(i)
                    Tableau(i) = Element(i)
                Next
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same selection sort for themes, keyed on Nom_cmb.
    ''' </summary>
    Public Sub Trier_THEME(ByRef Tableau() As Theme, ByVal Nb As Integer)
        Try
            Dim tmp As Integer
            Dim Element() As Theme

            If Nb > 0 Then
                ReDim Element(Nb)
                For i = 1 To Nb
                    ' trier par ordre alphabétique croissant
                    tmp = i
                    For j = i + 1 To Nb
                        If Tableau(j).Nom_cmb < Tableau(tmp).Nom_cmb Then
                            tmp = j
                        End If
                    Next
                    Element(i) = Tableau(tmp)
                    Tableau(tmp) = Tableau(i)
                    Tableau(i) = Element(i)
                Next
            End If

        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same selection sort for scrapbooks and filter scrapbooks, keyed on Nom_cmb.
    ''' </summary>
    Public Sub Trier_SCRAPBOOKING(ByRef Tableau() As Scrap, ByVal Nb As Integer)
        Try
            Dim tmp As Integer
            Dim Element() As Scrap

            If Nb > 0 Then
                ReDim Element(Nb)
                For i = 1 To Nb
                    ' trier par ordre alphabétique croissant
                    tmp = i
                    For j = i + 1 To Nb
                        If Tableau(j).Nom_cmb < Tableau(tmp).Nom_cmb Then
                            tmp = j
                        End If
                    Next
                    Element(i) = Tableau(tmp)
                    Tableau(tmp) = Tableau(i)
                    Tableau(i) = Element(i)
                Next
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns "True" or "False", the form the configuration writer stores for every Boolean.
    ''' </summary>
    Public Function BooleantoString(ByVal b As Boolean) As String
        Return b.ToString
    End Function
#End Region

End Module
