''' <summary>
''' Builds desktop wallpapers by running the ImageMagick tools convert.exe and composite.exe from
''' the application folder. Helpers write solid or gradient masks, apply border effects, resize
''' images and render a translucent title band from a file name. Wallpaper_Filtre drives the main
''' path: it reads the screen size, loads title settings through Param_title_ini into the private
''' font and background fields, draws the band, prepares the mask, then composites the source
''' centered on Masque_def and the band bottom-left. The title builders read those fields and
''' desktopW, so Param_title_ini must run before them. Form6's hidden picture boxes serve as scratch
''' space for bitmaps.
''' </summary>
Module Module3
    Public Nom_Fich_filtre As String = "filtre.png"
    ''' <summary>
    ''' The local variable of the same name inside Param_title_ini hides this field, so that method
    ''' never writes it.
    ''' </summary>
    Private file_ini As String
    ''' <summary>
    ''' Title style settings filled by Param_title_ini, from a preset or an ini file, and read by
    ''' both title builders. They are kept as strings and converted with CInt where a size is
    ''' needed.
    ''' </summary>
    Private font_name As String
    Private font_size As String
    Private font_color1 As String
    Private font_color2 As String
    Private background_size As String
    ''' <summary>
    ''' Baselines for the blurred shadow text and the sharp text. Param_title_ini sets both to the
    ''' font size.
    ''' </summary>
    Private y_texte_ombre As String
    Private y_texte_net As String
    Private background_color As String
    Private background_opacity As String
    Public Photo_source As String
    ''' <summary>
    ''' Fond_filtre is the title band that Wallpaper_Filtre lays over the wallpaper; Fond_filtre_2
    ''' holds each title builder's intermediate step.
    ''' </summary>
    Public Fond_filtre, Fond_filtre_2, WallPaper As String
    Public Fich_Mask As String
    Public Photo_resize As String
    Public Masque_def As String
    ''' <summary>
    ''' Primary screen size in pixels, refreshed by Param_title_ini and Wallpaper_Filtre before the
    ''' band and the mask are sized.
    ''' </summary>
    Public desktopW As Integer
    Public desktopH As Integer
    ''' <summary>
    ''' Passed to Param_title_ini: 1 to 5 pick a fixed preset, 0 picks one of 1 to 4 at random, and
    ''' any other value relies on title.ini.
    ''' </summary>
    Public Choice_Title As Integer = 1
    ''' <summary>
    ''' When True, Wallpaper_Filtre adds the title band. When False, Effet_Around_4 prints the file
    ''' name as a caption instead.
    ''' </summary>
    Public b_FileName As Boolean = True
    Public b_Around As Boolean = True
    Public Choice_Around As Integer = 5

    ''' <summary>
    ''' Runs convert.exe hidden with the argument string as given and blocks until it exits, so the
    ''' file it writes is ready for the next call. Callers quote paths themselves. If the executable
    ''' is absent nothing runs and no error is raised, and any exception is swallowed after the
    ''' process is closed.
    ''' </summary>
    Public Sub image_convert(ByVal arguments As String)

        Dim process As New Process
        Try
            process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            process.StartInfo.FileName = Repertoire_application & "convert.exe"
            process.StartInfo.Arguments = arguments
            If (System.IO.File.Exists(Repertoire_application & "convert.exe")) Then
                process.Start()
                ' PriorityClass can only be set once the process is running. If the tool has
                ' already exited, this throws, and the catch skips WaitForExit but still closes it.
                process.PriorityClass = ProcessPriorityClass.Normal
                process.WaitForExit()
                process.Close()
            End If
        Catch ex As Exception
            process.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Same pattern as image_convert, but for composite.exe, which takes the overlay first and the
    ''' background second.
    ''' </summary>
    Private Sub image_composite(ByVal arguments As String)

        Dim process As New Process
        Try
            process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            process.StartInfo.FileName = Repertoire_application & "composite.exe"
            process.StartInfo.Arguments = arguments
            If (System.IO.File.Exists(Repertoire_application & "composite.exe")) Then
                process.Start()
                process.PriorityClass = ProcessPriorityClass.Normal
                process.WaitForExit()
                process.Close()
            End If
        Catch ex As Exception
            process.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each mask writer produces a W by H canvas in the user folder. The special mask is a vertical
    ''' gradient from gray80 at the top to black at the bottom.
    ''' </summary>
    Public Sub Masque_transparent(ByVal W As Integer, ByVal H As Integer)
        image_convert("-size " & W & "x" & H & " " & "xc:transparent " & """" & Repertoire_utilisateur & "MASK_transparent.png" & """")
    End Sub

    Public Sub Masque_Noir(ByVal W As Integer, ByVal H As Integer)
        image_convert("-size " & W & "x" & H & " " & "xc:black " & """" & Repertoire_utilisateur & "MASK_noir.jpg" & """")
    End Sub

    Public Sub Masque_Special(ByVal W As Integer, ByVal H As Integer)
        image_convert("-size " & W & "x" & H & " " & "gradient:gray80-black " & """" & Repertoire_utilisateur & "MASK_special.jpg" & """")
    End Sub

    Public Sub Masque_blanc(ByVal W As Integer, ByVal H As Integer)
        image_convert("-size " & W & "x" & H & " " & "xc:white " & """" & Repertoire_utilisateur & "MASK_blanc.jpg" & """")
    End Sub

    ''' <summary>
    ''' Sets an alpha channel, treats pixels beyond the edge as transparent and blurs only the alpha
    ''' channel, so the picture fades out toward its borders.
    ''' </summary>
    Public Sub Effet_Around(ByVal Source_path As String, ByVal DestinationPath As String)
        Dim arguments As String = """" & Source_path & """" & " " & "-alpha set -virtual-pixel transparent -channel A -blur 0x40  -level 40%%,100%% +channel" & " " & """" & DestinationPath & """"
        image_convert(arguments)
    End Sub

    ''' <summary>
    ''' A gray50 clone gets a 20-pixel raised frame; shaving 20 and framing 20 keeps the original
    ''' size. It is HardLight-blended over the image, where 50% gray is neutral, so only the frame
    ''' lightens or darkens the picture.
    ''' </summary>
    Public Sub Effet_Around_2(ByVal Source_path As String, ByVal DestinationPath As String)
        Dim arguments As String = """" & Source_path & """" & " " & "( +clone -shave 20x20 -fill gray50 -colorize 100% -mattecolor gray50 -frame 20x20+3+4 -blur 0x2 ) -compose HardLight -composite " & """" & DestinationPath & """"
        image_convert(arguments)
    End Sub

    ''' <summary>
    ''' Builds a ragged mask from the image's own alpha: spread and blur scatter its edge, and the
    ''' threshold makes it hard again. Copy_Opacity then writes it back as transparency.
    ''' </summary>
    Public Sub Effet_Around_3(ByVal Source_path As String, ByVal DestinationPath As String)
        Dim arguments As String = """" & Source_path & """" & " " & "( +clone -alpha extract -virtual-pixel black -spread 70 -blur 0x3 -threshold 10%% -spread 70 -blur 0x.7 ) -alpha off -compose Copy_Opacity -composite " & """" & DestinationPath & """"
        image_convert(arguments)
    End Sub

    ''' <summary>
    ''' Makes a thumbnail no larger than 120x120 (the &gt; flag only shrinks) inside a polaroid
    ''' frame. When b_FileName is False, the caption is the base name of titre with underscores and
    ''' dots turned to spaces, and it is set before the source is read.
    ''' </summary>
    Public Sub Effet_Around_4(ByVal Source_path As String, ByVal DestinationPath As String, titre As String)
        Dim arguments As String
        If b_FileName = False Then
            Dim file As String = System.IO.Path.GetFileNameWithoutExtension(titre)
            file = Replace(file, "_", " ")
            file = Replace(file, ".", " ")
            arguments = "-caption " & "'" & """" & file & """" & "'" & " " & """" & Source_path & """" & " " & "-thumbnail " & "'120x120>' -font Ravie -gravity center -bordercolor Lavender -background navy  -polaroid -0 " & """" & DestinationPath & """"
        Else
            arguments = """" & Source_path & """" & " " & "-thumbnail " & "'120x120>' -font Ravie -gravity center -bordercolor Lavender -background navy  -polaroid -0 " & """" & DestinationPath & """"
        End If

        image_convert(arguments)
    End Sub

    ''' <summary>
    ''' In the second clone, shaving 40 and adding a 40-pixel white border keep the source size, so
    ''' the composites line up pixel for pixel.
    ''' </summary>
    Public Sub Effet_Around_5(ByVal Source_path As String, ByVal DestinationPath As String)
        Dim arguments As String = """" & Source_path & """" & " " & "( +clone -blur 0x3 +level 20%%,100%% ) ( +clone -gamma 0 -shave 40x40 -bordercolor white -border 40x40 ) -composite ( +clone -gamma 0 -shave 40x40 -bordercolor white -border 1x1 -bordercolor black -border 40x40 ) -compose screen -composite" & " " & """" & DestinationPath & """"
        image_convert(arguments)
    End Sub

    ''' <summary>
    ''' Measures an image by loading it into an auto-sizing PictureBox and reading the box size, for
    ''' example "1920x1080". It returns Nothing if the file is missing or fails to load. Disposing
    ''' the image releases the lock that Image.FromFile holds on the file.
    ''' </summary>
    Public Function Size_Image(ByVal FichierSource As String) As String
        Try
            If (System.IO.File.Exists(FichierSource)) Then
                Form6.PictureBox1.Visible = False
                Form6.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
                Form6.PictureBox1.Image = Image.FromFile(FichierSource)
                Dim W As Integer = Form6.PictureBox1.Width
                Dim H As Integer = Form6.PictureBox1.Height
                Dim str_Size As String = W.ToString & "x" & H.ToString
                Form6.PictureBox1.Image.Dispose()
                Return str_Size
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Stretches the source to a size string such as "1920x1080" without keeping the aspect ratio,
    ''' shows it in PictureBox2 and saves it with the Bmp encoder whatever the destination
    ''' extension. A failure before the save is swallowed and nothing is written.
    ''' </summary>
    Private Sub Resize_Image(ByVal FichierSource As String, ByVal Size As String, ByVal FichierDestination As String)
        Try
            Form6.PictureBox1.Visible = False
            Form6.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
            Form6.PictureBox1.Image = Image.FromFile(FichierSource)

            Dim W As Integer
            Dim H As Integer
            ' "1920x1080" splits into W 1920 and H 1080. A string without an x makes
            ' strDimension(1) throw, which lands in the empty catch.
            Dim strDimension() As String = Split(Size, "x")
            W = CInt(strDimension(0))
            H = CInt(strDimension(1))
            Dim bm As New Bitmap(Form6.PictureBox1.Image)
            Dim bm2 As New Bitmap(W, H)
            Dim g As Graphics = Graphics.FromImage(bm2)

            g.DrawImage(bm, 0, 0, W, H)
            g.Dispose()
            bm.Dispose()
            Form6.PictureBox2.Left = 5
            Form6.PictureBox2.Top = 5
            Form6.PictureBox2.SizeMode = PictureBoxSizeMode.StretchImage
            Form6.PictureBox2.Width = W
            Form6.PictureBox2.Height = H
            Form6.PictureBox2.Image = bm2
            Form6.PictureBox2.Image.Save(FichierDestination, System.Drawing.Imaging.ImageFormat.Bmp)
            bm = Nothing
            bm2 = Nothing
            Form6.PictureBox1.Image.Dispose()
            Form6.PictureBox2.Image.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works in two passes through a temporary PNG. The first paints pixel 0,0 with fill none so
    ''' the output carries an alpha channel, and the second divides that alpha by 2, giving half
    ''' opacity. The result keeps the source's base name with a .png extension in the user folder.
    ''' </summary>
    Private Function Convert_JPG_PNG(ByVal Source_path As String) As String
        Dim tmp As String = Repertoire_utilisateur & "JPG_to_PNG.png"
        Dim DestinationPath As String = Repertoire_utilisateur & System.IO.Path.GetFileNameWithoutExtension(Source_path) & ".png"
        image_convert("""" & Source_path & """" & " -fill none -draw " & """" & "matte 0,0 point" & """" & " " & """" & tmp & """")
        image_convert("""" & tmp & """" & " -channel Alpha -evaluate Divide 2 " & """" & DestinationPath & """")

        Return DestinationPath
    End Function

    ''' <summary>
    ''' Plain WxH fits the image inside the box and keeps its aspect ratio, so 1000x500 into 800x600
    ''' gives 800x400.
    ''' </summary>
    Public Sub Image_resize(ByVal Source_path As String, ByVal W As Integer, ByVal H As Integer, ByVal DestinationPath As String)
        Dim arguments As String = """" & Source_path & """" & " " & "-resize" & " " & W & "x" & H & " " & """" & DestinationPath & """"
        image_convert(arguments)
    End Sub

    ''' <summary>
    ''' The ! flag forces the exact size, so 1000x500 into 800x600 gives a stretched 800x600.
    ''' </summary>
    Public Sub Image_resize_dim(ByVal Source_path As String, ByVal W As Integer, ByVal H As Integer, ByVal DestinationPath As String)
        Dim arguments As String = """" & Source_path & """" & " " & "-resize" & " " & """" & W & "x" & H & "!" & """" & " " & """" & DestinationPath & """"
        image_convert(arguments)
    End Sub

    ''' <summary>
    ''' Loads the title style into the module fields. With choix 0 it first ensures that title.ini
    ''' exists and then picks a random preset; any other value picks the preset directly.
    ''' </summary>
    Public Sub Param_title_ini(ByVal choix As Integer)
        Dim file_ini As String
        Dim random As New Random
        desktopW = Screen.PrimaryScreen.Bounds.Width
        desktopH = Screen.PrimaryScreen.Bounds.Height
        Dim choix_background As Integer

        ' On first use title.ini is created with the preset 1 values. Later it is read only when
        ' the Select falls to Case Else.
        If choix = 0 Then
            file_ini = Repertoire_utilisateur & "title.ini"
            If Not (System.IO.File.Exists(file_ini)) Then
                font_size = "32"
                font_name = "Sneakerhead-BTN-Shadow"
                font_color1 = "white"
                font_color2 = "white"
                background_size = "95"
                background_color = "black"
                background_opacity = "2"
                ecrireINI(file_ini, "Font", "size", font_size)
                ecrireINI(file_ini, "Font", "name", font_name)
                ecrireINI(file_ini, "Font", "color1", font_color1)
                ecrireINI(file_ini, "Font", "color2", font_color2)
                ecrireINI(file_ini, "Background", "size", background_size)
                ecrireINI(file_ini, "Background", "color", background_color)
                ecrireINI(file_ini, "Background", "opacity", background_opacity)
            End If
            ' Random.Next excludes its upper bound, so this yields 1 to 4 and never preset 5.
            choix_background = random.Next(1, 5)
        Else
            choix_background = choix
        End If
        ' Each preset sets its own titleN.ini path and default values. The defaults are kept only
        ' when that file does not exist yet.
        Select Case choix_background
            Case 1
                file_ini = Repertoire_utilisateur & "title" & choix_background & ".ini"
                font_size = "32"
                font_name = "Sneakerhead-BTN-Shadow"
                font_color1 = "white"
                font_color2 = "white"
                background_size = "95"
                background_color = "black"
                background_opacity = "2"
            Case 2
                file_ini = Repertoire_utilisateur & "title" & choix_background & ".ini"
                font_size = "32"
                font_name = "Sneakerhead-BTN-Shadow"
                font_color1 = "white"
                font_color2 = "white"
                background_size = "95"
                background_color = "transparent"
                background_opacity = "2"
            Case 3
                file_ini = Repertoire_utilisateur & "title" & choix_background & ".ini"
                font_size = "22"
                font_name = "Arial"
                font_color1 = "black"
                font_color2 = "black"
                background_size = "70"
                background_color = "white"
                background_opacity = "2"
            Case 4
                file_ini = Repertoire_utilisateur & "title" & choix_background & ".ini"
                font_size = "22"
                font_name = "Arial"
                font_color1 = "black"
                font_color2 = "black"
                background_size = "70"
                background_color = "yellow"
                background_opacity = "2"
            Case 5
                file_ini = Repertoire_utilisateur & "title" & choix_background & ".ini"
                font_size = "22"
                font_name = "Arial"
                font_color1 = "white"
                font_color2 = "white"
                background_size = "70"
                background_color = "red"
                background_opacity = "2"
            ' Values outside 1 to 5 set no defaults. The fields come from title.ini, or their
            ' current contents are written to it when it is missing.
            Case Else
                file_ini = Repertoire_utilisateur & "title.ini"
        End Select

        ' When the file exists it wins: each key is read back, and an empty key gets a fallback
        ' that is also written to the file. Otherwise the preset values are written out to create
        ' it.
        If (System.IO.File.Exists(file_ini)) Then
            'lecture ini, on verifie si existe.
            'Parametres de la police de caracteres et du background (Le but: pouvoir y acceder au préalable et faciliter sa modification)
            font_size = lireINI(file_ini, "Font", "size")
            If font_size = "" Then
                font_size = "32"
                ecrireINI(file_ini, "Font", "size", font_size)
            End If
            font_name = lireINI(file_ini, "Font", "name")
            If font_name = "" Then
                font_name = "Sneakerhead-BTN-Shadow"
                ecrireINI(file_ini, "Font", "name", font_name)
            End If
            font_color1 = lireINI(file_ini, "Font", "color1")
            If font_color1 = "" Then
                font_color1 = "white"
                ecrireINI(file_ini, "Font", "color1", font_color1)
            End If
            font_color2 = lireINI(file_ini, "Font", "color2")
            If font_color2 = "" Then
                font_color2 = "white"
                ecrireINI(file_ini, "Font", "color2", font_color2)
            End If
            background_size = lireINI(file_ini, "Background", "size")
            If background_size = "" Then
                ' This fallback is 85, not the 95 or 70 that the presets use.
                background_size = "85"
                ecrireINI(file_ini, "Background", "size", background_size)
            End If
            background_color = lireINI(file_ini, "Background", "color")
            If background_color = "" Then
                background_color = "black"
                ecrireINI(file_ini, "Background", "color", background_color)
            End If
            background_opacity = lireINI(file_ini, "Background", "opacity")
            If background_opacity = "" Then
                background_opacity = "2"
                ecrireINI(file_ini, "Background", "opacity", background_opacity)
            End If
        Else
            ecrireINI(file_ini, "Font", "size", font_size)
            ecrireINI(file_ini, "Font", "name", font_name)
            ecrireINI(file_ini, "Font", "color1", font_color1)
            ecrireINI(file_ini, "Font", "color2", font_color2)
            ecrireINI(file_ini, "Background", "size", background_size)
            ecrireINI(file_ini, "Background", "color", background_color)
            ecrireINI(file_ini, "Background", "opacity", background_opacity)
        End If
        ' Both baselines equal the font size, so a 32-point title has its baseline 32 pixels below
        ' the top of the band.
        y_texte_ombre = font_size
        y_texte_net = font_size
    End Sub

    ''' <summary>
    ''' Renders the title band, sized to fit long titles. It leaves the translucent result in
    ''' Fond_filtre and the opaque, screen-wide version in Fond_filtre_2.
    ''' </summary>
    Public Sub create_image_title_auto(ByVal Titre_filtre As String)
        'TITRE *********************************************
        Dim strWidth As Integer = Titre_filtre.Length * CInt(CInt(font_size) / 2) + CInt(font_size) * 3
        ' Width is half a point size per character plus three point sizes. At 32 points, a
        ' 20-character title gives 20*16+96 = 416 pixels.
        Dim strHeight As Integer = CInt(background_size)

        ' Underscores and dots become spaces. Apostrophes become backticks because the title sits
        ' inside single quotes in the -draw text.
        Titre_filtre = Replace(Titre_filtre, "_", " ")
        Titre_filtre = Replace(Titre_filtre, ".", " ")
        Titre_filtre = Replace(Titre_filtre, "'", "`")

        'If ther is a big string (>desktop width)
        If strWidth < desktopW Then
            ' A title narrower than the screen still gets a full-width band.
            strWidth = desktopW
        Else
            ' A wider title gets a taller band: 2016 pixels at background_size 95 gives 95 +
            ' 2016/95, rounded to 116.
            strHeight = CInt(CInt(background_size) + (strWidth / (CInt(background_size))))
        End If
        ' Draws the title at x 25 and blurs everything so far to make a soft shadow. It then draws
        ' the text sharp at x 20 with fill and stroke, 5 pixels left of the shadow.
        image_convert("-size " & strWidth & "x" & strHeight & " " & "xc:" & background_color & " -font " & font_name & " -pointsize " & font_size & " -draw " & """" & "text 25," & y_texte_ombre & " " & "'" & Titre_filtre & "'" & """" & " -channel RGBA -blur 0x6 -fill " & font_color1 & " -stroke " & font_color2 & " -draw " & """" & "text 20," & y_texte_net & " " & "'" & Titre_filtre & "'" & """" & " " & """" & Fond_filtre & """")
        'Second step, resize bar if is big string :(
        Image_resize_dim(Fond_filtre, desktopW, strHeight, Fond_filtre_2)

        ' Dividing alpha by background_opacity makes the band translucent; the presets' value of 2
        ' halves every pixel's opacity. The result overwrites Fond_filtre, which Wallpaper_Filtre
        ' composites.
        image_convert("""" & Fond_filtre_2 & """" & " " & "-channel Alpha -evaluate Divide " & background_opacity & " " & """" & Fond_filtre & """")
        'TITRE *********************************************
    End Sub

    ''' <summary>
    ''' Draws a fixed-height band at full screen width with the same shadow-then-sharp text, but
    ''' makes no width estimate, so text beyond the right edge is clipped.
    ''' </summary>
    Public Sub create_image_title_std(ByVal Titre_filtre As String)

        'TITRE *********************************************
        Titre_filtre = Replace(Titre_filtre, "_", " ")
        Titre_filtre = Replace(Titre_filtre, ".", " ")
        Titre_filtre = Replace(Titre_filtre, "'", "`")

        image_convert("-size " & desktopW & "x" & background_size & " " & "xc:" & background_color & " -font " & font_name & " -pointsize " & font_size & " -draw " & """" & "text 25," & y_texte_ombre & " " & "'" & Titre_filtre & "'" & """" & " -channel RGBA -blur 0x6 -fill " & font_color1 & " -stroke " & font_color2 & " -draw " & """" & "text 20," & y_texte_net & " " & "'" & Titre_filtre & "'" & """" & " " & """" & Fond_filtre & """")

        ' Here the translucent result goes to Fond_filtre_2 rather than back to Fond_filtre.
        image_convert("""" & Fond_filtre & """" & " " & "-channel Alpha -evaluate Divide " & background_opacity & " " & """" & Fond_filtre_2 & """")
        ' Pointing Fond_filtre at the translucent file makes later composites use it. Both fields
        ' then name the same path, so a second call reads and writes that one file.
        Fond_filtre = Fond_filtre_2
        'TITRE *********************************************
    End Sub

    ''' <summary>
    ''' Builds the wallpaper and does nothing if Source_path is missing. With b_FileName set it adds
    ''' a band made from the base name of image_source; otherwise it produces only the masked image.
    ''' Errors are shown in a message box.
    ''' </summary>
    Public Sub Wallpaper_Filtre(ByVal Source_path As String, ByVal Destination_path As String, ByVal image_source As String)

        Try
            desktopW = Screen.PrimaryScreen.Bounds.Width
            desktopH = Screen.PrimaryScreen.Bounds.Height
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Creation du Fond_filtre pour le titre sous la forme block en gras
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If Not (System.IO.File.Exists(Source_path)) Then
                Exit Sub
            End If
            ' In this branch the mask is rebuilt every time: from Fich_Mask stretched to the
            ' screen when that file exists, otherwise from the gradient.
            If b_FileName Then
                Param_title_ini(Choice_Title)
                create_image_title_auto(System.IO.Path.GetFileNameWithoutExtension(image_source))
                If System.IO.File.Exists(Fich_Mask) Then
                    Resize_Image(Fich_Mask, desktopW & "x" & desktopH, Repertoire_utilisateur & "MASK_special.jpg")
                Else
                    Masque_Special(desktopW, desktopH)
                End If
                ' The source is the overlay and is centered on Masque_def.
                image_composite("""" & Source_path & """" & " " & """" & Masque_def & """" & " " & "-gravity center " & """" & Destination_path & """")
                ' The band is placed bottom-left over the result, and the same destination file is
                ' both read and written.
                image_composite("""" & Fond_filtre & """" & " " & "-gravity SouthWest " & """" & Destination_path & """" & " " & """" & Destination_path & """")
            Else

                ' Without a title, the mask is built only when MASK_special.jpg is missing, so an
                ' existing mask is reused even if the screen size has changed.
                If Not (System.IO.File.Exists(Repertoire_utilisateur & "MASK_special.jpg")) Then
                    If System.IO.File.Exists(Fich_Mask) Then
                        Resize_Image(Fich_Mask, desktopW & "x" & desktopH, Repertoire_utilisateur & "MASK_special.jpg")
                    Else
                        Masque_Special(desktopW, desktopH)
                    End If
                End If
                image_composite("""" & Source_path & """" & " " & """" & Masque_def & """" & " " & "-gravity center " & """" & Destination_path & """")

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


End Module
