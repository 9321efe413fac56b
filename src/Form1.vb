' Shows a thumbnail of one image from an indexed list, applies it as the desktop wallpaper and can
' cycle through the list as a timed slideshow. Entries are read from xFile_image as "Img1" to
' "ImgN" under xml/Chemin, and the scrollbar value is the selected index. Afficher_Options
' rebuilds the scrollbar range, the buttons and the settings from the shared globals nb_images,
' s_image_index, Delay and DisplayAsWallpaper, so it must run again whenever the image list
' changes, as the drag-and-drop handler does. The timer counts ticks in t_next_change and calls
' Diaporama_Wallpaper once the count passes Delay.
Imports System.IO

Public Class Form1

  ''' <summary>
  ''' Ticks since the last slideshow change. It is set to 1 when the slideshow starts or stops, and
  ''' to 0 after a change, then incremented to 1 on that same tick.
  ''' </summary>
  Private t_next_change As Integer


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Form1_open is shared with Form3, whose menu check mirrors it.
        Form1_open = True
        Form3.OuvrirToolStripMenuItem.Checked = Form1_open

        ' Places the form in the bottom-right corner: its bottom edge meets the bottom of the
        ' working area and its right edge meets the screen's right edge.
        Top = Screen.PrimaryScreen.WorkingArea.Height - Height
        Left = Screen.PrimaryScreen.Bounds.Width - Width

        Me.picImg.AllowDrop = True

        Afficher_Options()
        Form3.Actualiser_Affichage_Temps(True)

    End Sub


    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Me.Hide()
        Form1_open = False
        Form3.OuvrirToolStripMenuItem.Checked = Form1_open
        ' The flag is cleared before Form3 refreshes its display, so Form3 sees the form as
        ' closed.
        Form3.Actualiser_Affichage_Temps(True)


        picImg.Dispose()
        SetProcessWorkingSetSize()

    End Sub

    Public Sub Afficher_Options()

        Try
            Me.Text = Lang_Form1(6)
            TSB_Options.ToolTipText = Lang_Form3(1)
            TSB_Localiser.ToolTipText = Lang_Form1(0)
            TSB_Zap.ToolTipText = Lang_Form1(1)
            TSB_Diaporama.ToolTipText = Lang_Form1(6)

            ' Any refresh stops the slideshow and shows the stopped icon, because the image list
            ' it was cycling may have changed.
            tmTime.Enabled = False
            TSB_Diaporama.Image = My.Resources.rouge

            ' Configuration du scroll bar de choix de l'image
            If nb_images > 0 Then
                HSB_Wallpaper.Maximum = nb_images
                HSB_Wallpaper.Minimum = 1
                If s_image_index = 0 Or s_image_index > nb_images Then s_image_index = 1
                HSB_Wallpaper.Value = s_image_index

            Else
                ' With no images the range collapses to the single value nb_images.
                HSB_Wallpaper.Maximum = nb_images
                HSB_Wallpaper.Minimum = nb_images
                HSB_Wallpaper.Value = nb_images

            End If

            ' Locate, apply and slideshow need at least one image.
            TSB_Localiser.Enabled = Not nb_images = 0
            TSB_Zap.Enabled = Not nb_images = 0
            TSB_Diaporama.Enabled = Not nb_images = 0



            DisplayAsWallpaperToolStripMenuItem.Text = Lang_Form1(7)
            ' The Param/DisplayAsWallpaper and Param/Delay settings are read back in the form
            ' written by DisplayAsWallpaperToolStripMenuItem_Click and Set_Delay. If either
            ' conversion throws, the catch below shows a bubble and the thumbnail and count
            ' updates are skipped.
            DisplayAsWallpaper = CBool(lireINI(Fich_Config_INI, "Param", "DisplayAsWallpaper"))
            DisplayAsWallpaperToolStripMenuItem.Checked = DisplayAsWallpaper


            DelayToolStripMenuItem.Text = Lang_Form1(8)
            Delay_reel = CInt(lireINI(Fich_Config_INI, "Param", "Delay"))


            ' Set_Delay also derives Delay, checks the matching menu item and writes the value
            ' back to the settings.
            Set_Delay(Delay_reel)

            TSL_Wallpaper.Text = "T: 0"

            s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & HSB_Wallpaper.Value, 0)
            Afficher_Miniature_image(s_image)

            TSSL_nb_image.Text = "Nb : " & nb_images
            If nb_images > 0 Then
                TSSL_NomFichier_en_fond_ecran.Text = Path.GetFileName(s_image)
            Else
                TSSL_NomFichier_en_fond_ecran.Text = Nothing
            End If


        Catch ex As Exception
            Form3.Afficher_Info_bulle(Lang_Message(5), ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' The scrollbar value, not the current s_image, decides which entry is applied. The applied
    ''' index and file name are saved under Index/NUM and Index/NAME.
    ''' </summary>
    Private Sub zap()
        Try
            s_image_index = HSB_Wallpaper.Value
            s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & s_image_index, 0)

            If IO.File.Exists(s_image) Then
                SetWallpaper(s_image, True)
                NomFichier_en_fond_ecran = Path.GetFileName(s_image)
                TSSL_NomFichier_en_fond_ecran.Text = NomFichier_en_fond_ecran

                ' Str adds a leading space to positive numbers, so NUM is stored as " 3" rather
                ' than "3".
                ecrireINI(Fich_Config_INI, "Index", "NUM", Str(s_image_index))
                ecrireINI(Fich_Config_INI, "Index", "NAME", NomFichier_en_fond_ecran)

            Else
                ' A missing file is reported by its path, and the wallpaper is left unchanged.
                Form3.Afficher_Info_bulle(Lang_Message(5), s_image)

            End If

        Catch ex As Exception
            Form3.Afficher_Info_bulle(Lang_Message(5), ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Loads the file into picImg and shows its name. Any exception during loading is ignored,
    ''' which leaves the previous thumbnail in place.
    ''' </summary>
    Public Sub Afficher_Miniature_image(ByVal nomfichier As String)
        Try
            If IO.File.Exists(nomfichier) Then

                ' Image.FromFile keeps the file open for as long as the returned Image lives, so the
                ' thumbnail it replaces is disposed.
                Dim ancienne As System.Drawing.Image = picImg.Image
                picImg.Image = System.Drawing.Image.FromFile(nomfichier)
                If ancienne IsNot Nothing Then ancienne.Dispose()
                TSSL_NomFichier_en_fond_ecran.Text = Path.GetFileName(nomfichier)
                SetProcessWorkingSetSize()
            Else
                Form3.Afficher_Info_bulle(Lang_Message(5), nomfichier)

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub picImg_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picImg.DragEnter

        Try

            ' Only file-list drags are accepted, and any other data gets no effect, so the drop
            ' handler is never called for it.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy

            Else
                e.Effect = DragDropEffects.None

            End If

        Catch ex As Exception
            Form3.Afficher_Info_bulle(Lang_Message(5), ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Only the first dropped item is used. A file selects its containing folder and a folder is
    ''' used as is, then the configuration is saved and the form is rebuilt from the new list.
    ''' </summary>
    Private Sub picImg_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picImg.DragDrop
        Dim s As String
        Dim array() As String

        Try
            ' The slideshow timer is paused before the image list is replaced. Afficher_Options
            ' then leaves it stopped.
            If b_Diaporama = True Then tmTime.Enabled = False

            'recupere tous les fichiers et dossiers
            array = e.Data.GetData(DataFormats.FileDrop)
            'recupere le premier de la liste
            s = array(0)

            If IO.File.Exists(s) Then      ' si c'est un fichier
                s = Good_DIR(Path.GetDirectoryName(s))
                If IO.Directory.Exists(s) Then

                    ImageFolder = s
                    Sauvegarder_Configuration(ImageFolder)
                    Afficher_Options()

                    Call ecrireINI_utilisateur()

                Else
                    Form3.Afficher_Info_bulle(Lang_Message(5), s)

                End If

            Else
                ' Anything that is not an existing file is treated as a folder path.
                s = Good_DIR(array(0))
                If IO.Directory.Exists(s) Then

                    ImageFolder = s
                    Sauvegarder_Configuration(ImageFolder)
                    Afficher_Options()

                    Call ecrireINI_utilisateur()

                Else
                    Form3.Afficher_Info_bulle(Lang_Message(5), s)

                End If

            End If

        Catch ex As Exception
            Form3.Afficher_Info_bulle(Lang_Message(5), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Scrolling only previews the chosen image; it is applied as wallpaper only by a double-click,
    ''' the apply button or the slideshow.
    ''' </summary>
    Private Sub HSB_Wallpaper_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HSB_Wallpaper.Scroll
        If nb_images <= 0 Then Exit Sub

        s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & HSB_Wallpaper.Value, 0)
        Afficher_Miniature_image(s_image)

    End Sub

    ''' <summary>
    ''' Advances one step and wraps past the last image back to the first. For example, with 3
    ''' images the index goes 2, 3, 1. The step is applied as wallpaper only when the menu option is
    ''' checked.
    ''' </summary>
    Private Sub Diaporama_Wallpaper()

        If HSB_Wallpaper.Value < nb_images Then
            HSB_Wallpaper.Value += 1
            s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & HSB_Wallpaper.Value, 0)

        Else
            HSB_Wallpaper.Value = 1
            s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & HSB_Wallpaper.Value, 0)

        End If

        Afficher_Miniature_image(s_image)

        If DisplayAsWallpaperToolStripMenuItem.Checked Then zap()

    End Sub

    ''' <summary>
    ''' Shows the remaining count and changes the image once the count exceeds Delay. For example,
    ''' with Delay_reel = 3, Delay is 4, the label reads 3, 2, 1, 0, 0, and the change happens on
    ''' the fifth tick, when the count is 5.
    ''' </summary>
    Private Sub tmTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmTime.Tick

        If Delay - t_next_change > 0 Then
            ' Str yields a leading space for positive values, so the label reads "T: 3".
            TSL_Wallpaper.Text = "T:" & Str(Delay - t_next_change)
        Else
            TSL_Wallpaper.Text = "T: 0"
        End If

        If t_next_change > Delay Then

            ' Re-enabling the timer after the change restarts its interval, so the next countdown
            ' starts from the end of the change.
            tmTime.Enabled = False

            Diaporama_Wallpaper()

            t_next_change = 0

            tmTime.Enabled = True

        End If

        t_next_change += 1

    End Sub

    Private Sub DUD_Timer_SelectedItemChanged(sender As System.Object, e As System.EventArgs)

        ' Sets one tick to one second and restarts the countdown.
        tmTime.Interval = Delay * 1000
        t_next_change = 0
        TSL_Wallpaper.Text = "T: 0"

    End Sub

    Private Sub picImg_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picImg.MouseDoubleClick

        ' zap reads the index from the scrollbar again itself.
        s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & HSB_Wallpaper.Value, 0)
        zap()

    End Sub

    Private Sub TSB_Options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSB_Options.Click

        ' The button is disabled while Form2 is opened or closed. Form2_open decides which of the
        ' two happens.
        TSB_Options.Enabled = False

        If Form2_open = True Then
            Form2.Close()
        Else
            Form2.Show()

        End If

        TSB_Options.Enabled = True

    End Sub

    Private Sub TSB_Localiser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSB_Localiser.Click
        Dim newEditProcess As New System.Diagnostics.Process

        Try
            TSB_Localiser.Enabled = False

            If nb_images > 0 Then
                ' Starting a process on a directory path opens that folder through the shell.
                ' Close releases the Process object and does not end the launched program.
                newEditProcess.StartInfo.FileName = Path.GetDirectoryName(s_image)
                newEditProcess.Start()
                newEditProcess.Close()
            Else
                Form3.Afficher_Info_bulle(Lang_Form1(3), Str(nb_images))

            End If


            TSB_Localiser.Enabled = True

        Catch ex As Exception
            Form3.Afficher_Info_bulle(Lang_Message(5), ex.Message)
            TSB_Localiser.Enabled = True
        End Try

    End Sub

    Private Sub TSB_Zap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSB_Zap.Click

        TSB_Zap.Enabled = False

        If nb_images > 0 Then zap() Else Form3.Afficher_Info_bulle(Lang_Form1(3), Str(nb_images))

        TSB_Zap.Enabled = True

    End Sub

    Private Sub TSB_Diaporama_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSB_Diaporama.ButtonClick

        ' Starting at 1 matches the count the timer handler expects after a change.
        t_next_change = 1

        If Not tmTime.Enabled Then

            ' While the slideshow runs, the locate and apply buttons are disabled. DoEvents
            ' repaints them and the icon before the image is loaded and applied.
            TSB_Diaporama.Image = My.Resources.vert

            TSB_Localiser.Enabled = False
            TSB_Zap.Enabled = False

            Application.DoEvents()

            s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & HSB_Wallpaper.Value, 0)
            Afficher_Miniature_image(s_image)

            If DisplayAsWallpaper Then zap()

            tmTime.Enabled = True

        Else

            TSB_Diaporama.Image = My.Resources.rouge

            ' When the slideshow stops, the buttons are enabled again only if there are images.
            TSB_Localiser.Enabled = Not nb_images = 0
            TSB_Zap.Enabled = Not nb_images = 0
            Application.DoEvents()
            tmTime.Enabled = False

            'redémarrer diaporama à vide
            TSSL_nb_image.Text = "Nb : " & nb_images

        End If

        ' b_Diaporama mirrors the timer state so the drag-and-drop handler knows whether a
        ' slideshow is running.
        b_Diaporama = tmTime.Enabled
        t_next_change = 1
        TSL_Wallpaper.Text = "T: 0"

    End Sub

    Private Sub DisplayAsWallpaperToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayAsWallpaperToolStripMenuItem.Click

        If DisplayAsWallpaper Then
            DisplayAsWallpaper = False
        Else
            DisplayAsWallpaper = True

        End If
        DisplayAsWallpaperToolStripMenuItem.Checked = DisplayAsWallpaper

        Application.DoEvents()

        ' Turning the option on applies the selected image at once. Either state is stored as
        ' "True" or "False" for CBool in Afficher_Options.
        If DisplayAsWallpaper Then
            s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & HSB_Wallpaper.Value, 0)
            zap()

            ecrireINI(Fich_Config_INI, "Param", "DisplayAsWallpaper", "True")


        Else
            ecrireINI(Fich_Config_INI, "Param", "DisplayAsWallpaper", "False")

        End If

    End Sub


    ''' <summary>
    ''' Stores the chosen delay num in Delay_reel and num + 1 in Delay, which the tick handler
    ''' compares against. Only the matching item among the nine is checked, and a value outside 1 to
    ''' 9 leaves every item unchecked. The raw num is saved to the settings.
    ''' </summary>
    Private Sub Set_Delay(ByVal num As Integer)

        Delay = num + 1
        Delay_reel = num

        TSMI_Delay_1.Checked = False
        TSMI_Delay_2.Checked = False
        TSMI_Delay_3.Checked = False
        TSMI_Delay_4.Checked = False
        TSMI_Delay_5.Checked = False
        TSMI_Delay_6.Checked = False
        TSMI_Delay_7.Checked = False
        TSMI_Delay_8.Checked = False
        TSMI_Delay_9.Checked = False

        Select Case num
            Case 1
                TSMI_Delay_1.Checked = True
            Case 2
                TSMI_Delay_2.Checked = True
            Case 3
                TSMI_Delay_3.Checked = True
            Case 4
                TSMI_Delay_4.Checked = True
            Case 5
                TSMI_Delay_5.Checked = True
            Case 6
                TSMI_Delay_6.Checked = True
            Case 7
                TSMI_Delay_7.Checked = True
            Case 8
                TSMI_Delay_8.Checked = True
            Case 9
                TSMI_Delay_9.Checked = True
            Case Else

        End Select

        ecrireINI(Fich_Config_INI, "Param", "Delay", Str(Delay_reel))

    End Sub

    Private Sub TSMI_Delay_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delay_1.Click
        Set_Delay(1)
    End Sub

    Private Sub TSMI_Delay_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delay_2.Click
        Set_Delay(2)
    End Sub

    Private Sub TSMI_Delay_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delay_3.Click
        Set_Delay(3)
    End Sub


    Private Sub TSMI_Delay_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delay_4.Click
        Set_Delay(4)
    End Sub


    Private Sub TSMI_Delay_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delay_5.Click
        Set_Delay(5)
    End Sub


    Private Sub TSMI_Delay_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delay_6.Click
        Set_Delay(6)
    End Sub


    Private Sub TSMI_Delay_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delay_7.Click
        Set_Delay(7)
    End Sub


    Private Sub TSMI_Delay_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delay_8.Click
        Set_Delay(8)
    End Sub

    Private Sub TSMI_Delay_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delay_9.Click
        Set_Delay(9)
    End Sub

End Class
