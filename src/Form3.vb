' Runs the tray-resident main window of a wallpaper changer. At load it sets up the data and user
' folders, picks a language, reads the settings from an INI file in the user's application data
' folder and records the current desktop wallpaper. It then either runs first-time initialization
' or loads or rebuilds the image database. A timer counts ticks and calls changement_wallpaper
' once the configured interval has elapsed, and b_ACTION_EN_COURS stops a tick from starting a
' change while another one is running. Tray menu items toggle options kept in variables declared
' outside this class, open or close the other forms, switch language and rescan the image folder.
' Actualiser_Affichage_Temps is the shared step that starts or stops the timer and makes the tray
' icon, tooltip and check marks match those variables.
Imports System.Globalization
Partial Public Class Form3
    Private i_valeur As Integer
    Private s_valeur As String
    Private b_valeur As Boolean

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf Form3_Load
        ' Load and Tick are attached here instead of with Handles clauses, so adding a Handles
        ' clause to either method would make it run twice per event.
        AddHandler tmTime.Tick, AddressOf tmTime_Tick
    End Sub

    '---------------------------------------------
    'DEMARRAGE DE L'APPLICATION
    '---------------------------------------------
    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Later paths are built by plain concatenation onto these folder variables, so they depend
        ' on Good_DIR returning a path that ends with its separator.
        Repertoire_application = Good_DIR(My.Application.Info.DirectoryPath)
        exedir = Repertoire_application
        DataFolder_DEF()
        Repertoire_utilisateur = Good_DIR(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ZWPClassic"))
        Creation_repertoire(Repertoire_utilisateur)
        ' Fich_Config_INI has to be set before any lireINI call below, because every setting is
        ' read from this file.
        Fich_Config_INI = Repertoire_utilisateur & "ZWPClassic.ini"

        'Langue : celle du systeme au premier demarrage
        Langue = lireINI(Fich_Config_INI, "Param", "Langue")
        ' An empty value means no language has been saved yet. The OS install language is used
        ' instead: "fr-FR" becomes "fr", and "es-ES" becomes "es" and then "sp", the code that the
        ' Spanish menu item and Afficher_Options use.
        If Langue = "" Then
            Langue = Microsoft.VisualBasic.Left(GetOSLanguage(), 2)
            If Langue = "es" Then Langue = "sp"
        End If
        ' Change_Langue runs before Afficher_Options because the menu texts are taken from the
        ' Lang_Form arrays for the current language.
        Change_Langue()
        Afficher_Options()

        'Lecture des parametres (la valeur par defaut est ecrite si elle manque)
        Dim dossier_defaut As String = DIR_ALLUSERDATA
        ' A bundled photo folder next to the executable takes priority over the shared data folder
        ' as the default image folder. The default only matters when ImageFolder is missing from
        ' the INI.
        If System.IO.Directory.Exists(exedir & "Other\Photos") Then dossier_defaut = Good_DIR(exedir & "Other\Photos")
        b_Sub_Directory_images = lireINI_DEF(Fich_Config_INI, "Param", "Sub_Directory_images", "False")
        UpDate_Start = lireINI_DEF(Fich_Config_INI, "Param", "UpDate_Start", "False")
        ImageFolder = lireINI_DEF(Fich_Config_INI, "Param", "ImageFolder", dossier_defaut)
        ForcerRESOL = lireINI_DEF(Fich_Config_INI, "Param", "ForcerRESOL", "False")
        ResolutionMAX = lireINI_DEF(Fich_Config_INI, "Param", "ResolutionMAX", "0")
        b_Change_Start = lireINI_DEF(Fich_Config_INI, "Param", "Change_Start", "False")
        b_FileName = lireINI_DEF(Fich_Config_INI, "Param", "FileName", "True")
        Choice_Title = lireINI_DEF(Fich_Config_INI, "Param", "Choice_Title", "1")
        b_Around = lireINI_DEF(Fich_Config_INI, "Param", "Around", "True")
        Choice_Around = lireINI_DEF(Fich_Config_INI, "Param", "Choice_Around", "5")
        TempsChange = lireINI_DEF(Fich_Config_INI, "Param", "TempsChange", "15")
        Choix_temps = lireINI_DEF(Fich_Config_INI, "Param", "TempsChoix", "0")
        AutoAleatoire = lireINI_DEF(Fich_Config_INI, "Param", "AutoAleatoire", "False")
        NonFormatPortrait = lireINI_DEF(Fich_Config_INI, "Param", "NonFormatPortrait", "False")
        JouerSon_Clock = lireINI_DEF(Fich_Config_INI, "Param", "JouerSonClock", "False")
        JouerSon_Wallpaper = lireINI_DEF(Fich_Config_INI, "Param", "JouerSonWallpaper", "False")
        TRES_PETIT = lireINI_DEF(Fich_Config_INI, "Param", "TRES_PETIT", "128")
        PETIT = lireINI_DEF(Fich_Config_INI, "Param", "PETIT", "2")
        NORMAL = lireINI_DEF(Fich_Config_INI, "Param", "NORMAL", "1")
        GRAND = lireINI_DEF(Fich_Config_INI, "Param", "GRAND", "0")
        AutoChangement = lireINI_DEF(Fich_Config_INI, "Param", "AutoChangement", "False")
        StartMin = lireINI_DEF(Fich_Config_INI, "Param", "StartMin", "True")
        AutoStart = lireINI_DEF(Fich_Config_INI, "Param", "AutoStart", "False")
        DisplayAsWallpaper = lireINI_DEF(Fich_Config_INI, "Param", "DisplayAsWallpaper", "False")
        DisplayDefWallpaper = lireINI_DEF(Fich_Config_INI, "Param", "DisplayDefWallpaper", "False")
        Delay_reel = lireINI_DEF(Fich_Config_INI, "Param", "Delay", "3")
        Fich_Mask = lireINI(Fich_Config_INI, "Param", "Mask")
        ' Val returns 0 for a missing, empty or non-numeric entry, so the image index falls back
        ' to the first image.
        s_image_index = Val(lireINI(Fich_Config_INI, "Index", "NUM"))
        NomFichier_en_fond_ecran = lireINI(Fich_Config_INI, "Index", "NAME")

        'Fichiers de travail des effets
        Fond_filtre = Repertoire_utilisateur & "Fond_filtre.png"
        Fond_filtre_2 = Repertoire_utilisateur & "Fond_filtre_2.png"
        WallPaper = Repertoire_utilisateur & "WallPaper.bmp"
        Photo_source = Repertoire_utilisateur & "Photo_source.png"
        Photo_resize = Repertoire_utilisateur & "Photo_resize.png"
        Masque_def = Repertoire_utilisateur & "MASK_special.jpg"

        'Polices installees
        Fonts = New System.Drawing.Text.InstalledFontCollection().Families
        ' Nb_Fonts holds the highest valid index into Fonts, not the number of fonts.
        Nb_Fonts = Fonts.Length - 1

        'Fond d'ecran du bureau avant tout changement
        Dim fond As New System.Text.StringBuilder(260)
        ' The buffer's capacity is passed as its length, so the returned path can be at most 260
        ' characters. Reading it before any change means Fond_ecran_defaut keeps the wallpaper as
        ' it was at startup.
        SystemParametersInfo(SPI_GETDESKWALLPAPER, fond.Capacity, fond, 0)
        Fond_ecran_defaut = fond.ToString

        ' Any value other than "0", including a missing key, runs first-time initialization.
        ' INITIALISATION_ZAPWALLPAPER then writes Ballon_Tip so that later starts take the Else
        ' branch.
        If lireINI(Fich_Config_INI, "Param", "Ballon_Tip") <> "0" Then
            INITIALISATION_ZAPWALLPAPER()
        Else
            ' The image database is rebuilt from ImageFolder when a rescan at startup is requested
            ' or the XML base file does not exist. Otherwise the saved base is loaded.
            If UpDate_Start Or Not System.IO.File.Exists(Repertoire_utilisateur & Nom_Base_XML) Then
                Sauvegarder_Configuration(ImageFolder)
            Else
                Charger_base()
            End If
            If b_Change_Start Then changement_wallpaper()
        End If
        If Not StartMin Then WindowState = FormWindowState.Normal
        ' Turns the timer on and refreshes the tray state after either startup path.
        Actualiser_Affichage_Temps(True)
    End Sub

    '---------------------------------------------
    'TIMER : CHANGEMENT AUTOMATIQUE ET CARILLON
    '---------------------------------------------
    Private Sub tmTime_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' t_change counts timer ticks. It is reset only here after an automatic change and by the
        ' double-click handler.
        t_change += 1
        If AutoChangement And Not b_ACTION_EN_COURS Then
            ' c_temps est en minutes (Choix_temps 0) ou en secondes (Choix_temps 1)
            If (Choix_temps = 0 And t_change >= c_temps * 60) Or (Choix_temps = 1 And t_change >= c_temps) Then
                changement_wallpaper()
                t_change = 0
            End If
        End If
        ' The chime plays only when a tick lands exactly on second 0 of minute 0 and the sound
        ' file exists beside the executable.
        If JouerSon_Clock And Now.Minute = 0 And Now.Second = 0 And System.IO.File.Exists(Repertoire_application + "CARILLON.WAV") Then
            My.Computer.Audio.Play(Repertoire_application + "CARILLON.WAV")
        End If
    End Sub

    '---------------------------------------------
    ' OS LANGUAGE
    '---------------------------------------------
    Private Function GetOSLanguage() As String
        ' InstalledUICulture gives the language the OS was installed with, not the user's current
        ' UI culture. It returns a tag such as "en-US".
        Return System.Globalization.CultureInfo.InstalledUICulture.IetfLanguageTag
    End Function
    '-----------------------------------------
    'AFFICHER UNE BULLE D'INFORMATION
    '-----------------------------------------
    Sub Afficher_Info_bulle(ByVal titre As String, ByVal message As String)
        ' In Visual Basic, comparing a String with Nothing treats Nothing as "", so an empty title
        ' or message also suppresses the balloon.
        If titre <> Nothing And message <> Nothing Then
            ntInc.BalloonTipTitle = titre
            ntInc.BalloonTipText = message
            ' The argument is the display timeout in milliseconds.
            ntInc.ShowBalloonTip(5000)
        End If
    End Sub

    ''' <summary>
    ''' Derives DIR_ALLUSERDATA from the shared application data path and makes sure that folder
    ''' exists. Any exception is shown in a message box so that Form3_Load can continue.
    ''' </summary>
    Private Sub DataFolder_DEF()
        Try
            'On recupère la version de l'application
            Dim m_version As String
            Dim m_tab() As String
            m_version = My.Application.Info.Version.ToString
            'On crée le dossier des données
            m_tab = Split(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, m_version)
            'On supprime l'ancien dossier
            DIR_ALLUSERDATA = Good_DIR(m_tab(0))
            Effacer_repertorie(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData)
            'On crée le nouveau dossier
            Creation_repertoire(DIR_ALLUSERDATA)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' First-run setup. The timer is stopped first so that a tick cannot start a change while the
    ''' defaults are written and the database is built. The steps run in this order: defaults, index
    ''' reset, database, menu texts, balloon, Ballon_Tip marker, first wallpaper change, timer
    ''' restart.
    ''' </summary>
    Sub INITIALISATION_ZAPWALLPAPER()
        'ON DESACTIVE LE TIMER
        Actualiser_Affichage_Temps(False)
        'On charge les donnees par default
        ecrireINI_utilisateur()
        'RAZ d'index
        s_image_index = 0
        ' Stores the reset index and the current file name so that the next startup reads a
        ' consistent starting point from the Index section.
        ecrireINI(Fich_Config_INI, "Index", "NUM", Str(s_image_index))
        ecrireINI(Fich_Config_INI, "Index", "NAME", NomFichier_en_fond_ecran)
        'ON CREER LA BASE DE DONNEES
        Sauvegarder_Configuration(ImageFolder)
        'ON AFFICHE LES OPTIONS
        Afficher_Options()
        'ON AFFICHE LE MESSAGE
        Afficher_Info_bulle("ZapWallPaper Classic - " + My.Application.Info.Version.ToString, Lang_Form2(17))
        ' Writing Ballon_Tip here is what makes the next startup skip this routine.
        ecrireINI(Fich_Config_INI, "Param", "Ballon_Tip", Str(0))
        'ON CHANGE DE WALLPAPER
        ZapWallPaper()
        'ON ACTIVE LE TIMER
        Actualiser_Affichage_Temps(True)
    End Sub

    ''' <summary>
    ''' A val of 1 stores the executable path under the product name in the current user's Run key.
    ''' Any other value sets that entry to an empty string. Failures are ignored silently, including
    ''' a missing key, which leaves reg as Nothing.
    ''' </summary>
    Sub MAJ_Autostart_with_windows(ByVal val As Integer)
        Try
            Dim reg As Microsoft.Win32.RegistryKey = _
            Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            If val = 1 Then
                reg.SetValue(Application.ProductName, _
                   Application.ExecutablePath)
            Else
                reg.SetValue(Application.ProductName, "")
            End If
            reg.Close()
        Catch ex As Exception
        End Try
    End Sub

    '-----------------------------------------
    'AFFICHER LES OPTIONS
    '-----------------------------------------
    Private Sub Afficher_Options()
        OptionsToolStripMenuItem.Text = Lang_Form3(1)
        UpdateDatabaseToolStripMenuItem.Text = Lang_Form3(9)
        OuvrirToolStripMenuItem.Text = Lang_Form1(6)
        RandomChangeToolStripMenuItem.Text = Lang_Form2(11)
        PlayingSoundToolStripMenuItem.Text = Lang_Form3(6)
        ClockToolStripMenuItem.Text = Lang_Form3(10)
        WallpaperToolStripMenuItem.Text = Lang_Form3(11)
        AutomatiqueChangeToolStripMenuItem.Text = Lang_Form3(3)
        WallpaperPreviousToolStripMenuItem.Text = Lang_Form3(7)
        ChangeWallpaperToolStripMenuItem.Text = Lang_Form3(8)
        LanguageToolStripMenuItem.Text = Lang_Form3(2)
        ' All five language items are cleared first so that exactly one ends up checked. An
        ' unrecognized code checks English.
        EnglishToolStripMenuItem.Checked = False
        FrenchToolStripMenuItem.Checked = False
        SpanishToolStripMenuItem.Checked = False
        ItalianToolStripMenuItem.Checked = False
        DeutchToolStripMenuItem.Checked = False
        Select Case Langue
            Case "en"
                EnglishToolStripMenuItem.Checked = True
            Case "fr"
                FrenchToolStripMenuItem.Checked = True
            Case "sp"
                SpanishToolStripMenuItem.Checked = True
            Case "it"
                ItalianToolStripMenuItem.Checked = True
            Case "de"
                DeutchToolStripMenuItem.Checked = True
            Case Else
                EnglishToolStripMenuItem.Checked = True
        End Select
        AProposToolStripMenuItem.Text = Lang_Form3(4)
        AideToolStripMenuItem.Text = Lang_Form3(12)
        QuitterToolStripMenuItem2.Text = Lang_Form3(5)
    End Sub

    '---------------------------------------------
    'FERMETURE DE L'APPLICATION
    '---------------------------------------------
    Private Sub Form3_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the window goes through the same Quitter routine as the Quit menu item.
        Quitter()
    End Sub

    '---------------------------------------------
    'DOUBLE CLIC SUR L'ICONE DANS LA BARRE DES TACHES
    '---------------------------------------------
    Private Sub ntInc_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ntInc.MouseDoubleClick
        'double click gauche avec la souris
        If e.Button = MouseButtons.Left Then
            ' The counter is reset before and after the change so that the automatic interval
            ' counts again from the moment of this manual change.
            t_change = 0
            ' With no images in the database, a message naming the image folder is shown and
            ' nothing is changed.
            If nb_images = 0 Then
                MsgBox(Lang_Form1(5) + vbCrLf + ImageFolder, MsgBoxStyle.Critical)
            Else
                changement_wallpaper()
            End If
            t_change = 0
        End If
    End Sub

    '---------------------------------------------
    'CHANGEMENT DE WALLAPAPER
    '---------------------------------------------
    Sub changement_wallpaper()
        'depart_form_carousel
        b_ACTION_EN_COURS = True
        Form1.Close()
        ZapWallPaper()
        'audio
        If JouerSon_Wallpaper = True And System.IO.File.Exists(Repertoire_application + "CARILLON.WAV") Then
            My.Computer.Audio.Play(Repertoire_application + "CARILLON.WAV")
        End If
        b_ACTION_EN_COURS = False

    End Sub
    '---------------------------------------------
    'ACTUALISATION DU OLL DES RESSOURCES
    '---------------------------------------------
    Public Sub Actualiser_Affichage_Temps(ByVal b_timer As Boolean)
        'Ressourcer
        tmTime.Enabled = b_timer
        ' c_temps is copied from TempsChange on every refresh, so a new interval takes effect the
        ' next time this routine runs.
        c_temps = TempsChange
        ' Three tray states: the configuration icon while Form1 or Form2 is open, the automatic
        ' icon with the interval in the tooltip, or the stopped icon.
        If Form1_open = False And Form2_open = False Then
            If AutoChangement = True Then
                ntInc.Text = "ZapWallPaper - " + Lang_Message(3) + " ~" + CStr(c_temps) + " min"
                ntInc.Icon = My.Resources.BE_SCREEN_AUTO
            Else
                ntInc.Icon = My.Resources.BE_SCREEN_STOP
                ntInc.Text = "ZapWallPaper"
            End If
        Else
            ntInc.Icon = My.Resources.BE_SCREEN_CONF
            ntInc.Text = "ZapWallPaper"
        End If
        ' Keeps the tray menu check marks in line with the shared option variables after they
        ' change anywhere.
        RandomChangeToolStripMenuItem.Checked = AutoAleatoire
        ClockToolStripMenuItem.Checked = JouerSon_Clock
        WallpaperToolStripMenuItem.Checked = JouerSon_Wallpaper
        AutomatiqueChangeToolStripMenuItem.Checked = AutoChangement
        SetProcessWorkingSetSize()
    End Sub

    '---------------------------------------------
    'FORMULAIRE -> Change or scan image
    '---------------------------------------------
    Private Sub OuvrirToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OuvrirToolStripMenuItem.Click
        ' The menu item toggles the form, closing it if it is open and showing it if it is not.
        If Form1_open = True Then
            Form1.Close()
        Else
            Form1.Show()
        End If
    End Sub

    '---------------------------------------------
    'FORMULAIRE -> OPTIONS
    '---------------------------------------------
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        If Form2_open = True Then
            Form2.Close()
        Else
            Form2.Show()
        End If
    End Sub

    '----------------------------------------------
    'FORMULAIRE -> A PROPOS
    '----------------------------------------------
    Private Sub AProposToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AProposToolStripMenuItem.Click
        About.Show()
    End Sub

    '---------------------------------------------
    'CHANGEMENT DE LANGUE
    '---------------------------------------------
    Private Sub INIT_Langue()
        ' The open states are saved before the forms are closed, so that after the language switch
        ' only the forms that were open before are shown again.
        Dim open1 As Boolean, open2 As Boolean
        open1 = Form1_open
        open2 = Form2_open
        'on ferme les formulaires
        If Form1_open = True Then
            Form1.Close()
        End If
        If Form2_open = True Then
            Form2.Close()
        End If
        ' About is closed without reopening, so it shows the new language the next time it is
        ' opened.
        About.Close()
        Change_Langue()
        Afficher_Options()
        If open1 Then
            Form1.Show()
        End If
        If open2 Then
            Form2.Show()
        End If
    End Sub

    '------------------------------------------
    'OPTION -> ENGLISH
    '------------------------------------------
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        ' The language codes set by these handlers match the cases in Afficher_Options.
        Langue = "en"
        INIT_Langue()
    End Sub

    '------------------------------------------
    'OPTION -> FRENCH
    '------------------------------------------
    Private Sub FrenchToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrenchToolStripMenuItem.Click
        Langue = "fr"
        INIT_Langue()
    End Sub

    '------------------------------------------
    'OPTION -> SPANISH
    '------------------------------------------
    Private Sub SpanishToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpanishToolStripMenuItem.Click
        Langue = "sp"
        INIT_Langue()
    End Sub

    '------------------------------------------
    'OPTION -> ITALIAN
    '------------------------------------------
    Private Sub ItalianToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItalianToolStripMenuItem.Click
        Langue = "it"
        INIT_Langue()
    End Sub


    '------------------------------------------
    'OPTION -> DEUTSH
    '------------------------------------------
    Private Sub DeutchToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeutchToolStripMenuItem.Click
        Langue = "de"
        INIT_Langue()
    End Sub

    '----------------------------------------------
    'FORMULAIRE -> QUITTER
    '----------------------------------------------
    Private Sub QuitterToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuitterToolStripMenuItem2.Click
        Quitter()
    End Sub

    '---------------------------------------------------
    'OPTION -> Jouer le son de l'horloge
    '---------------------------------------------------
    Private Sub ClockToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClockToolStripMenuItem.Click
        ' The toggle only changes the in-memory setting and its check mark.
        If JouerSon_Clock = True Then
            JouerSon_Clock = False
        Else
            JouerSon_Clock = True
        End If
        ClockToolStripMenuItem.Checked = JouerSon_Clock
    End Sub

    '--------------------------------------------------
    'OPTION -> Jouer un son lors du changement d'image
    '--------------------------------------------------
    Private Sub WallpaperToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WallpaperToolStripMenuItem.Click
        If JouerSon_Wallpaper = True Then
            JouerSon_Wallpaper = False
        Else
            JouerSon_Wallpaper = True
        End If
        WallpaperToolStripMenuItem.Checked = JouerSon_Wallpaper
    End Sub

    '-------------------------------------------
    'OPTION -> changer de wallpaper
    '-------------------------------------------
    Private Sub ChangeWallpaperToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChangeWallpaperToolStripMenuItem.Click
        'on change
        changement_wallpaper()
    End Sub

    '-------------------------------------------
    'PREVIOUS IMAGE 
    '-------------------------------------------
    Private Sub WallpaperPreviousToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WallpaperPreviousToolStripMenuItem.Click
        'on change
        Form1.Close()
        ' Steps back to the previous image after closing Form1, and plays the wallpaper sound
        ' under the same condition as changement_wallpaper.
        Previous()
        'audio
        If JouerSon_Wallpaper = True And System.IO.File.Exists(Repertoire_application + "CARILLON.WAV") Then
            My.Computer.Audio.Play(Repertoire_application + "CARILLON.WAV")
        End If
    End Sub

    '-------------------------------------------
    'FONCTION ZOUTILS -> Actif/desactif le changement automatique
    '-------------------------------------------
    Private Sub AutomatiqueChangeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutomatiqueChangeToolStripMenuItem.Click
        If AutoChangement = True Then
            AutoChangement = False
        Else
            AutoChangement = True
        End If
        ' Refreshing with True also keeps the timer enabled and updates the icon and tooltip to
        ' show the new state.
        Actualiser_Affichage_Temps(True)
    End Sub

    '-------------------------------------------
    'FONCTION ZOUTILS -> Actif/desactif le changement aleatoire
    '-------------------------------------------
    Private Sub RandomChangeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RandomChangeToolStripMenuItem.Click
        If AutoAleatoire = True Then
            AutoAleatoire = False
        Else
            AutoAleatoire = True
        End If
        Actualiser_Affichage_Temps(True)
    End Sub

    '-------------------------------------------
    'FONCTION ZOUTILS -> MISE A JOUR DE LA BASE DE DONNEES
    '-------------------------------------------
    Private Sub UpdateDatabaseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateDatabaseToolStripMenuItem.Click
        ' The timer is stopped during the rescan so that no automatic change uses a database that
        ' is half rebuilt.
        Actualiser_Affichage_Temps(False)
        Sauvegarder_Configuration(ImageFolder)
        ' Form1 is reopened only if it was open, so that it shows the rebuilt database.
        If Form1_open = True Then
            Form1.Close()
            Form1.Show()
        End If
        Actualiser_Affichage_Temps(True)
    End Sub

    '-------------------------------------------
    'VISITER LE SITE INTERNET
    '-------------------------------------------
    Private Sub Acces_WEB(ByVal adresse As String)
        Try
            Dim processus As New Process
            processus.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ' A URL given as FileName is opened through the shell's default handler. Close
            ' releases this Process object without ending the browser.
            processus.StartInfo.FileName = adresse
            processus.Start()
            processus.Close()
        Catch ex As Exception
            ' A failure to launch is reported to the user instead of being thrown.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub AideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AideToolStripMenuItem.Click
        ' Opens the online help page when Help is chosen from the tray menu.
        Acces_WEB("http://www.wallpaper-help.example/blog/help/")
    End Sub
End Class
