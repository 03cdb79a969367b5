' Builds desktop wallpaper images by running the ImageMagick tools convert.exe, composite.exe and
' mogrify.exe from the App folder, and by resizing some files in-process through two hidden
' PictureBoxes on Form6. The shared flag b_change_fond_ecran_update decides each tool call's path:
' when True the call runs at once and blocks, when False it is appended to the 1-based queue
' change_fond_ecran, and exec_prog later runs one entry per call, oldest first. Steps that read a
' file they have just produced force the flag to True, then restore it. The higher-level builders
' (frame, theme, scrap, filter, calendar) chain resizes and composites through fixed files in
' repfond_TMP, so the order of their calls matters.
Imports System.Math

Module ImageMagick

    ''' <summary>
    ''' Runs one queued tool call per invocation: the entry in slot 1 is the oldest, because the
    ''' enqueuers append at index nb_change_fond_ecran. When the count reaches zero the temporary
    ''' wallpaper is applied and b_Action_wallpaper is cleared, which ends the batch.
    ''' </summary>
    Public Sub exec_prog()
        Dim i As Integer

        Try
            ' Slot 0 is never used, so a count of 0 means the queue is empty and nothing is done.
            If nb_change_fond_ecran > 0 Then
                If change_fond_ecran(nb_change_fond_ecran).prog <> Nothing Then

                    ' The window is hidden because these are console tools. The call waits for
                    ' exit so that the next queued step can read this one's output file.
                    Dim myprocess As New Process
                    myprocess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    myprocess.StartInfo.FileName = change_fond_ecran(1).prog
                    myprocess.StartInfo.Arguments = change_fond_ecran(1).arguments

                    If System.IO.File.Exists(change_fond_ecran(1).prog) Then

                        Try
                            myprocess.Start()

                            ' Priority can only be set after Start, once the process exists.
                            ' niv_process 0 gives High, 2 gives BelowNormal, and 1 or any other
                            ' value gives Normal.
                            Select Case niv_process
                                Case 0 'hight
                                    myprocess.PriorityClass = ProcessPriorityClass.High
                                Case 1
                                    myprocess.PriorityClass = ProcessPriorityClass.Normal
                                Case 2
                                    myprocess.PriorityClass = ProcessPriorityClass.BelowNormal
                                Case Else
                                    myprocess.PriorityClass = ProcessPriorityClass.Normal
                            End Select

                            myprocess.WaitForExit()
                            myprocess.Close()
                        Catch ex As Exception
                            ' A tool that cannot start, or has already exited when its priority
                            ' is set, still leaves the queue below.
                            If b_debug Then Afficher_message(ex.Message)
                        End Try
                    Else
                        Afficher_message("Error : " & change_fond_ecran(1).prog)
                    End If

                    ' The remaining entries shift down one slot, so entry 2 becomes the next slot
                    ' 1. Example: with 3 queued, slots 2 and 3 move to 1 and 2.
                    For i = 1 To nb_change_fond_ecran - 1
                        change_fond_ecran(i) = change_fond_ecran(i + 1)
                    Next
                End If

                ' The count drops even when no program was stored, so an empty entry is still
                ' consumed and cannot block the queue.
                nb_change_fond_ecran -= 1

                ' ReDim Preserve trims the array to the new count, keeping slots 0 to
                ' nb_change_fond_ecran.
                ReDim Preserve change_fond_ecran(nb_change_fond_ecran)

                ' The wallpaper is set only after the last queued step has written its output.
                If nb_change_fond_ecran = 0 Then
                    Call SetWallpaper_temp()
                    b_Action_wallpaper = False
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs convert.exe with the given argument string, or queues it, depending on
    ''' b_change_fond_ecran_update. Nothing at all happens while ARRET_ZAPWALLPAPER is set.
    ''' </summary>
    Private Sub image_convert(ByVal arguments As String)
        Try
            If Not ARRET_ZAPWALLPAPER Then
                ' If the tool has already exited when PriorityClass is set below, the exception
                ' goes to the outer Catch, so WaitForExit and Close are skipped.
                If b_change_fond_ecran_update Then
                    Dim myprocess As New Process
                    myprocess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    myprocess.StartInfo.FileName = exedir & "App\convert.exe"
                    myprocess.StartInfo.Arguments = arguments

                    If System.IO.File.Exists(exedir & "App\convert.exe") Then

                        myprocess.Start()

                        Select Case niv_process
                            Case 0 'hight
                                myprocess.PriorityClass = ProcessPriorityClass.High
                            Case 1
                                myprocess.PriorityClass = ProcessPriorityClass.Normal
                            Case 2
                                myprocess.PriorityClass = ProcessPriorityClass.BelowNormal
                            Case Else
                                myprocess.PriorityClass = ProcessPriorityClass.Normal
                        End Select

                        myprocess.WaitForExit()
                        myprocess.Close()
                    Else
                        Afficher_message("Error : " & exedir & "App\convert.exe")
                    End If

                Else
                    ' Queued form: grow the array by one and store the full tool path and
                    ' arguments, so exec_prog needs no other context.
                    nb_change_fond_ecran += 1
                    ReDim Preserve change_fond_ecran(nb_change_fond_ecran)
                    change_fond_ecran(nb_change_fond_ecran).prog = exedir & "App\convert.exe"
                    change_fond_ecran(nb_change_fond_ecran).arguments = arguments
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as image_convert but ignores b_change_fond_ecran_update and always runs at once. It is
    ''' used where the output is read in-process right after.
    ''' </summary>
    Private Sub image_convert_now(ByVal arguments As String)
        Try
            If Not ARRET_ZAPWALLPAPER Then
                Dim myprocess As New Process
                myprocess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                myprocess.StartInfo.FileName = exedir & "App\convert.exe"
                myprocess.StartInfo.Arguments = arguments

                If System.IO.File.Exists(exedir & "App\convert.exe") Then

                    myprocess.Start()

                    Select Case niv_process
                        Case 0 'hight
                            myprocess.PriorityClass = ProcessPriorityClass.High
                        Case 1
                            myprocess.PriorityClass = ProcessPriorityClass.Normal
                        Case 2
                            myprocess.PriorityClass = ProcessPriorityClass.BelowNormal
                        Case Else
                            myprocess.PriorityClass = ProcessPriorityClass.Normal
                    End Select

                    myprocess.WaitForExit()
                    myprocess.Close()
                Else
                    Afficher_message("Error : " & exedir & "App\convert.exe")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' composite.exe counterpart of image_convert: it runs at once or is queued under the same
    ''' flag. The tool's argument order is overlay image, base image, output.
    ''' </summary>
    Private Sub image_composite(ByVal arguments As String)
        Try
            If Not ARRET_ZAPWALLPAPER Then
                If b_change_fond_ecran_update Then
                    Dim myprocess As New Process
                    myprocess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    myprocess.StartInfo.FileName = exedir & "App\composite.exe"
                    myprocess.StartInfo.Arguments = arguments

                    If System.IO.File.Exists(exedir & "App\composite.exe") Then

                        myprocess.Start()

                        Select Case niv_process
                            Case 0 'hight
                                myprocess.PriorityClass = ProcessPriorityClass.High
                            Case 1
                                myprocess.PriorityClass = ProcessPriorityClass.Normal
                            Case 2
                                myprocess.PriorityClass = ProcessPriorityClass.BelowNormal
                            Case Else
                                myprocess.PriorityClass = ProcessPriorityClass.Normal
                        End Select

                        myprocess.WaitForExit()
                        myprocess.Close()
                    Else
                        Afficher_message("Error : " & exedir & "App\composite.exe")
                    End If
                Else
                    nb_change_fond_ecran += 1
                    ReDim Preserve change_fond_ecran(nb_change_fond_ecran)
                    change_fond_ecran(nb_change_fond_ecran).prog = exedir & "App\composite.exe"
                    change_fond_ecran(nb_change_fond_ecran).arguments = arguments
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' mogrify.exe counterpart of image_convert, with the same run-or-queue rule.
    ''' </summary>
    Private Sub image_mogrify(ByVal arguments As String)
        Try
            If Not ARRET_ZAPWALLPAPER Then
                If b_change_fond_ecran_update Then
                    Dim myprocess As New Process
                    myprocess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    myprocess.StartInfo.FileName = exedir & "App\mogrify.exe"
                    myprocess.StartInfo.Arguments = arguments

                    If System.IO.File.Exists(exedir & "App\mogrify.exe") Then

                        myprocess.Start()

                        Select Case niv_process
                            Case 0 'hight
                                myprocess.PriorityClass = ProcessPriorityClass.High
                            Case 1
                                myprocess.PriorityClass = ProcessPriorityClass.Normal
                            Case 2
                                myprocess.PriorityClass = ProcessPriorityClass.BelowNormal
                            Case Else
                                myprocess.PriorityClass = ProcessPriorityClass.Normal
                        End Select

                        myprocess.WaitForExit()
                        myprocess.Close()
                    Else
                        Afficher_message("Error : " & exedir & "App\mogrify.exe")
                    End If
                Else
                    nb_change_fond_ecran += 1
                    ReDim Preserve change_fond_ecran(nb_change_fond_ecran)
                    change_fond_ecran(nb_change_fond_ecran).prog = exedir & "App\mogrify.exe"
                    change_fond_ecran(nb_change_fond_ecran).arguments = arguments
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' "-size WxH xc:transparent" makes a blank W by H canvas. PNG is used so that the alpha
    ''' channel survives, which JPEG cannot hold.
    ''' </summary>
    Public Sub Masque_transparent(ByVal W As Integer, ByVal H As Integer)
        image_convert("-size " & W & "x" & H & " xc:transparent " & Chr(34) & repfond_TMP & "MASK_transparent.png" & Chr(34))
    End Sub

    ''' <summary>
    ''' Black canvas saved as MASK_noir.jpg. Most builders below fall back to this file when a
    ''' background is missing.
    ''' </summary>
    Public Sub Masque_Noir(ByVal W As Integer, ByVal H As Integer)
        image_convert("-size " & W & "x" & H & " xc:black " & Chr(34) & repfond_TMP & "MASK_noir.jpg" & Chr(34))
    End Sub

    ''' <summary>
    ''' White canvas of W by H pixels, saved as MASK_blanc.jpg.
    ''' </summary>
    Public Sub Masque_blanc(ByVal W As Integer, ByVal H As Integer)
        image_convert("-size " & W & "x" & H & " xc:white " & Chr(34) & repfond_TMP & "MASK_blanc.jpg" & Chr(34))
    End Sub

    ''' <summary>
    ''' Converts to grayscale. The source and destination may be the same path, and several callers
    ''' overwrite in place this way.
    ''' </summary>
    Public Sub Noir_et_blanc(ByVal Source_path As String, ByVal Destination_path As String)
        image_convert(Chr(34) & Source_path & Chr(34) & " -colorspace Gray " & Chr(34) & Destination_path & Chr(34))
    End Sub

    ''' <summary>
    ''' The value is passed to -gamma as given, for example "1.2" brightens the mid-tones.
    ''' </summary>
    Public Sub Gamma(ByVal Source_path As String, ByVal Destination_path As String, ByVal value As String)
        image_convert(Chr(34) & Source_path & Chr(34) & " -gamma " & value & " " & Chr(34) & Destination_path & Chr(34))
    End Sub

    Public Sub Sepia(ByVal Source_path As String, ByVal Destination_path As String)
        image_convert(Chr(34) & Source_path & Chr(34) & " -sepia-tone 80%% " & Chr(34) & Destination_path & Chr(34))
    End Sub

    Public Sub Monochrome_image(ByVal Source_path As String, ByVal Destination_path As String)
        image_convert(Chr(34) & Source_path & Chr(34) & " -background None -monochrome " & Chr(34) & Destination_path & Chr(34))
    End Sub

    Public Sub Border1_image(ByVal Source_path As String, ByVal Destination_path As String)
        image_convert(Chr(34) & Source_path & Chr(34) & " -background black +raise 10 " & Chr(34) & Destination_path & Chr(34))
    End Sub

    ''' <summary>
    ''' Picks one of eight named ImageMagick colours for a border.
    ''' </summary>
    Public Function color_border_random() As String
        Dim cadre As String
        Dim rnd_val As Integer

        Dim hasard As New Random
        ' Random.Next excludes the upper bound, so 1 to 8 is returned and each Case maps to one
        ' colour.
        rnd_val = hasard.Next(1, 9)

        Select Case rnd_val
            Case 1
                cadre = "White"
            Case 2
                cadre = "Black"
            Case 3
                cadre = "Gray"
            Case 4
                cadre = "Red3"
            Case 5
                cadre = "Yellow3"
            Case 6
                cadre = "Blue3"
            Case 7
                cadre = "Pink3"
            Case 8
                cadre = "Green3"
            Case Else
                cadre = "White"
        End Select
        Return cadre
    End Function

    ''' <summary>
    ''' Adds a two-tone border without changing the image size, then may tilt the result.
    ''' </summary>
    Public Sub Border2_image(ByVal Source_path As String, ByVal Destination_path As String)
        Dim cadre As String

        ' Each -chop/-splice pair removes 9 pixel rows and columns at one corner and splices back
        ' 9 of background colour. Doing it at the top-left and then at SouthEast replaces a
        ' 9-pixel band on all four sides with white.
        cadre = "9x9+0+0"
        image_convert(Chr(34) & Source_path & Chr(34) & " -background white -chop " & cadre & " -splice " & cadre & " -gravity SouthEast -chop " & cadre & " -splice " & cadre & " +gravity " & Chr(34) & Destination_path & Chr(34))

        ' The same trick with 2 pixels in black, applied to the first pass's output. When queued,
        ' the entries run in this order, so the second step reads a finished first result.
        cadre = "2x2+0+0"
        image_convert(Chr(34) & Destination_path & Chr(34) & " -background black -chop " & cadre & " -splice " & cadre & " -gravity SouthEast -chop " & cadre & " -splice " & cadre & " +gravity " & Chr(34) & Destination_path & Chr(34))
        ' Rotate_image only acts when b_rotate_photo is set.
        Call Rotate_image(Destination_path)
    End Sub

    ''' <summary>
    ''' Fichier_source becomes the caption text under the polaroid-style image.
    ''' </summary>
    Public Sub Polaroid_image(ByVal Source_path As String, ByVal Destination_path As String, ByVal Fichier_source As String)
        image_convert("-caption " & Chr(34) & Fichier_source & Chr(34) & " " & Chr(34) & Source_path & Chr(34) & " -quality 100 -gravity center -background xc:transparent +polaroid " & Chr(34) & Destination_path & Chr(34))
    End Sub

    ''' <summary>
    ''' A black vignette darkens the edges. In 0x80 the radius is 0 and the blur sigma is 80.
    ''' </summary>
    Public Sub Vignette_image(ByVal Source_path As String, ByVal Destination_path As String)
        image_convert(Chr(34) & Source_path & Chr(34) & " -background Black -vignette 0x80 " & Chr(34) & Destination_path & Chr(34))
    End Sub

    ''' <summary>
    ''' The shaded image is then overwritten by Border2_image, so it gets the white-and-black border
    ''' and the optional tilt.
    ''' </summary>
    Public Sub Shade_image(ByVal Source_path As String, ByVal Destination_path As String, ByVal Fichier_source As String)
        image_convert(Chr(34) & Source_path & Chr(34) & " -shade 0x20 " & Chr(34) & Destination_path & Chr(34))
        Call Border2_image(Destination_path, Destination_path)
    End Sub

    ''' <summary>
    ''' Inverts the colours.
    ''' </summary>
    Public Sub Negative_image(ByVal Source_path As String, ByVal Destination_path As String)
        image_convert(Chr(34) & Source_path & Chr(34) & " -negate " & Chr(34) & Destination_path & Chr(34))
    End Sub

    ''' <summary>
    ''' The value is the -paint radius. Larger values give coarser oil strokes.
    ''' </summary>
    Public Sub OilPaint_image(ByVal Source_path As String, ByVal Destination_path As String, ByVal value As String)
        image_convert(Chr(34) & Source_path & Chr(34) & " -paint " & value & " " & Chr(34) & Destination_path & Chr(34))
    End Sub

    ''' <summary>
    ''' Adds a 5-pixel frame, splices 20 gray rows at the bottom and writes Fichier_source 5 pixels
    ''' above the bottom edge.
    ''' </summary>
    Public Sub Legende_image(ByVal Source_path As String, ByVal Destination_path As String, ByVal Fichier_source As String)
        image_convert(Chr(34) & Source_path & Chr(34) & " -frame 5 -gravity south -background gray -splice 0x20 -annotate +0+5 " & Chr(34) & Fichier_source & Chr(34) & " " & Chr(34) & Destination_path & Chr(34))

    End Sub

    ''' <summary>
    ''' Tilts the image in place by 3 to 7 degrees, alternating direction between calls through the
    ''' shared b_rotate flag. The transparent background fills the corners opened by the rotation.
    ''' </summary>
    Public Sub Rotate_image(ByVal Source_path As String)
        If b_rotate_photo Then
            Dim rnd_val As Integer
            Dim hasard As New Random
            Dim ValueRotate As String
            ' Example: with b_rotate True the call gives "-rotate +5" and clears the flag, so the
            ' next call gives a negative angle.
            If b_rotate Then
                b_rotate = False
                ' Next(3, 8) returns 3 to 7.
                rnd_val = hasard.Next(3, 8)
                ValueRotate = "-rotate +" & rnd_val
            Else
                b_rotate = True
                rnd_val = hasard.Next(3, 8)
                ValueRotate = "-rotate -" & rnd_val
            End If
            image_convert(Chr(34) & Source_path & Chr(34) & " -background transparent " & ValueRotate & " " & Chr(34) & Source_path & Chr(34))
        End If
    End Sub

    ''' <summary>
    ''' In ImageMagick, "-resize WxH" keeps the aspect ratio and fits the image inside the box.
    ''' Example: 1600x1200 into 1920x1080 gives 1440x1080.
    ''' </summary>
    Public Sub Image_resize(ByVal Source_path As String, ByVal W As Integer, ByVal H As Integer, ByVal DestinationPath As String)
        Dim command As String
        command = Chr(34) & Source_path & Chr(34) & " -resize " & W & "x" & H & " " & Chr(34) & DestinationPath & Chr(34)
        image_convert(command)
    End Sub

    ''' <summary>
    ''' Puts -size with W and H between the source and destination paths and runs or queues it
    ''' through image_convert.
    ''' </summary>
    Public Sub Photo_size(ByVal Source_path As String, ByVal W As Integer, ByVal H As Integer, ByVal DestinationPath As String)
        Dim command As String
        command = Chr(34) & Source_path & Chr(34) & " -size " & W & "x" & H & " " & Chr(34) & DestinationPath & Chr(34)
        image_convert(command)
    End Sub

    ''' <summary>
    ''' Turns a percentage string into a "WxH" box relative to the desktop. A non-numeric value uses
    ''' 60 percent.
    ''' </summary>
    Private Function Redimentionner(ByVal Resolution As String) As String
        Dim H As Integer
        Dim W As Integer
        Dim R As Integer
        ' Example: desktop 1920x1080 with "50" gives "960x540". A non-numeric value gives
        ' "1152x648". The results are rounded when assigned to Integer.
        If IsNumeric(Resolution) Then
            R = Resolution
            W = desktopW * R / 100
            H = desktopH * R / 100
        Else
            W = desktopW * 60 / 100
            H = desktopH * 60 / 100
        End If
        Redimentionner = W & "x" & H
    End Function

    ''' <summary>
    ''' Resizes into the percentage box built from the desktop size. With -background None the
    ''' output can keep transparency. This version may be queued.
    ''' </summary>
    Public Sub Redimentionner_Image_finale(ByVal Resolution As String, ByVal path_source As String, ByVal path_destination As String)
        Dim command As String
        Dim taille As String

        taille = Redimentionner(Resolution)

        command = Chr(34) & path_source & Chr(34) & " -background None -resize " & taille & " " & Chr(34) & path_destination & Chr(34)
        image_convert(command)
    End Sub

    ''' <summary>
    ''' Same as Redimentionner_Image_finale but always runs at once, through image_convert_now.
    ''' </summary>
    Public Sub Redimentionner_Image_now(ByVal Resolution As String, ByVal path_source As String, ByVal path_destination As String)
        Dim command As String
        Dim taille As String

        taille = Redimentionner(Resolution)

        command = Chr(34) & path_source & Chr(34) & " -background None -resize " & taille & " " & Chr(34) & path_destination & Chr(34)
        image_convert_now(command)
    End Sub

    ''' <summary>
    ''' Fits the image inside w by h, keeping its aspect ratio, with transparency allowed.
    ''' </summary>
    Public Sub Redimentionner_Photo(ByVal path_source As String, ByVal path_destination As String, ByVal w As Integer, ByVal h As Integer)
        Dim command As String
        command = Chr(34) & path_source & Chr(34) & " -background None -resize " & w & "x" & h & " " & Chr(34) & path_destination & Chr(34)
        image_convert(command)
    End Sub

    'Rempli l'image avec l'image de fond tout en gardant les proporsions de l'image
    Public Sub Deformer_Image(ByVal FichierSource As String, ByVal W As Integer, ByVal H As Integer, ByVal FichierDestination As String)
        ' DrawImage into a new W by H bitmap stretches the image to exactly that size. The
        ' proportions are kept only when the caller passes a proportional W and H, as
        ' Image_Fond_seule_sans_deformation does. The output is always saved as JPEG.
        Dim NewBmp As System.Drawing.Bitmap
        Dim OldBmp As System.Drawing.Bitmap
        Dim MyGraph As System.Drawing.Graphics

        Try
            ' PictureBox1 is only a hidden loader here. With AutoSize its size follows the loaded
            ' image, and Size_Image relies on the same behaviour.
            Form6.PictureBox1.Visible = False
            Form6.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
            ' Image.FromFile keeps the file locked until this image is disposed below, or in the
            ' Catch after an exception.
            Form6.PictureBox1.Image = System.Drawing.Image.FromFile(FichierSource)
            ' Copying into a separate Bitmap gives DrawImage a source apart from the image held by
            ' the control.
            OldBmp = New System.Drawing.Bitmap(Form6.PictureBox1.Image)
            NewBmp = New System.Drawing.Bitmap(W, H)

            MyGraph = System.Drawing.Graphics.FromImage(NewBmp)
            ' Disposing the Graphics before saving makes sure the drawing is complete when the
            ' bitmap is written.
            MyGraph.DrawImage(OldBmp, 0, 0, W, H)
            MyGraph.Dispose()
            OldBmp.Dispose()

            Form6.PictureBox2.Left = 5
            Form6.PictureBox2.Top = 5
            Form6.PictureBox2.SizeMode = PictureBoxSizeMode.StretchImage
            Form6.PictureBox2.Width = W
            Form6.PictureBox2.Height = H
            Form6.PictureBox2.Image = NewBmp
            ' The file is saved from PictureBox2's image, which is NewBmp itself.
            Form6.PictureBox2.Image.Save(FichierDestination, System.Drawing.Imaging.ImageFormat.Jpeg)

            ' Libere les ressources
            Form6.PictureBox1.Image.Dispose()
            ' Disposing NewBmp through PictureBox2 releases its memory. The control keeps the
            ' disposed reference until a later call replaces it.
            Form6.PictureBox2.Image.Dispose()
        Catch ex As Exception
            ' On failure the source image is released so that the file is no longer locked, and
            ' the error is shown.
            If Form6.PictureBox1.Image IsNot Nothing Then Form6.PictureBox1.Image.Dispose()
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Frames the photo with frame number num into Photo-cadre.png, then places that framed photo
    ''' on the current wallpaper, or on the black mask, and writes Destination_path.
    ''' </summary>
    Public Sub Wallpaper_Frame(ByVal Source_path As String, ByVal Destination_path As String, ByVal b_Fond_change As Boolean, ByVal num As Integer)

        Dim marge_Cadre As Integer
        Dim pourcentage As Integer
        Dim Fond_img As String = repfond_TMP & "Photo-cadre.png"
        Dim val_Frame As Frame

        If Not b_frames_rnd Then
            val_Frame = Frames(num)
        Else
            If b_Frame_rnd And b_frames_rnd Then
                val_Frame = Frames(num)
            Else
                val_Frame = Frames(num)
            End If
        End If
        With val_Frame
            ' The frame margin is .C scaled by ResolutionMAX_Frame plus 20 percent. Example: C =
            ' 40 and 60 give 40 * 80 / 100 = 32 pixels. When the resolution setting is not
            ' numeric, .C is used unscaled, and a non-numeric .C means no margin.
            If IsNumeric(.C) Then
                If IsNumeric(ResolutionMAX_Frame) Then
                    pourcentage = ResolutionMAX_Frame
                    marge_Cadre = Int(.C) * (pourcentage + 20) / 100
                Else
                    marge_Cadre = .C
                End If
            Else
                marge_Cadre = 0
            End If

            ' Image_Fond_Photo reads the framed photo's size in-process, so it is made at once.
            Dim b_update_avant As Boolean = b_change_fond_ecran_update
            b_change_fond_ecran_update = True
            Encadrer_Photo(Source_path, Fond_img, .Repertorie & .Fichier, marge_Cadre, b_RotateFrame, b_NB_Frame)
            b_change_fond_ecran_update = b_update_avant
        End With

        ' Rand_wallpapers is called before s_wallpaper is tested below, so the existence check
        ' runs after that call.
        If b_Fond_change Then
            Rand_wallpapers()
        End If

        ' If the wallpaper file is missing, the black mask is the background. Image_Fond_Photo
        ' makes the mask itself if it does not exist either.
        If System.IO.File.Exists(s_wallpaper) Then
            Image_Fond_Photo(Fond_img, Destination_path, s_wallpaper)
        Else
            Image_Fond_Photo(Fond_img, Destination_path, repfond_TMP & "MASK_noir.jpg")
        End If
    End Sub

    ''' <summary>
    ''' Makes pure black pixels (#000000) transparent. Redimentionner_Cadre uses this on the resized
    ''' frame, so only exact black turns clear.
    ''' </summary>
    Public Sub create_image_GIF_frame(ByVal source As String, ByVal destination As String)
        image_convert(" -transparent " & Chr(34) & "#000000" & Chr(34) & " " & Chr(34) & source & Chr(34) & " " & Chr(34) & destination & Chr(34))
    End Sub

    ''' <summary>
    ''' Stretches an image to the "WxH" string in Size and saves it as PNG, so the alpha channel is
    ''' kept, unlike Deformer_Image's JPEG. Any error, including a malformed Size, is swallowed and
    ''' leaves the destination unwritten.
    ''' </summary>
    Private Sub InitializePictureBox(ByVal FichierSource As String, ByVal Size As String, ByVal FichierDestination As String)
        Dim NewBmp As System.Drawing.Bitmap
        Dim OldBmp As System.Drawing.Bitmap
        Dim MyGraph As System.Drawing.Graphics

        Try
            Form6.PictureBox1.Visible = False
            Form6.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
            Form6.PictureBox1.Image = System.Drawing.Image.FromFile(FichierSource)

            ' Size must be "WxH", the form returned by Size_Image and built by the callers.
            ' Example: "800x600" gives W = 800 and H = 600.
            Dim dimensions As String() = Split(Size, "x")
            Dim H As Integer
            Dim W As Integer

            W = dimensions(0)
            H = dimensions(1)
            OldBmp = New System.Drawing.Bitmap(Form6.PictureBox1.Image)

            ' A new Bitmap starts fully transparent, so transparent parts of the source stay
            ' transparent when drawn.
            NewBmp = New System.Drawing.Bitmap(W, H)

            MyGraph = System.Drawing.Graphics.FromImage(NewBmp)
            MyGraph.DrawImage(OldBmp, 0, 0, W, H)
            MyGraph.Dispose()
            OldBmp.Dispose()

            Form6.PictureBox2.Left = 5
            Form6.PictureBox2.Top = 5
            Form6.PictureBox2.SizeMode = PictureBoxSizeMode.StretchImage
            Form6.PictureBox2.Width = W
            Form6.PictureBox2.Height = H
            Form6.PictureBox2.Image = NewBmp

            ' PNG output keeps the transparency that create_image_GIF_frame and the composites
            ' rely on.
            Form6.PictureBox2.Image.Save(FichierDestination, System.Drawing.Imaging.ImageFormat.Png)

            OldBmp = Nothing
            NewBmp = Nothing

            ' Libere les ressources
            Form6.PictureBox1.Image.Dispose()
            Form6.PictureBox2.Image.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fits a frame image to an exact size while keeping its own black parts opaque. Recolour,
    ''' stretch in-process, then clear pure black.
    ''' </summary>
    Public Sub Redimentionner_Cadre(ByVal path_source As String, ByVal Size As String, ByVal path_destination As String)
        Dim command As String
        Dim cadre As String = repfond_TMP & "Cadre-resize-temp.png"

        ' Pure black is recoloured to #010101 first, so the later step that clears #000000 leaves
        ' the frame's own black areas opaque. It runs at once because InitializePictureBox reads
        ' this file next.
        command = Chr(34) & path_source & Chr(34) & " -fill #010101 -opaque black " & Chr(34) & cadre & Chr(34)
        image_convert_now(command)

        ' The frame is stretched to exactly Size, not fitted, so it matches the photo's pixel size
        ' for the centred composite.
        Call InitializePictureBox(cadre, Size, path_destination)

        ' The clearing runs through image_convert, so it may be queued. It overwrites the
        ' stretched frame in place.
        Call create_image_GIF_frame(path_destination, path_destination)
    End Sub

    ''' <summary>
    ''' Returns "WxH" in pixels, for example "1920x1080". It returns Nothing if the file is missing
    ''' or cannot be loaded. Callers split the result on "x".
    ''' </summary>
    Public Function Size_Image(ByVal FichierSource As String) As String
        Dim H As Integer
        Dim W As Integer

        Try
            If System.IO.File.Exists(FichierSource) Then
                Form6.PictureBox1.Visible = False
                ' AutoSize makes the hidden control take the image's pixel size, which is read
                ' back as the image size.
                Form6.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
                Form6.PictureBox1.Image = System.Drawing.Image.FromFile(FichierSource)

                ' The image is disposed right after reading, so the file is not left locked for
                ' the tools that write it next.
                W = Form6.PictureBox1.Width
                H = Form6.PictureBox1.Height
                Form6.PictureBox1.Image.Dispose()

                Size_Image = W & "x" & H
            Else
                Size_Image = Nothing
            End If
        Catch ex As Exception
            Size_Image = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Frames a photo: the frame is fitted to the photo's size, the photo is shrunk by C pixels and
    ''' centred back onto its original canvas, and the frame is laid over it. The photo file
    ''' Source_path is overwritten in place. The callers shown force immediate runs, because
    ''' Size_Image reads files in-process.
    ''' </summary>
    Public Sub Encadrer_Photo(ByVal Source_path As String, ByVal Destination_path As String, ByVal cadre As String, ByVal C As Integer, ByVal b_rotation As Boolean, ByVal b_NB As Boolean)
        Dim Size As String
        Dim Fond_img As String = repfond_TMP & "Cadre-resize.png"
        Dim H, W As Integer

        ' The photo's size decides the frame's size, so the frame always matches the photo
        ' exactly.
        Size = Size_Image(Source_path)

        Call Redimentionner_Cadre(cadre, Size, Fond_img)

        ' Example: an 800x600 photo with C = 32 is fitted inside 768x568, then extended back to
        ' 800x600. This leaves a transparent band that the frame covers.
        Dim dimensions As String() = Split(Size, "x")
        W = dimensions(0) - C
        H = dimensions(1) - C

        ' -extent with gravity center pads the fitted photo to the full size, and the None
        ' background makes the padding transparent.
        image_convert(Chr(34) & Source_path & Chr(34) & " -background None -resize " & W & "x" & H & " -gravity center -extent " & dimensions(0) & "x" & dimensions(1) & " " & Chr(34) & Source_path & Chr(34))

        If b_NB Then
            Call Noir_et_blanc(Source_path, Source_path)
        End If

        ' The resized frame is the overlay and the photo is the base, so the frame is drawn on top
        ' of the photo.
        image_composite("-gravity center " & Chr(34) & Fond_img & Chr(34) & " " & Chr(34) & Source_path & Chr(34) & " " & Chr(34) & Destination_path & Chr(34))

        ' The tilt is applied to the finished framed image, never to the bare photo.
        If b_rotation Then
            Call Rotate_image(Destination_path)
        End If
    End Sub

    ''' <summary>
    ''' Builds a themed wallpaper in Destination_path. It prepares the background, frames
    ''' Photo-resize.png, places up to three decoration images around the framed photo, and stacks
    ''' layers in the order background, decorations with P = 0, frame and photo, decorations with P
    ''' = 1. The num argument selects the theme from Themes or Themes_rnd.
    ''' </summary>
    Public Sub Creer_Theme(ByVal Destination_path As String, ByVal num As Integer)


        ' Creer_Theme reads files it has just produced (Fond_img, Photo_gif1..3) with
        ' Image.FromFile, so the conversions must run at once. The flag is saved here, forced to
        ' True before the first conversion and put back once the decorations under the frame are
        ' placed.
        Dim b_update_avant As Boolean = b_change_fond_ecran_update

        Dim marge_Cadre As Integer

        Dim P1_t As Boolean = False
        Dim P2_t As Boolean = False
        Dim P3_t As Boolean = False
        Dim Fond_img As String = repfond_TMP & "Photo-cadre.png"
        Dim Fond_img2 As String = repfond_TMP & "Fond-resize.jpg"
        Dim Photo_img As String = repfond_TMP & "Photo-resize.png"
        Dim Photo_gif1 As String = repfond_TMP & "img1.gif"
        Dim Photo_gif2 As String = repfond_TMP & "img2.gif"
        Dim Photo_gif3 As String = repfond_TMP & "img3.gif"
        Dim pourcentage As Integer
        Dim Val_Theme As Theme


        ' The screen size is read again on each call, so the layout follows the current primary
        ' screen.
        desktopW = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        desktopH = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

        ' Themes_rnd is used only when both random flags are set. Otherwise the theme comes from
        ' Themes.
        If Not b_themes_rnd Then
            Val_Theme = Themes(num)
        Else
            If b_Theme_rnd And b_themes_rnd Then
                Val_Theme = Themes_rnd(num)
            Else
                Val_Theme = Themes(num)
            End If
        End If

        With Val_Theme
            Dim Fond_Photo As String = .Repertoire & "Fond.jpg"
            Dim Cadre As String = .Repertoire & "Cadre.gif"

            Dim photo1 As String = .Repertoire & "Img1.gif"
            Dim photo2 As String = .Repertoire & "Img2.gif"
            Dim photo3 As String = .Repertoire & "Img3.gif"

            ' A PNG frame or decoration in the theme folder takes priority over the GIF. When the
            ' PNG is used, the temporary output uses .png too, so the resized copy keeps the PNG
            ' format.
            If System.IO.File.Exists(.Repertoire & "Cadre.png") Then
                Cadre = .Repertoire & "Cadre.png"
            End If

            If System.IO.File.Exists(.Repertoire & "Img1.png") Then
                photo1 = .Repertoire & "Img1.png"
                Photo_gif1 = repfond_TMP & "img1.png"
            End If

            If System.IO.File.Exists(.Repertoire & "Img2.png") Then
                photo2 = .Repertoire & "Img2.png"
                Photo_gif2 = repfond_TMP & "img2.png"
            End If

            If System.IO.File.Exists(.Repertoire & "Img3.png") Then
                photo3 = .Repertoire & "Img3.png"
                Photo_gif3 = repfond_TMP & "img3.png"
            End If

            b_change_fond_ecran_update = True

            ' A missing Fond.jpg gives a background built from the black mask through
            ' Image_Fond_seule, which also applies the wallpaper filters. Fond.jpg itself is
            ' stretched to the exact desktop size.
            If System.IO.File.Exists(Fond_Photo) Then
                Deformer_Image(Fond_Photo, desktopW, desktopH, Fond_img2)
            Else
                Image_Fond_seule(repfond_TMP & "MASK_noir.jpg", Fond_img2)
            End If

            ' The theme margin is .Cadre scaled by ResolutionMAX_Theme, with no extra 20 percent
            ' here. Example: Cadre 50 at 80 gives 40 pixels.
            If CInt(.Cadre) > 0 Then
                If IsNumeric(ResolutionMAX_Theme) Then
                    pourcentage = ResolutionMAX_Theme
                    marge_Cadre = CInt(.Cadre) * pourcentage / 100
                Else
                    marge_Cadre = .Cadre
                End If
            Else
                marge_Cadre = 0
            End If

            ' The framed photo goes to Photo-cadre.png and is never rotated here, so its measured
            ' size below is the size that gets composited.
            Call Encadrer_Photo(Photo_img, Fond_img, Cadre, marge_Cadre, False, b_NB_theme)

            ' The framed photo's size is needed to place the decorations on its corners.
            Dim image As System.Drawing.Image = System.Drawing.Image.FromFile(Fond_img)
            Dim w1_maxbg, h1_maxbg, w1_bg, h1_bg, PW1_bg, PH1_bg As Integer
            Dim w2_maxbg, h2_maxbg, PW2_bg, PH2_bg As Integer
            Dim w3_maxbg, h3_maxbg, PW3_bg, PH3_bg As Integer

            w1_bg = image.Width
            h1_bg = image.Height
            image.Dispose()

            ' Decorations and their offsets are scaled by ResolutionMAX_Theme plus 20 percent, or
            ' kept at 100 percent when the setting is not numeric. Example: 60 gives 80 percent.
            If IsNumeric(ResolutionMAX_Theme) Then
                pourcentage = ResolutionMAX_Theme
                pourcentage = pourcentage + 20
            Else
                pourcentage = 100
            End If

            If System.IO.File.Exists(photo1) Then

                Dim image_p1 As System.Drawing.Image = System.Drawing.Image.FromFile(photo1)

                ' The decoration's own size times pourcentage is the box for the resize, so it is
                ' scaled down or up with its proportions kept.
                Call Image_resize(photo1, image_p1.Width * pourcentage / 100, image_p1.Height * pourcentage / 100, Photo_gif1)
                image_p1.Dispose()

                Dim image_g1 As System.Drawing.Image = System.Drawing.Image.FromFile(Photo_gif1)
                ' The negative half-size shifts the decoration so that its centre, not its corner,
                ' lands on the anchor point.
                PW1_bg = -Int(image_g1.Width / 2)
                PH1_bg = -Int(image_g1.Height / 2)
                image_g1.Dispose()

                ' Decoration 1 is centred on the framed photo's top-left corner, then offset by
                ' Img1_X and Img1_Y. Example: desktop 1920x1080, framed 1000x700, decoration
                ' 200x100, offset 10 at 100 percent: x = 960 - 500 - 100 + 10 = 370, y = 540 - 350
                ' - 50 = 140.
                w1_maxbg = desktopW / 2 - w1_bg / 2 + PW1_bg + .Img1_X * pourcentage / 100
                h1_maxbg = desktopH / 2 - h1_bg / 2 + PH1_bg + .Img1_Y * pourcentage / 100

                ' P = 0 puts the decoration under the frame, P = 1 adds it after the frame, below.
                If .P1 = 0 Then
                    Call Theme_Ajouter_Image(Photo_gif1, Fond_img2, Destination_path, True, w1_maxbg, h1_maxbg)
                    P1_t = True
                End If
            End If

            If System.IO.File.Exists(photo2) Then
                Dim image_p2 As System.Drawing.Image = System.Drawing.Image.FromFile(photo2)
                Call Image_resize(photo2, image_p2.Width * pourcentage / 100, image_p2.Height * pourcentage / 100, Photo_gif2)
                image_p2.Dispose()

                Dim image_g2 As System.Drawing.Image = System.Drawing.Image.FromFile(Photo_gif2)
                PW2_bg = -Int(image_g2.Width / 2)
                PH2_bg = -Int(image_g2.Height / 2)
                image_g2.Dispose()

                ' Decoration 2 is anchored on the framed photo's top-right corner, using + w1_bg /
                ' 2.
                w2_maxbg = desktopW / 2 + w1_bg / 2 + PW2_bg + .Img2_X * pourcentage / 100
                h2_maxbg = desktopH / 2 - h1_bg / 2 + PH2_bg + .Img2_Y * pourcentage / 100

                If .P2 = 0 Then

                    ' Once an earlier decoration has written Destination_path, the next one builds
                    ' on it. Otherwise it starts from the clean background Fond_img2.
                    If P1_t Then
                        Call Theme_Ajouter_Image(Photo_gif2, Destination_path, Destination_path, True, w2_maxbg, h2_maxbg)
                    Else
                        Call Theme_Ajouter_Image(Photo_gif2, Fond_img2, Destination_path, True, w2_maxbg, h2_maxbg)
                    End If
                    P2_t = True
                End If
            End If

            If System.IO.File.Exists(photo3) Then
                Dim image_p3 As System.Drawing.Image = System.Drawing.Image.FromFile(photo3)
                Call Image_resize(photo3, image_p3.Width * pourcentage / 100, image_p3.Height * pourcentage / 100, Photo_gif3)
                image_p3.Dispose()

                Dim image_g3 As System.Drawing.Image = System.Drawing.Image.FromFile(Photo_gif3)
                PW3_bg = -Int(image_g3.Width / 2)
                PH3_bg = -Int(image_g3.Height / 2)
                image_g3.Dispose()

                ' Decoration 3 is anchored on the middle of the framed photo's bottom edge:
                ' horizontally centred, plus h1_bg / 2 vertically.
                w3_maxbg = desktopW / 2 + PW3_bg + .Img3_X * pourcentage / 100
                h3_maxbg = desktopH / 2 + h1_bg / 2 + PH3_bg + .Img3_Y * pourcentage / 100

                If .P3 = 0 Then
                    If P1_t Or P2_t Then
                        Call Theme_Ajouter_Image(Photo_gif3, Destination_path, Destination_path, True, w3_maxbg, h3_maxbg)
                    Else
                        Call Theme_Ajouter_Image(Photo_gif3, Fond_img2, Destination_path, True, w3_maxbg, h3_maxbg)
                    End If
                    P3_t = True
                End If
            End If

            ' From here on the conversions may be queued again. The files that had to be read
            ' in-process are all made by this point.
            b_change_fond_ecran_update = b_update_avant

            ' The framed photo is centred over whatever layer exists so far: Destination_path if
            ' any decoration was placed under it, otherwise the plain background.
            If P1_t Or P2_t Or P3_t Then
                Call Theme_Ajouter_Cadre(Fond_img, Destination_path, Destination_path)
            Else
                Call Theme_Ajouter_Cadre(Fond_img, Fond_img2, Destination_path)
            End If

            ' Decorations with P = 1 go on top of the frame and reuse the positions computed
            ' above. A P value other than 0 or 1 places nothing.
            If System.IO.File.Exists(photo1) Then
                If .P1 = 1 Then
                    Call Theme_Ajouter_Image(Photo_gif1, Destination_path, Destination_path, True, w1_maxbg, h1_maxbg)
                End If
            End If

            If System.IO.File.Exists(photo2) Then
                If .P2 = 1 Then
                    Call Theme_Ajouter_Image(Photo_gif2, Destination_path, Destination_path, True, w2_maxbg, h2_maxbg)
                End If
            End If

            If System.IO.File.Exists(photo3) Then
                If .P3 = 1 Then
                    Call Theme_Ajouter_Image(Photo_gif3, Destination_path, Destination_path, True, w3_maxbg, h3_maxbg)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Centres the overlay image on Source_path and writes Destination_path. Nothing is done when
    ''' the overlay file is missing.
    ''' </summary>
    Private Sub Theme_Ajouter_Cadre(ByVal Image As String, ByVal Source_path As String, ByVal Destination_path As String)
        If System.IO.File.Exists(Image) Then
            image_composite("-gravity center " & Chr(34) & Image & Chr(34) & " " & Chr(34) & Source_path & Chr(34) & " " & Chr(34) & Destination_path & Chr(34))
        End If
    End Sub

    ''' <summary>
    ''' Places fichier_image with its top-left corner at (W, H) on Source_path, through composite
    ''' -geometry.
    ''' </summary>
    Private Sub Theme_Ajouter_Image(ByVal fichier_image As String, ByVal Source_path As String, ByVal Destination_path As String, ByVal b_resize As Boolean, ByVal W As Integer, ByVal H As Integer)
        If System.IO.File.Exists(fichier_image) Then
            ' The offset string always starts with "+", so W and H are used as pixel positions
            ' from the top-left.
            image_composite("-geometry +" & W & "+" & H & " " & Chr(34) & fichier_image & Chr(34) & " " & Chr(34) & Source_path & Chr(34) & " " & Chr(34) & Destination_path & Chr(34))
        End If
    End Sub

    ''' <summary>
    ''' Builds a background: stretched to the desktop or fitted by aspect ratio, then optional
    ''' filters applied in place in a fixed order: gamma, grayscale, oil paint, negate.
    ''' </summary>
    Public Sub Image_Fond_seule(ByVal Image_Fond As String, ByVal Destination_path As String)
        If b_Stretch_wallpaper Then
            Call Deformer_Image(Image_Fond, desktopW, desktopH, Destination_path)
        Else
            Call Image_Fond_seule_sans_deformation(Image_Fond, Destination_path)
        End If

        ' Each filter reads and overwrites Destination_path. When queued, they run in this same
        ' order, each on the previous result.
        If b_Filtre_GA_wallpaper Then
            Call Gamma(Destination_path, Destination_path, val_gamma)
        End If

        If b_Filtre_NB_wallpaper Then
            Call Noir_et_blanc(Destination_path, Destination_path)
        End If

        If b_Filtre_OP_wallpaper Then
            Call OilPaint_image(Destination_path, Destination_path, val_oil)
        End If

        If b_Filtre_NE_wallpaper Then
            Call Negative_image(Destination_path, Destination_path)
        End If

    End Sub
    ''' <summary>
    ''' Sizes the image from its aspect ratio, then hands the computed size to Deformer_Image, so
    ''' the image is scaled without distortion. Nothing happens when the file is missing.
    ''' </summary>
    Public Sub Image_Fond_seule_sans_deformation(ByVal Image_Fond As String, ByVal Destination_path As String)

        If System.IO.File.Exists(Image_Fond) Then
            Dim FR As Double
            Dim Rimage As Double
            Dim h2 As Integer
            Dim w2 As Integer

            ' The source's width and height are read, then the image is released at once so that
            ' the file is not locked for Deformer_Image.
            With System.Drawing.Image.FromFile(Image_Fond)
                Dim h As Integer = .Height
                Dim w As Integer = .Width
                .Dispose()

                'si la taille de la largeur de l'image est plus grande que la taille de la hauteur
                'alors il faut verifier si la largeur de l'image dépasse la largeur du bureau
                'si la largeur dépasse, il faut re calculer les dimentions, car la largeur sera représenté par
                'la largeur du bureau, et par conséquent, la hauteur va dépasser la hateur du bureau ensuite
                'appliquer les dimentions pour redimentionner par rapport a la hauteur du bureau avec ratio_image2 les dimentions de la largeur


                If w < h Then
                    ' A portrait image matches the desktop height. Example: 1000x1500 on 1920x1080
                    ' gives 720x1080, narrower than the screen.
                    h2 = desktopH
                    w2 = h2 * w / h
                Else
                    ' A landscape or square image is compared with the screen's aspect ratio, so
                    ' that it covers the whole desktop, with the excess on one axis.
                    FR = desktopW / desktopH
                    Rimage = w / h
                    ' Example on 1920x1080, where FR is about 1.78: 3000x1000 has ratio 3, so it
                    ' becomes 3240x1080; 1600x1200 has ratio 1.33, so it becomes 1920x1440.
                    If Rimage > FR Then
                        h2 = desktopH
                        w2 = h2 * w / h
                    Else
                        w2 = desktopW
                        h2 = w2 * h / w
                    End If
                End If
            End With
            Call Deformer_Image(Image_Fond, w2, h2, Destination_path)
        End If
    End Sub


    ''' <summary>
    ''' Puts a photo on a background at a corner, the centre or a random spot, and writes
    ''' Destination_path. The background is built as Fond-resize.jpg, which may be larger than the
    ''' desktop. Positions are computed inside the desktop-sized window centred on it.
    ''' </summary>
    Public Sub Image_Fond_Photo(ByVal Source_path As String, ByVal Destination_path As String, ByVal Image_Fond As String)

        If System.IO.File.Exists(Source_path) Then
            Dim conv_pos As Integer
            Dim hasard As New Random
            Dim Fond_img As String = repfond_TMP & "Fond-resize.jpg"
            Dim Size_PhotoFond As String
            Dim Size_Photo As String

            ' Fallback chain: the given background, then MASK_noir.jpg, then a new desktop-sized
            ' black mask.
            If Not System.IO.File.Exists(Image_Fond) Then
                Image_Fond = repfond_TMP & "MASK_noir.jpg"
                If Not System.IO.File.Exists(Image_Fond) Then
                    ' The background is built from the mask in-process below, so it is made at once.
                    Dim b_update_avant As Boolean = b_change_fond_ecran_update
                    b_change_fond_ecran_update = True
                    Masque_Noir(desktopW, desktopH)
                    b_change_fond_ecran_update = b_update_avant
                End If
            End If

            'Création de l'image du fond
            Call Image_Fond_seule(Image_Fond, Fond_img)

            Dim W_Fond As Integer
            Dim H_Fond As Integer
            Dim W_Fond_E As Integer
            Dim H_Fond_E As Integer

            ' The built background is measured in-process. The splits below expect the "WxH" form
            ' from Size_Image.
            Size_PhotoFond = Size_Image(Fond_img)

            Dim l() As String = Split(Size_PhotoFond, "x")
            W_Fond = l(0)
            H_Fond = l(1)

            ' W_Fond_E and H_Fond_E are how far the background exceeds the desktop, clamped at
            ' zero. Half of each is the offset of the centred desktop window.
            W_Fond_E = W_Fond - desktopW
            If W_Fond_E < 0 Then
                W_Fond_E = 0
            End If
            H_Fond_E = H_Fond - desktopH
            If H_Fond_E < 0 Then
                H_Fond_E = 0
            End If
            'Création de l'image du fond terminé


            Size_Photo = Size_Image(Source_path)

            Dim l1() As String = Split(Size_Photo, "x")

            Dim W As Integer
            Dim H As Integer

            W = l1(0)
            H = l1(1)

            Dim pos_Y As String
            Dim pos_X As String

            ' Emplacement_Photo 0 picks a random spot from 1 to 5, since Next excludes 6. Any
            ' other value is used directly, and values outside 1 to 5 fall to the centre case.
            If Emplacement_Photo = 0 Then
                conv_pos = hasard.Next(1, 6)
            Else
                conv_pos = Emplacement_Photo
            End If

            'calacul de la position de l'image par rapport au fond de l'image
            Select Case conv_pos
                ' Cases 1 to 5 are top-left, top-right, centre, bottom-left and bottom-right.
                ' Screen_X_Pos and Screen_Y_Pos are margins from the window edges.
                Case 1
                    'haut gauche
                    If Int(W_Fond - desktopW) > 0 Then
                        pos_X = "+" & Int(W_Fond_E / 2 + Screen_X_Pos)
                    Else
                        pos_X = "+" & Screen_X_Pos
                    End If

                    If Int(H_Fond - desktopH) > 0 Then
                        pos_Y = "+" & Int(H_Fond_E / 2 + Screen_Y_Pos)
                    Else
                        pos_Y = "+" & Screen_Y_Pos
                    End If
                Case 2
                    'haut droit
                    If Int(W_Fond - desktopW) > 0 Then
                        ' Example: a 2000-wide background on a 1920 desktop gives W_Fond_E = 80. A
                        ' 600-wide photo with margin 20 gets x = 40 + 1920 - 600 - 20 = 1340.
                        pos_X = "+" & Int(W_Fond_E / 2 + desktopW - W - Screen_X_Pos)
                    Else
                        pos_X = "+" & Int(desktopW - W - Screen_X_Pos)
                    End If

                    If Int(H_Fond - desktopH) > 0 Then
                        pos_Y = "+" & Int(H_Fond_E / 2 + Screen_Y_Pos)
                    Else
                        pos_Y = "+" & Screen_Y_Pos
                    End If
                Case 3
                    'centre
                    If Int(W_Fond - desktopW) > 0 Then
                        pos_X = "+" & Int(W_Fond_E / 2 + desktopW / 2 - W / 2)
                    Else
                        pos_X = "+" & Int(desktopW / 2 - W / 2)
                    End If

                    If Int(H_Fond - desktopH) > 0 Then
                        pos_Y = "+" & Int(H_Fond_E / 2 + desktopH / 2 - H / 2)
                    Else
                        pos_Y = "+" & Int(desktopH / 2 - H / 2)
                    End If
                Case 4
                    'bas gauche
                    If Int(W_Fond - desktopW) > 0 Then
                        pos_X = "+" & Int(W_Fond_E / 2 + Screen_X_Pos)
                    Else
                        pos_X = "+" & Screen_X_Pos
                    End If

                    If Int(H_Fond - desktopH) > 0 Then
                        pos_Y = "+" & Int(H_Fond_E / 2 + desktopH - H - Screen_Y_Pos)
                    Else
                        pos_Y = "+" & Int(desktopH - H - Screen_Y_Pos)
                    End If
                Case 5
                    'bas droit
                    If Int(W_Fond - desktopW) > 0 Then
                        pos_X = "+" & Int(W_Fond_E / 2 + desktopW - W - Screen_X_Pos)
                    Else
                        pos_X = "+" & Int(desktopW - W - Screen_X_Pos)
                    End If

                    If Int(H_Fond - desktopH) > 0 Then
                        pos_Y = "+" & Int(H_Fond_E / 2 + desktopH - H - Screen_Y_Pos)
                    Else
                        pos_Y = "+" & Int(desktopH - H - Screen_Y_Pos)
                    End If
                Case Else
                    'centre
                    If Int(W_Fond - desktopW) > 0 Then
                        pos_X = "+" & Int(W_Fond_E / 2 + desktopW / 2 - W / 2)
                    Else
                        pos_X = "+" & Int(desktopW / 2 - W / 2)
                    End If

                    If Int(H_Fond - desktopH) > 0 Then
                        pos_Y = "+" & Int(H_Fond_E / 2 + desktopH / 2 - H / 2)
                    Else
                        pos_Y = "+" & Int(desktopH / 2 - H / 2)
                    End If
            End Select

            'on vérifie que la photo ne sort pas de l'image de Fond
            If CInt(Mid(pos_X, 2)) < Int(W_Fond_E / 2) Or CInt(Mid(pos_X, 2)) + W > Int(W_Fond_E / 2) + desktopW Then
                ' If the photo leaves the desktop-sized window centred on the background on
                ' either side, that axis is recentred on that window.
                pos_X = "+" & Int(W_Fond_E / 2 + desktopW / 2 - W / 2)
            End If

            ' The same containment check as for X. Example: a 1200-high photo on a 1080 desktop
            ' cannot fit, so it is centred and overhangs equally top and bottom.
            If CInt(Mid(pos_Y, 2)) < Int(H_Fond_E / 2) Or CInt(Mid(pos_Y, 2)) + H > Int(H_Fond_E / 2) + desktopH Then
                pos_Y = "+" & Int(H_Fond_E / 2 + desktopH / 2 - H / 2)
            End If

            'création de l'image finale
            image_composite("-geometry " & pos_X & pos_Y & " " & Chr(34) & Source_path & Chr(34) & " " & Chr(34) & Fond_img & Chr(34) & " " & Chr(34) & Destination_path & Chr(34))

        End If

    End Sub

    ''' <summary>
    ''' Returns a random index among the effects whose enable flag is set, with equal chance for
    ''' each. When none is enabled it returns 0.
    ''' </summary>
    Public Function enable_index_Effet() As Integer
        Dim num_value As Integer
        Dim list_num() As Integer
        Try
            Dim hasard As New Random
            Dim cpte As Integer = 0
            Dim rnd_val As Integer = 0

            ' Slot 0 stays 0 and is the result when cpte remains 0, so "none enabled" gives 0.
            ReDim list_num(cpte)

            ' Example: if effects 2 and 5 are enabled, list_num(1) = 2 and list_num(2) = 5, and
            ' Next(1, 3) picks slot 1 or 2.
            For num_value = 1 To NB_Effets
                If Effets(num_value).enable Then
                    cpte = cpte + 1
                    ReDim Preserve list_num(cpte)
                    list_num(cpte) = num_value
                End If
            Next num_value

            If cpte > 0 Then
                rnd_val = hasard.Next(1, cpte + 1)
            End If

            enable_index_Effet = list_num(rnd_val)

        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Builds a scrapbook wallpaper. The template is fitted to the desktop, the photo is cut to the
    ''' template's slot and placed on a black canvas at the slot's position, the template is laid
    ''' over it, and the result is resized to cover the desktop. The num argument selects the
    ''' template.
    ''' </summary>
    Public Sub Wallpaper_Scrap(ByVal Source_path As String, ByVal Destination_path As String, ByVal num As Integer)


        Try
            If System.IO.File.Exists(Source_path) Then
                Dim Fond_img As String = repfond_TMP & "Fond-resize.png"

                Dim Photo_img As String = repfond_TMP & "Photo-resize.jpg"
                Dim Scrap_img As String = repfond_TMP & "Scrap-resize.jpg"


                Dim Scrap_filtre_Repertoire As String
                Dim H_s_resize As Integer
                Dim W_s_resize As Integer
                Dim Ratio_Fond As Double
                Dim Ratio_ecran As Double
                Dim Ratio_Fond_png As Double
                Dim pos_X As Integer
                Dim pos_Y As Integer
                Dim echelle As Double
                Dim W_Fond_png_resize As Integer
                Dim H_Fond_png_resize As Integer
                Dim ratio_scrap As String
                Dim size_img As String
                Dim size_final_W As Integer
                Dim size_final_H As Integer
                Dim pos_XX As String
                Dim pos_YY As String
                Dim Val_Scrap As Scrap

                desktopW = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
                desktopH = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height


                'selection de l'image scrap et photo
                If Not b_Scraps_rnd Then
                    ' Scraps_rnd is used only when both random flags are set. Otherwise the
                    ' template comes from Scraps.
                    Val_Scrap = Scraps(num)
                Else
                    If b_Scrap_rnd And b_Scraps_rnd Then
                        Val_Scrap = Scraps_rnd(num)
                    Else
                        Val_Scrap = Scraps(num)
                    End If
                End If
                With Val_Scrap
                    Scrap_filtre_Repertoire = .Repertoire & .Fichier

                    pos_X = .X
                    pos_Y = .Y
                    ' Commas become dots because Val reads only "." as a decimal point. Example:
                    ' "1,5" becomes 1.5.
                    ratio_scrap = Replace(.Ratio, ",", ".")

                    ' A ratio of zero or one that cannot be parsed falls back to 1.33, which also
                    ' keeps the height division below from dividing by zero.
                    If Val(ratio_scrap) = 0 Then
                        ratio_scrap = "1.33"
                    End If

                    ' The fitted template's size is read on the next line, so it is made at once.
                    Dim b_update_avant As Boolean = b_change_fond_ecran_update
                    b_change_fond_ecran_update = True
                    Image_resize(Scrap_filtre_Repertoire, desktopW, desktopH, Fond_img)
                    b_change_fond_ecran_update = b_update_avant

                    size_img = Size_Image(Fond_img)

                    Dim dimensions() As String = Split(size_img, "x")

                    ' These sizes are of the template after fitting, in pixels. The black canvas
                    ' made next has the same size, so the slot coordinates match.
                    W_Fond_png_resize = dimensions(0)
                    H_Fond_png_resize = dimensions(1)

                    'création du fond noir
                    Call Masque_Noir(dimensions(0), dimensions(1))


                    ' calcul de la taille du scrap
                    ' on effectue une multiplication en croix
                    echelle = CInt(.Larg) / CInt(dimensions(0))
                    ' .Larg is the template's reference width. Scaling .Size by fitted width
                    ' divided by .Larg gives the slot width in pixels. Example: Larg 2000, fitted
                    ' 1000, Size 600 gives 300.
                    echelle = CInt(.Size) / echelle

                    size_final_W = echelle
                    ' The slot height comes from the ratio. Example: 300 / 1.33 gives 226 after
                    ' rounding.
                    size_final_H = size_final_W / Val(ratio_scrap)

                    Ratio_Fond_png = size_final_W / size_final_H


                    size_img = Size_Image(Source_path)

                    dimensions = Split(size_img, "x")

                    Ratio_Fond = CInt(dimensions(0)) / CInt(dimensions(1))

                    ' The photo is fitted to cover the slot: a wider photo matches the slot
                    ' height, a narrower one the slot width. Example: 1600x900 into 300x226 gives
                    ' 402x226.
                    If Ratio_Fond > Ratio_Fond_png Then
                        H_s_resize = size_final_H
                        W_s_resize = H_s_resize * CInt(dimensions(0)) / CInt(dimensions(1))
                    Else
                        W_s_resize = size_final_W
                        H_s_resize = W_s_resize * CInt(dimensions(1)) / CInt(dimensions(0))
                    End If

                    ' -extent then crops the covered photo, centred, to exactly the slot size.
                    image_convert(Chr(34) & Source_path & Chr(34) & " -background None -resize " & W_s_resize & "x" & H_s_resize & " -gravity center -extent " & size_final_W & "x" & size_final_H & " " & Chr(34) & Photo_img & Chr(34))

                    If b_NB_scrap Then
                        Call Noir_et_blanc(Photo_img, Photo_img)
                    End If

                    'calacul de la position de la photo sur le fond
                    echelle = CInt(.Larg) / W_Fond_png_resize
                    ' Slot coordinates are scaled like the width: .X by the fitted width over
                    ' .Larg, and .Y by the fitted height over .Haut. Example: X 400 with Larg 2000
                    ' and fitted 1000 gives 200.
                    echelle = CInt(.X) / echelle
                    pos_X = echelle

                    echelle = CInt(.Haut) / H_Fond_png_resize
                    echelle = CInt(.Y) / echelle
                    pos_Y = echelle

                    ' Positions of zero or below are clamped to +0, so the geometry string is
                    ' never negative.
                    If pos_X > 0 Then
                        pos_XX = "+" & pos_X
                    Else
                        pos_XX = "+" & 0
                    End If

                    If pos_Y > 0 Then
                        pos_YY = "+" & pos_Y
                    Else
                        pos_YY = "+" & 0
                    End If

                    'insertion de la photo dans le scrap
                    image_composite("-geometry " & pos_XX & pos_YY & " " & Chr(34) & Photo_img & Chr(34) & " " & Chr(34) & repfond_TMP & "MASK_noir.jpg" & Chr(34) & " " & Chr(34) & Destination_path & Chr(34))

                    ' The template is centred over the photo-on-black layer, so its transparent
                    ' areas show the photo through. The result goes to Scrap-resize.jpg.
                    image_composite(Chr(34) & Fond_img & Chr(34) & " -gravity center " & Chr(34) & Destination_path & Chr(34) & " -gravity center " & Chr(34) & Scrap_img & Chr(34))

                    size_img = Size_Image(Fond_img)

                    dimensions = Split(size_img, "x")

                    Ratio_ecran = desktopW / desktopH

                    Ratio_Fond = CInt(dimensions(0)) / CInt(dimensions(1))


                    ' The final size covers the desktop, matching the height or the width by
                    ' comparing the aspect ratios, like in Image_Fond_seule_sans_deformation.
                    If Ratio_Fond > Ratio_ecran Then
                        H_s_resize = desktopH
                        W_s_resize = H_s_resize * CInt(dimensions(0)) / CInt(dimensions(1))
                    Else
                        W_s_resize = desktopW
                        H_s_resize = W_s_resize * CInt(dimensions(1)) / CInt(dimensions(0))
                    End If

                    Call Redimentionner_Photo(Scrap_img, Destination_path, W_s_resize, H_s_resize)

                End With

            End If

        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns width divided by height, formatted with up to two decimals in the current culture.
    ''' Example: 1600x1200 gives "1.33", and 0.5 gives ".5" because "#" prints no leading zero.
    ''' Returns Nothing for a missing or unreadable file.
    ''' </summary>
    Public Function calcul_ratio_image(ByVal Image_source As String) As String

        Try
            If System.IO.File.Exists(Image_source) Then
                Dim ratio_image As Double
                With System.Drawing.Image.FromFile(Image_source)
                    ratio_image = .Width / .Height
                    .Dispose()
                End With

                calcul_ratio_image = Format(ratio_image, "#.##")
            Else
                calcul_ratio_image = Nothing
            End If
        Catch ex As Exception
            calcul_ratio_image = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Turns a JPEG overlay into a half-transparent PNG in the temp folder, named after the source.
    ''' Example: "rain.jpg" gives "rain.png".
    ''' </summary>
    Private Function Convert_JPG_PNG(ByVal Source_path As String) As String
        Dim jpg_to_png As String = repfond_TMP & "JPG_to_PNG.png"
        Dim Photo_png As String = repfond_TMP & System.IO.Path.GetFileNameWithoutExtension(Source_path) & ".png"

        ' Both run at once, because Wallpaper_Filtre loads the result in-process.
        'transparent
        image_convert_now(Chr(34) & Source_path & Chr(34) & " -fill none -draw " & Chr(34) & "matte 0,0 point" & Chr(34) & " " & Chr(34) & jpg_to_png & Chr(34))
        ' The first pass gives the PNG an alpha channel by clearing the top-left pixel's matte.
        ' The second halves every alpha value, so opaque pixels become about half transparent.
        image_convert_now(Chr(34) & jpg_to_png & Chr(34) & " -channel Alpha -evaluate Divide 2 " & Chr(34) & Photo_png & Chr(34))
        Convert_JPG_PNG = Photo_png
    End Function

    ''' <summary>
    ''' Lays a filter overlay over a photo fitted to the desktop. The photo is centred on a black
    ''' desktop-sized canvas, and the overlay is centred on top. JPEG overlays are first made half
    ''' transparent.
    ''' </summary>
    Public Sub Wallpaper_Filtre(ByVal Source_path As String, ByVal Destination_path As String, ByVal num As Integer)
        Dim Filtre_Repertoire As String
        Dim H_s_resize As Integer
        Dim W_s_resize As Integer
        Dim Ratio_Fond As Double
        Dim Ratio_ecran As Double
        Dim size_img As String
        Dim Photo_img As String
        Dim Fond_img As String
        Dim Val_Scrap As Scrap

        Try
            If System.IO.File.Exists(Source_path) Then
                Fond_img = repfond_TMP & "Fond-resize.png"
                Photo_img = repfond_TMP & "Photo-resize.jpg"

                desktopW = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
                desktopH = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

                If Not b_Scraps_filtres_rnd Then
                    Val_Scrap = Scraps_filtres(num)
                Else
                    If b_Filtre_rnd And b_Scraps_filtres_rnd Then
                        Val_Scrap = Scraps_filtres_rnd(num)
                    Else
                        Val_Scrap = Scraps_filtres(num)
                    End If
                End If

                With Val_Scrap
                    Filtre_Repertoire = .Repertoire & .Fichier

                    ' InStr returns the match position, so any extension containing "jpg", in any
                    ' letter case, counts as true. Other formats are used as they are.
                    If InStr(System.IO.Path.GetExtension(Filtre_Repertoire), "jpg", CompareMethod.Text) Then
                        Filtre_Repertoire = Convert_JPG_PNG(Filtre_Repertoire)
                    End If

                    size_img = Size_Image(Source_path)

                    Dim dimensions() As String = Split(size_img, "x")

                    Ratio_ecran = desktopW / desktopH

                    Ratio_Fond = CInt(dimensions(0)) / CInt(dimensions(1))


                    ' The photo is sized to cover the desktop. Example: 1600x900 on 1920x1080 has
                    ' ratio 1.78, equal to the screen's, so it goes to the width branch:
                    ' 1920x1080.
                    If Ratio_Fond > Ratio_ecran Then
                        H_s_resize = desktopH
                        W_s_resize = H_s_resize * CInt(dimensions(0)) / CInt(dimensions(1))
                    Else
                        W_s_resize = desktopW
                        H_s_resize = W_s_resize * CInt(dimensions(1)) / CInt(dimensions(0))
                    End If

                    ' When .filtre is set, the overlay is stretched to the full desktop. Otherwise
                    ' it matches the photo's cover size.
                    If .filtre Then
                        Call InitializePictureBox(Filtre_Repertoire, desktopW & "x" & desktopH, Fond_img)
                    Else
                        Call InitializePictureBox(Filtre_Repertoire, W_s_resize & "x" & H_s_resize, Fond_img)
                    End If

                    ' The black canvas is desktop-sized, so the final image has the desktop size,
                    ' whatever the photo's size.
                    Call Masque_Noir(desktopW, desktopH)

                    image_convert(Chr(34) & Source_path & Chr(34) & " -background None -resize " & W_s_resize & "x" & H_s_resize & " -gravity center " & Chr(34) & Photo_img & Chr(34))


                    If b_NB_filtre Then
                        Call Noir_et_blanc(Photo_img, Photo_img)
                    End If

                    ' The photo is centred on the black canvas, and the result goes to
                    ' Destination_path.
                    image_composite(Chr(34) & Photo_img & Chr(34) & " " & Chr(34) & repfond_TMP & "MASK_noir.jpg" & Chr(34) & " -gravity center " & Chr(34) & Destination_path & Chr(34))
                    ' The overlay is centred over that result, writing the same file. When queued,
                    ' this entry runs after the previous one, so it reads the finished layer.
                    image_composite(Chr(34) & Fond_img & Chr(34) & " -gravity center " & Chr(34) & Destination_path & Chr(34) & " " & Chr(34) & Destination_path & Chr(34))

                End With
            End If
        Catch ex As Exception
            Afficher_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Overlays this month's calendar image, from Folder_Calendrier and the current language, onto
    ''' the wallpaper file in place. Two resized copies are cached in the temp folder and rebuilt
    ''' when the month changes.
    ''' </summary>
    Public Sub Ajouter_Calendrier(ByVal fich_fond_ecran As String)
        Try

            Dim Fond_Calendar As String = repfond_TMP & "Calendar-resize1.png"
            Dim Fond_Calendar2 As String = repfond_TMP & "Calendar-resize2.png"
            Dim Cal_Annee As String
            Dim Cal_Mois As String
            Dim Fond_Cal As String

            If b_Calendar Then
                ' The year is padded to four digits and the month to two, so month 3 gives "03" in
                ' the "year_month.png" name.
                Cal_Annee = Format(Date.Today.Year, "0000")
                Cal_Mois = Format(Date.Today.Month, "00")

                Fond_Cal = Folder_Calendrier & Choix_Langue & "\" & Cal_Annee & "_" & Cal_Mois & ".png"

                If System.IO.File.Exists(Fond_Cal) Then
                    ' OLD_Month is shared between calls. A month change forces both cached copies
                    ' to be rebuilt from the new month's image.
                    If OLD_Month <> Date.Today.Month Then
                        Reset_calendar = True
                        OLD_Month = Date.Today.Month
                    End If

                    ' The first copy is fitted inside the desktop with aspect kept. It is built
                    ' only if it is missing or stale.
                    If Not System.IO.File.Exists(Fond_Calendar) Or Reset_calendar Then
                        ' InitializePictureBox reads this file in-process below, so it is made at
                        ' once.
                        Dim b_update_avant As Boolean = b_change_fond_ecran_update
                        b_change_fond_ecran_update = True
                        Image_resize(Fond_Cal, desktopW, desktopH, Fond_Calendar)
                        b_change_fond_ecran_update = b_update_avant
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    ' The second copy stretches the first to the exact desktop size as PNG,
                    ' keeping transparency. This is the file that is composited.
                    If Not System.IO.File.Exists(Fond_Calendar2) Or Reset_calendar Then
                        InitializePictureBox(Fond_Calendar, desktopW & "x" & desktopH, Fond_Calendar2)
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    ' The calendar is centred over the wallpaper and written back to the same
                    ' file.
                    image_composite(Chr(34) & Fond_Calendar2 & Chr(34) & " -gravity center " & Chr(34) & fich_fond_ecran & Chr(34) & " " & Chr(34) & fich_fond_ecran & Chr(34))
                    System.Windows.Forms.Application.DoEvents()


                    ' The reset is cleared only after both copies have been handled. An exception
                    ' before this point leaves it set, so the next call rebuilds them.
                    Reset_calendar = False
                End If
            End If
        Catch ex As Exception
            If b_debug Then
                Afficher_message(ex.Message)
            End If
        End Try
    End Sub

End Module
