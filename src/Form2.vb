''' <summary>
''' Options window that copies shared settings into its controls and writes edits back. Form2_Load
''' sets Form2_open, ticks the Form3 menu item and calls Afficher_Options, which fills labels from
''' Lang_Form2 and controls from the globals. Setting a control's SelectedIndex or Checked there can
''' fire the change handlers below, and those write the values straight back into the same globals.
''' Closing calls Valider_Options, which copies the remaining controls into globals and saves them
''' with ecrireINI_utilisateur. Changer_repertoire is public and handles the image folder picker,
''' for both the folder button and the default button.
''' </summary>
Public Class Form2
#Region "Fenetre Options"
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form2_open = True

        Form3.OptionsToolStripMenuItem.Checked = Form2_open

        ' Actualisation de l'Affichage
        Call Afficher_Options()

        Form3.Actualiser_Affichage_Temps(True) 'Revoir temps reel

        ' This runs after Afficher_Options on purpose. Afficher_Options ends by setting
        ' cmb_Fonts.Text to Select_Font or Arial, so the font stored for the current title mode
        ' has to be read from its INI file again here.
        Dim Fichier_ini As String
        ' Mode 0 reads title.ini and modes 1 to 5 read titleN.ini. For example, Choice_Title = 2
        ' gives Repertoire_utilisateur & "title2.ini".
        If Choice_Title > 0 Then
            Fichier_ini = Repertoire_utilisateur & "title" & Choice_Title & ".ini"
        Else : Fichier_ini = Repertoire_utilisateur & "title.ini"
        End If
        cmb_Fonts.Text = lireINI(Fichier_ini, "Font", "name")

    End Sub

    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The window is hidden before anything else, so the user sees it go at once while the
        ' settings are being saved.
        Me.Hide()
        Form2_open = False
        Form3.OptionsToolStripMenuItem.Checked = Form2_open

        Form3.Actualiser_Affichage_Temps(True)
        ' Valider_Options runs after the flag and the menu check are cleared. It takes every value
        ' from the controls, including any not already pushed by a change handler.
        Call Valider_Options()
        SetProcessWorkingSetSize()
    End Sub

    Private Sub Afficher_Options()

        Me.Text = Lang_Form3(1)
        GroupBox1.Text = Lang_Form2(0)
        GroupBox2.Text = Lang_Form2(1)
        Label1.Text = Lang_Form2(2)
        Label2.Text = Lang_Form2(3)
        Label3.Text = Lang_Form2(4)
        chkNonFormatPortrait.Text = Lang_Form2(5)
        chkTailleMAX.Text = Lang_Form2(6)
        GroupBox3.Text = Lang_Form2(8)
        chkAutoStart.Text = Lang_Form2(9)
        chk_update_start.Text = Lang_Form2(23)
        chkStartMin.Text = Lang_Form2(10)
        chkAleatoire.Text = Lang_Form2(11)
        chkAutoChangement.Text = Lang_Form2(12)
        chb_def_wallpaper.Text = Lang_Form2(25)
        chk_ChangeStart.Text = Lang_Form2(28)
        chkJouerSon.Text = Lang_Form2(14)
        chk_sub_directory.Text = Lang_Form2(16)

        chkStartMin.Checked = StartMin
        chkAutoStart.Checked = AutoStart
        chkAutoChangement.Checked = AutoChangement
        ' Str puts a leading space before a non-negative number. The next line sets
        ' ComboBox_choix_temps.SelectedIndex, and its handler refills this list and rewrites the
        ' text.
        ComboBox_Temps.Text = Str(TempsChange)
        ComboBox_choix_temps.SelectedIndex = Choix_temps
        chkAleatoire.Checked = AutoAleatoire
        chkJouerSon.Checked = JouerSon_Clock
        chk_ChangeStart.Checked = b_Change_Start

        txtPath.Text = ImageFolder
        chk_sub_directory.Checked = b_Sub_Directory_images
        chk_update_start.Checked = UpDate_Start

        lbl_Mask.Text = Lang_Form2(30)
        chkTailleMAX.Checked = ForcerRESOL
        txt_Mask.Text = System.IO.Path.GetFileName(Fich_Mask)

        chk_FileName.Text = Lang_Form2(26)
        chk_FileName.Checked = b_FileName
        cmb_title.Items.Clear()
        cmb_title.Items.Add(Lang_Form2(29))
        cmb_title.Items.Add("Mode 1")
        cmb_title.Items.Add("Mode 2")
        cmb_title.Items.Add("Mode 3")
        cmb_title.Items.Add("Mode 4")
        cmb_title.Items.Add("Mode 5")
        ' Index 0 is the language entry and indexes 1 to 5 are "Mode 1" to "Mode 5", so
        ' Choice_Title must be between 0 and 5. A change of index runs
        ' cmb_title_SelectedIndexChanged, which reloads cmb_Fonts.Text from that mode's INI file.
        cmb_title.SelectedIndex = Choice_Title

        ' The font combo and its save button are enabled only when file names are shown and a mode
        ' other than 0 is chosen. The two handlers below keep the same rule.
        cmb_title.Enabled = b_FileName
        If b_FileName = True And Choice_Title <> 0 Then
            btn_save_font.Enabled = True
            cmb_Fonts.Enabled = True
        Else
            btn_save_font.Enabled = False
            cmb_Fonts.Enabled = False
        End If

        chk_around.Text = Lang_Form2(27)
        chk_around.Checked = b_Around
        cmb_Around.Enabled = b_Around
        cmb_Around.Items.Clear()
        cmb_Around.Items.Add(Lang_Form2(29))
        cmb_Around.Items.Add("Mode 1")
        cmb_Around.Items.Add("Mode 2")
        cmb_Around.Items.Add("Mode 3")
        cmb_Around.Items.Add("Mode 4")
        cmb_Around.Items.Add("Mode 5")
        cmb_Around.SelectedIndex = Choice_Around

        cmbResolutionMAX.Items.Clear()
        cmbResolutionMAX.Items.Add(Lang_Form2(7))
        cmbResolutionMAX.Items.Add(Lang_Form2(22))
        cmbResolutionMAX.Items.Add(Lang_Form2(20))
        cmbResolutionMAX.Items.Add("30%")
        cmbResolutionMAX.Items.Add("40%")
        cmbResolutionMAX.Items.Add("50%")
        cmbResolutionMAX.Items.Add("60%")
        cmbResolutionMAX.Items.Add("70%")
        cmbResolutionMAX.Items.Add("80%")
        cmbResolutionMAX.Items.Add("90%")
        cmbResolutionMAX.Items.Add("100%")
        ' There are 11 entries: three language strings, then 30% to 100% in steps of 10. A stored
        ' ResolutionMAX of 5 therefore shows "50%".
        cmbResolutionMAX.SelectedIndex = ResolutionMAX

        cmb_GRAND.Items.Clear()
        cmb_GRAND.Items.Add(Lang_Form2(19))
        cmb_GRAND.Items.Add(Lang_Form2(20))
        cmb_GRAND.Items.Add(Lang_Form2(21))
        cmb_GRAND.SelectedIndex = GRAND

        cmb_NORMAL.Items.Clear()
        cmb_NORMAL.Items.Add(Lang_Form2(19))
        cmb_NORMAL.Items.Add(Lang_Form2(20))
        cmb_NORMAL.Items.Add(Lang_Form2(21))
        cmb_NORMAL.SelectedIndex = NORMAL

        cmb_PETIT.Items.Clear()
        cmb_PETIT.Items.Add(Lang_Form2(19))
        cmb_PETIT.Items.Add(Lang_Form2(20))
        cmb_PETIT.Items.Add(Lang_Form2(21))
        cmb_PETIT.SelectedIndex = PETIT
        ' NumericUpDown.Value throws ArgumentOutOfRangeException if TRES_PETIT lies outside the
        ' control's Minimum and Maximum.
        txt_TRES_PETIT.Value = TRES_PETIT

        chkNonFormatPortrait.Checked = NonFormatPortrait
        chb_def_wallpaper.Checked = DisplayDefWallpaper
        btn_Valider.Text = Lang_Form2(18)

        Dim Fonts_trouve As Boolean = False
        cmb_Fonts.Items.Clear()
        If Nb_Fonts > 0 Then
            ' The bounds are inclusive, so Fonts must hold Nb_Fonts + 1 entries. When Nb_Fonts is
            ' 0, the If above skips the loop and the list stays empty.
            For i As Integer = 0 To Nb_Fonts
                cmb_Fonts.Items.Add(Fonts(i).name)
                If Fonts(i).name = Select_Font Then Fonts_trouve = True
            Next
        End If

        ' If the saved Select_Font is not among the listed names, the combo shows Arial instead.
        If Not Fonts_trouve Then
            cmb_Fonts.Text = "Arial"
        Else
            cmb_Fonts.Text = Select_Font
        End If

    End Sub
    ''' <summary>
    ''' This copies only the controls that have no immediate handler, or that have one but are
    ''' copied again anyway. b_Sub_Directory_images, b_FileName, Choice_Title, b_Around,
    ''' Choice_Around and Fich_Mask are set by their own handlers as the user edits.
    ''' </summary>
    Private Sub Valider_Options()

        Me.Hide()

        ' Sauvegarde des donnees

        UpDate_Start = chk_update_start.Checked
        ImageFolder = txtPath.Text
        ForcerRESOL = chkTailleMAX.Checked
        ResolutionMAX = cmbResolutionMAX.SelectedIndex
        ' The combo text is converted implicitly to the type of TempsChange.
        ' ComboBox_Temps_SelectedIndexChanged has already forced an empty or out-of-range entry
        ' back to "1".
        TempsChange = ComboBox_Temps.Text
        Choix_temps = ComboBox_choix_temps.SelectedIndex
        AutoAleatoire = chkAleatoire.Checked
        NonFormatPortrait = chkNonFormatPortrait.Checked
        JouerSon_Clock = chkJouerSon.Checked
        ' NumericUpDown.Value is a Decimal, and CType to Integer rounds it to the nearest even
        ' number at .5.
        TRES_PETIT = CType(txt_TRES_PETIT.Value, Integer)
        PETIT = cmb_PETIT.SelectedIndex
        NORMAL = cmb_NORMAL.SelectedIndex
        GRAND = cmb_GRAND.SelectedIndex

        b_Change_Start = chk_ChangeStart.Checked
        AutoChangement = chkAutoChangement.Checked
        StartMin = chkStartMin.Checked
        AutoStart = chkAutoStart.Checked

        DisplayDefWallpaper = chb_def_wallpaper.Checked

        ' This saves the user settings after all the globals above have been updated, so the file
        ' gets the final values.
        ecrireINI_utilisateur()
    End Sub

    Public Sub Changer_repertoire()
        ' The folder dialog is rooted at the desktop and opens on the current ImageFolder. If it
        ' is cancelled, nothing changes.
        With Dia
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = ImageFolder 'Correspond au Dossier par defaut
            If .ShowDialog <> DialogResult.OK Then Exit Sub
            txtPath.Text = Dia.SelectedPath

            ' Verification validite repertoire
            If Len(txtPath.Text) <= 3 Then
                ' A path of three characters or fewer, such as "C:\", is refused with a message,
                ' and the text box goes back to the previous ImageFolder.
                MsgBox(Lang_Message(5), MsgBoxStyle.Exclamation)
                txtPath.Text = ImageFolder
                Exit Sub
            End If

            ' Actualisation des données
            ImageFolder = txtPath.Text
            ' The new folder is saved at once. If Form1 is open, it is shown again and its display
            ' refreshed so it uses the new folder.
            Sauvegarder_Configuration(ImageFolder)

            ' Actualisation figure 1
            If Form1_open = True Then
                Form1.Show()
                Form1.Afficher_Options()
            End If

        End With
    End Sub
