' Reads and writes INI settings through the Windows ANSI profile-string functions, and saves one
' element of the Frames, Themes, Scraps or Scraps_filtres collections into a fixed section of a
' given file. The read functions fill a 32768-character buffer, while each save routine writes its
' element's fields one key at a time through ecrireINI.
Imports System.Text
Module ModINI

    ''' <summary>
    ''' The StringBuilder acts as the output buffer the API fills, and nSize caps how many
    ''' characters it may copy.
    ''' </summary>
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Int32, ByVal lpFileName As String) As Int32
    ''' <summary>
    ''' Windows creates the file and section if they do not yet exist when a value is written.
    ''' </summary>
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Int32

    ''' <summary>
    ''' A missing key or file gives an empty string, because the default passed to the API is
    ''' empty.
    ''' </summary>
    Public Function lireINI(ByVal fichier As String, ByVal Entete As String, ByVal Variable As String) As String

        Try
            ' Capacity matches the nSize passed below, so longer values come back truncated rather
            ' than overflowing.
            Dim strRet As New StringBuilder(32768)
            GetPrivateProfileString(Entete, Variable, "", strRet, 32768, fichier)
            lireINI = strRet.ToString

        Catch
            ' An exception gives Nothing, which callers can tell apart from the empty string
            ' returned for a missing key.
            lireINI = Nothing
        End Try

    End Function

    Public Function lireINI_DEF(ByVal fichier As String, ByVal Entete As String, ByVal Variable As String, ByVal Val_DEF As String) As String


        Try
            Dim strRet As New StringBuilder(32768)
            GetPrivateProfileString(Entete, Variable, "", strRet, 32768, fichier)

            ' In VB an empty string equals Nothing, so both a missing key and a key present with
            ' an empty value take this branch.
            If strRet.ToString = Nothing Then
                ' The default is written back so later reads find it, e.g. a missing key with
                ' Val_DEF "X" leaves "X" in the file and returns "X".
                ecrireINI(fichier, Entete, Variable, Val_DEF)
                Return Val_DEF
            Else
                lireINI_DEF = strRet.ToString
            End If

        Catch
            lireINI_DEF = Nothing
        End Try

    End Function

    Public Sub ecrireINI(ByVal fichier As String, ByVal entete As String, ByVal variable As String, ByVal valeur As String)
        ' The API's return value is discarded, so a failed write goes unreported.
        WritePrivateProfileString(entete, variable, valeur, fichier)
    End Sub

    ''' <summary>
    ''' Every key goes into the single "Frame" section, so a file holds one frame, and saving
    ''' another index to the same file overwrites it.
    ''' </summary>
    Public Sub Enregistrer_Paramètres_Frame(ByVal NomFichier As String, ByVal index As Integer)
        ecrireINI(NomFichier, "Frame", "E", BooleantoString(Frames(index).enable))
        ecrireINI(NomFichier, "Frame", "N", Frames(index).Nom)
        ecrireINI(NomFichier, "Frame", "C", Frames(index).C)
    End Sub

    ''' <summary>
    ''' Eleven keys plus the enable flag go into one "Theme" section, one theme per file.
    ''' </summary>
    Public Sub Enregistrer_Paramètres_Theme(ByVal NomFichier As String, ByVal index As Integer)
        ecrireINI(NomFichier, "Theme", "E", BooleantoString(Themes(index).enable))
        ecrireINI(NomFichier, "Theme", "N", Themes(index).Nom)
        ecrireINI(NomFichier, "Theme", "C", Themes(index).Cadre)
        ecrireINI(NomFichier, "Theme", "Img1_X", Themes(index).Img1_X)
        ecrireINI(NomFichier, "Theme", "Img1_Y", Themes(index).Img1_Y)
        ecrireINI(NomFichier, "Theme", "Img2_X", Themes(index).Img2_X)
        ecrireINI(NomFichier, "Theme", "Img2_Y", Themes(index).Img2_Y)
        ecrireINI(NomFichier, "Theme", "Img3_X", Themes(index).Img3_X)
        ecrireINI(NomFichier, "Theme", "Img3_Y", Themes(index).Img3_Y)
        ecrireINI(NomFichier, "Theme", "P1", Themes(index).P1)
        ecrireINI(NomFichier, "Theme", "P2", Themes(index).P2)
        ecrireINI(NomFichier, "Theme", "P3", Themes(index).P3)
        ecrireINI(NomFichier, "Theme", "R", Themes(index).Repertoire_Photo)
    End Sub

    Public Sub Enregistrer_Paramètres_Scrap(ByVal NomFichier As String, ByVal index As Integer)
        ecrireINI(NomFichier, "Scrap", "E", BooleantoString(Scraps(index).enable))
        ecrireINI(NomFichier, "Scrap", "N", Scraps(index).Nom)
        ecrireINI(NomFichier, "Scrap", "W", Scraps(index).Larg)
        ecrireINI(NomFichier, "Scrap", "H", Scraps(index).Haut)
        ecrireINI(NomFichier, "Scrap", "P", Scraps(index).Size)
        ecrireINI(NomFichier, "Scrap", "P2", Scraps(index).Ratio)
        ecrireINI(NomFichier, "Scrap", "X", Scraps(index).X)
        ecrireINI(NomFichier, "Scrap", "Y", Scraps(index).Y)
        ecrireINI(NomFichier, "Scrap", "R", Scraps(index).Repertoire_Photo)
    End Sub

    ''' <summary>
    ''' This writes into the "Scrap" section with the same E, N and R keys as
    ''' Enregistrer_Paramètres_Scrap, so saving both kinds to one file makes the later call
    ''' overwrite those keys.
    ''' </summary>
    Public Sub Enregistrer_Paramètres_Filtre(ByVal NomFichier As String, ByVal index As Integer)

        ecrireINI(NomFichier, "Scrap", "E", BooleantoString(Scraps_filtres(index).enable))
        ecrireINI(NomFichier, "Scrap", "F", BooleantoString(Scraps_filtres(index).filtre))
        ecrireINI(NomFichier, "Scrap", "N", Scraps_filtres(index).Nom)
        ecrireINI(NomFichier, "Scrap", "R", Scraps_filtres(index).Repertoire_Photo)

    End Sub

End Module
