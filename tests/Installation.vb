Imports System.Drawing

''' <summary>
''' A new install for one test, laid out by the program's own Repertoire_DEF under a new folder,
''' with the built program's folder (ImageMagick's stand-ins in App\) as exedir, and the desktop
''' stand-in recording into desktop.txt there. The texts are English, and the tray's timer stays
''' off, so that no change starts in the middle of a test.
''' </summary>
Module Installation
    Public ReadOnly Property Tray As Form3
        Get
            Return Global.ZWPMagick.My.MyProject.Forms.Form3
        End Get
    End Property

    Public Function Installer(ByVal photos As Integer, ByVal fonds As Integer) As String
        Dim dossier As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & "\"
        Dim programme As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "..", "..", "..", "src", "bin", "Debug")
        Directory.CreateDirectory(dossier)
        Tray.Actualiser_Affichage_Temps(False)
        exedir = Good_DIR(Path.GetFullPath(programme))
        repfond_TMP = dossier
        Fich_Config_Utilisateur = dossier & "ZWPM-Config.xml"
        Fich_Config_Wallpaper = dossier & "ZWPM-Wallpaper.xml"
        Fich_Config_Wallpaper_index = dossier & "ZWPM-Wallpaper-random.xml"
        Fich_Config_Images = dossier & "ZWPM-Pictures.xml"
        Fich_Config_Images_index = dossier & "ZWPM-Pictures-random.xml"
        Fich_Config_Effets = dossier & "ZWPM-Effets.xml"
        Environment.SetEnvironmentVariable("ZWPM_DESKTOP", dossier & "desktop.txt")
        Tray.Change_langue("en")
        Folder_FichConfINI = dossier
        Repertoire_DEF(dossier, dossier, True)
        For i As Integer = 1 To photos
            Image(ImagesFolder & "photo" & i & ".jpg", 400 + 40 * i, 300, Color.FromArgb(40 * i, 90, 160))
        Next
        For i As Integer = 1 To fonds
            Image(WallpapersFolder & "fond" & i & ".jpg", 640, 400, Color.FromArgb(200, 60 * i, 30))
        Next
        If photos > 0 Then Images_DEF(False)
        Return dossier
    End Function

    Public Sub Image(ByVal fichier As String, ByVal largeur As Integer, ByVal hauteur As Integer, ByVal couleur As Color)
        Using dessin As New Bitmap(largeur, hauteur)
            Graphics.FromImage(dessin).Clear(couleur)
            dessin.Save(fichier, Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    ' A theme in the default theme folder: its .ini, background, frame, one picture and preview.
    Public Function Theme() As String
        Dim dossier As String = ThemesFolder & "Noel\"
        Directory.CreateDirectory(dossier)
        File.WriteAllText(dossier & "noel.ini", "[Theme]" & vbLf & "E=True" & vbLf & "N=Noel" & vbLf & "C=10" & vbLf & "R=" & vbLf &
            "Img1_X=0" & vbLf & "Img1_Y=0" & vbLf & "Img2_X=0" & vbLf & "Img2_Y=0" & vbLf & "Img3_X=0" & vbLf & "Img3_Y=0" & vbLf &
            "P1=0" & vbLf & "P2=0" & vbLf & "P3=0" & vbLf)
        Image(dossier & "Fond.jpg", 640, 400, Color.Navy)
        Image(dossier & "Cadre.png", 400, 300, Color.White)
        Image(dossier & "Img1.png", 60, 60, Color.Red)
        Image(dossier & "screen.jpg", 100, 80, Color.Gray)
        Return dossier
    End Function

    ' Raises an event of a control or a timer (Click, Tick) as Windows Forms does.
    Public Sub Lever(ByVal objet As Object, ByVal evenement As String)
        objet.GetType().GetMethod("On" & evenement, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(objet, {EventArgs.Empty})
    End Sub

    ' Runs the queued steps of a step-by-step change, one a call, as the tray's timer does.
    Public Sub Etapes()
        Do While nb_change_fond_ecran > 0
            exec_prog()
        Loop
    End Sub

    ' The colour at the centre of a picture.
    Public Function Centre(ByVal fichier As String) As Drawing.Color
        Using dessin As New Bitmap(fichier)
            Return dessin.GetPixel(dessin.Width \ 2, dessin.Height \ 2)
        End Using
    End Function

    ' The files that the desktop stand-in was given, in order.
    Public Function Bureau(ByVal dossier As String) As String()
        If Not File.Exists(dossier & "desktop.txt") Then Return New String() {}
        Return File.ReadAllLines(dossier & "desktop.txt")
    End Function
End Module