#End Region

#Region "Controles Fenetre Options"
    Private Sub btnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolder.Click
        ' While the slideshow flag is set, Form1's timer is switched off and its toolbar button
        ' gets the rouge image before the folder dialog opens. b_Diaporama itself is left
        ' unchanged.
        If b_Diaporama Then
            Form1.tmTime.Enabled = False
            Form1.TSB_Diaporama.Image = My.Resources.rouge
        End If

        Changer_repertoire()

    End Sub
    Private Sub chkTailleMAX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTailleMAX.CheckedChanged
        ' The two sizing modes exclude each other. Checked enables only the maximum-resolution
        ' list, and unchecked enables only the three size combos and the very-small value.
        If chkTailleMAX.Checked = True Then
            cmb_GRAND.Enabled = False
            cmb_NORMAL.Enabled = False
            cmb_PETIT.Enabled = False
            txt_TRES_PETIT.Enabled = False
            cmbResolutionMAX.Enabled = True
        Else
            cmb_GRAND.Enabled = True
            cmb_NORMAL.Enabled = True
            cmb_PETIT.Enabled = True
            txt_TRES_PETIT.Enabled = True
            cmbResolutionMAX.Enabled = False
        End If
        ForcerRESOL = chkTailleMAX.Checked
    End Sub

    Private Sub ComboBox_Temps_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Temps.SelectedIndexChanged
        ' These are string comparisons, not numeric ones. "0" and an empty text both become "1",
        ' and "9999" > "999" resets too, while "10" passes because "1" sorts after "0".
        If ComboBox_Temps.Text <= "0" Or ComboBox_Temps.Text > "999" Then ComboBox_Temps.Text = "1"
        TempsChange = ComboBox_Temps.Text
    End Sub

    Private Sub chkAutoStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkAutoStart.Click
        ' CheckState is passed as 0 for unchecked or 1 for checked. Click is raised only by the
        ' user, after the box has toggled, so Afficher_Options setting Checked does not call this.
        Form3.MAJ_Autostart_with_windows(CType(Me.chkAutoStart.CheckState, Integer))
    End Sub

    Private Sub cmbResolutionMAX_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResolutionMAX.SelectedIndexChanged
        ResolutionMAX = cmbResolutionMAX.SelectedIndex
    End Sub

    Private Sub chkAleatoire_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAleatoire.CheckedChanged
        AutoAleatoire = chkAleatoire.Checked
    End Sub

    Private Sub chkJouerSon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkJouerSon.CheckedChanged
        JouerSon_Clock = chkJouerSon.Checked
        ' Switching the clock sound off also switches off JouerSon_Wallpaper. Switching it back on
        ' does not restore it.
        If JouerSon_Clock = False Then JouerSon_Wallpaper = False
    End Sub

    Private Sub cmb_GRAND_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_GRAND.SelectedIndexChanged
        GRAND = cmb_GRAND.SelectedIndex
    End Sub

    Private Sub cmb_NORMAL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_NORMAL.SelectedIndexChanged
        NORMAL = cmb_NORMAL.SelectedIndex
    End Sub

    Private Sub cmb_PETIT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_PETIT.SelectedIndexChanged
        PETIT = cmb_PETIT.SelectedIndex
    End Sub

    Private Sub btn_Valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Valider.Click
        Me.Close()
    End Sub

    Private Sub chk_sub_directory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_sub_directory.CheckedChanged

        ' This also runs when Afficher_Options sets Checked. The Click handler below does the
        ' saving, and only on a user click.
        b_Sub_Directory_images = chk_sub_directory.Checked

    End Sub

    Private Sub chk_sub_directory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_sub_directory.Click

        ' CheckedChanged has already updated b_Sub_Directory_images, so the saved configuration
        ' holds the new value. Form1 is closed and shown again to reload.
        Sauvegarder_Configuration(ImageFolder)
        If Form1_open = True Then
            Form1.Close()
            Form1.Show()
        End If

    End Sub

    Private Sub ComboBox_choix_temps_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_choix_temps.SelectedIndexChanged

        Choix_temps = ComboBox_choix_temps.SelectedIndex
        ComboBox_Temps.Items.Clear()
        ' Mode 0 lists 1 to 59, and mode 1 lists 10 to 59. TempsChange is kept when it is at least
        ' the first entry. Otherwise a default is selected: index 4 ("5") in mode 0 or index 0
        ' ("10") in mode 1. For example, TempsChange = 3 in mode 1 becomes "10".
        Select Case Choix_temps

            Case 0
                For i As Integer = 1 To 59
                    ComboBox_Temps.Items.Add(CStr(i))
                Next
                ' Only the lower bound is checked, so a value above 59 is kept as plain text.
                If CInt(ComboBox_Temps.Items(0).ToString) <= TempsChange Then
                    ComboBox_Temps.Text = TempsChange
                Else
                    ComboBox_Temps.SelectedIndex = 4
                End If

            Case 1
                For i As Integer = 10 To 59
                    ComboBox_Temps.Items.Add(CStr(i))
                Next
                If CInt(ComboBox_Temps.Items(0).ToString) <= TempsChange Then
                    ComboBox_Temps.Text = TempsChange
                Else
                    ComboBox_Temps.SelectedIndex = 0
                End If

        End Select

    End Sub

    Private Sub chb_def_wallpaper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chb_def_wallpaper.CheckedChanged
        DisplayDefWallpaper = chb_def_wallpaper.Checked
    End Sub

    Private Sub chk_FileName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_FileName.CheckedChanged
        b_FileName = chk_FileName.Checked
        cmb_title.Enabled = b_FileName
        ' This applies the same enable rule as Afficher_Options, using the new b_FileName and the
        ' current Choice_Title.
        If b_FileName = False Or Choice_Title = 0 Then
            btn_save_font.Enabled = False
            cmb_Fonts.Enabled = False
        Else
            btn_save_font.Enabled = True
            cmb_Fonts.Enabled = True
        End If

    End Sub
    Private Sub cmb_title_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_title.SelectedIndexChanged
        Choice_Title = cmb_title.SelectedIndex
        If b_FileName = False Or Choice_Title = 0 Then
            btn_save_font.Enabled = False
            cmb_Fonts.Enabled = False
        Else
            btn_save_font.Enabled = True
            cmb_Fonts.Enabled = True
        End If
        Dim Fichier_ini As String
        If Choice_Title > 0 Then
            Fichier_ini = Repertoire_utilisateur & "title" & Choice_Title & ".ini"
        Else : Fichier_ini = Repertoire_utilisateur & "title.ini"
        End If
        ' Each mode change shows the font name stored in that mode's INI file.
        cmb_Fonts.Text = lireINI(Fichier_ini, "Font", "name")
    End Sub

    Private Sub chk_around_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_around.CheckedChanged
        b_Around = chk_around.Checked
        cmb_Around.Enabled = b_Around
    End Sub
    Private Sub cmb_Around_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Around.SelectedIndexChanged
        Choice_Around = cmb_Around.SelectedIndex
    End Sub

    Private Sub Btn_Mask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Mask.Click
        Try
            With OFD
                .Title = "ZapWallPaper Classic"
                .FileName = ""
                ' The picker opens in the current mask's folder if that file exists. Otherwise it
                ' opens in My Pictures, or in My Documents when no pictures folder is reported.
                If Not System.IO.File.Exists(Fich_Mask) Then
                    If My.Computer.FileSystem.SpecialDirectories.MyPictures = Nothing Then
                        .InitialDirectory = Good_DIR(My.Computer.FileSystem.SpecialDirectories.MyDocuments)
                    Else
                        .InitialDirectory = Good_DIR(My.Computer.FileSystem.SpecialDirectories.MyPictures)
                    End If
                Else
                    .InitialDirectory = System.IO.Path.GetDirectoryName(Fich_Mask)
                End If
                .Filter = "Images|*.bmp;*.jpeg;*.jpg;*.png;*.gif"
                .Multiselect = False
            End With

            If OFD.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

            ' Only the path and the displayed name are updated here. A cancelled dialog leaves
            ' Fich_Mask unchanged.
            Fich_Mask = OFD.FileName
            txt_Mask.Text = System.IO.Path.GetFileName(Fich_Mask)

        Catch ex As Exception : MsgBox(ex.Message) : End Try

    End Sub
    Private Sub btn_save_font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save_font.Click
        Try

            Dim Fichier_ini As String
            ' The font is written to titleN.ini before the file name is chosen below. The button
            ' is enabled only when Choice_Title is not 0, so both paths name the same file.
            Fichier_ini = Repertoire_utilisateur & "title" & Choice_Title & ".ini"
            ecrireINI(Fichier_ini, "Font", "name", cmb_Fonts.Text)
            If Choice_Title > 0 Then
                Fichier_ini = Repertoire_utilisateur & "title" & Choice_Title & ".ini"
            Else : Fichier_ini = Repertoire_utilisateur & "title.ini"
            End If
            ' Param_title_ini is called for this mode only when the file does not exist yet.
            If Not System.IO.File.Exists(Fichier_ini) Then Param_title_ini(Choice_Title)

            If System.IO.File.Exists(Fichier_ini) Then
                ' The INI file is opened with the program the shell links to its type. Close frees
                ' the Process object without waiting for or ending that program.
                Dim myProcess As New Process()
                myProcess.StartInfo.FileName = Fichier_ini
                myProcess.Start()
                myProcess.Close()
            End If

        Catch ex As Exception : MsgBox(ex.Message) : End Try

    End Sub

    Private Sub btn_Defaut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Defaut.Click
        If b_Diaporama Then
            Form1.tmTime.Enabled = False
            Form1.TSB_Diaporama.Image = My.Resources.rouge
        End If
        ' The default folder is Other\Photos under exedir when it exists, and otherwise
        ' DIR_ALLUSERDATA. The dialog then opens on it.
        If Not System.IO.Directory.Exists(exedir & "Other\Photos") Then
            ImageFolder = DIR_ALLUSERDATA
        Else
            ImageFolder = Good_DIR(exedir & "Other\Photos")
        End If

        Changer_repertoire()
    End Sub

#End Region

End Class
