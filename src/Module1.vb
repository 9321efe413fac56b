Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Shared state and routines for every window: the settings kept in the INI file, the current
''' position in the picture list, and the path from a picture to the desktop.
''' Sauvegarder_Configuration scans a folder into the XML base, Charger_base counts it,
''' Changer_image picks an index, and SetWallpaper resizes, decorates and applies the chosen file.
''' </summary>
Module Module1

#Region "Variables"
    ' Dossiers et fichiers (un dossier se termine toujours par un separateur)
    Public Repertoire_application As String
    Public exedir As String
    Public Repertoire_utilisateur As String
    Public DIR_ALLUSERDATA As String
    Public Fich_Config_INI As String
    Public ImageFolder As String
    ''' <summary>
    ''' The base lives in Repertoire_utilisateur; Sauvegarder_Configuration rewrites it and
    ''' Charger_base reads it back.
    ''' </summary>
    Public Const Nom_Base_XML As String = "Images.xml"

    ' Parametres sauvegardes par ecrireINI_utilisateur
    Public b_Sub_Directory_images As Boolean
    Public UpDate_Start As Boolean
    Public ForcerRESOL As Boolean
    ''' <summary>
    ''' Read only when ForcerRESOL is set: 0 gives the desktop size, 1 fits the desktop keeping the
    ''' picture's ratio, 2 keeps the picture's size, and any other value takes that many tenths of
    ''' the desktop.
    ''' </summary>
    Public ResolutionMAX As Integer
    Public b_Change_Start As Boolean
    Public TempsChange As Integer
    ' 0 : minutes, 1 : secondes
    Public Choix_temps As Integer
    Public AutoAleatoire As Boolean
    Public NonFormatPortrait As Boolean
    Public JouerSon_Clock As Boolean
    Public JouerSon_Wallpaper As Boolean
    ''' <summary>
    ''' TRES_PETIT is a side length in pixels; PETIT, NORMAL and GRAND are display modes (0 stretch,
    ''' 1 centre, 2 tile) that SetWallpaper uses for small, medium and oversized pictures.
    ''' </summary>
    Public TRES_PETIT As Integer
    Public PETIT As Integer
    Public NORMAL As Integer
    Public GRAND As Integer
    Public AutoChangement As Boolean
    Public StartMin As Boolean
    Public AutoStart As Boolean
    Public DisplayAsWallpaper As Boolean
    Public DisplayDefWallpaper As Boolean
    ''' <summary>
    ''' Written to the Param Delay key when the program quits.
    ''' </summary>
    Public Delay_reel As Integer
    Public Langue As String

    ' Etat du programme
    Public Form1_open As Boolean
    Public Form2_open As Boolean
    Public b_Diaporama As Boolean
    Public b_ACTION_EN_COURS As Boolean
    ''' <summary>
    ''' Number of consecutive Img1, Img2, ... entries counted by Charger_base.
    ''' </summary>
    Public nb_images As Integer
    Public s_image As String
    ''' <summary>
    ''' 1-based position in the list; Changer_image wraps any value outside 1..nb_images.
    ''' </summary>
    Public s_image_index As Integer
    Public NomFichier_en_fond_ecran As String
    Public Delay As Integer
    Public c_temps As Integer
    Public t_change As Integer
    ' Fond d'ecran du bureau au demarrage, remis a la fermeture avec DisplayDefWallpaper
    Public Fond_ecran_defaut As String

    ' Textes de la langue choisie
    Public Lang_Form1() As String
    Public Lang_Form2() As String
    Public Lang_Form3() As String
    Public Lang_Message() As String

    ' Polices installees, de 0 a Nb_Fonts
    Public Fonts() As FontFamily
    Public Nb_Fonts As Integer
    Public Select_Font As String = "Arial"

    ' Base de donnees des images
    Public xFile_image As Fichier_XML

    ''' <summary>
    ''' One generator for the whole program, so successive draws come from a single sequence rather
    ''' than from new generators that could share a time-based seed.
    ''' </summary>
    Private Hasard As New Random
#End Region

#Region "API"
    Public Const SPI_SETDESKWALLPAPER As Integer = 20
    Public Const SPI_GETDESKWALLPAPER As Integer = 115
    ''' <summary>
    ''' Flags 1 and 2 combined: write the change to the user profile and broadcast it to running
    ''' windows.
    ''' </summary>
    Private Const SPIF_UPDATEINIFILE_SENDCHANGE As Integer = 3

    ''' <summary>
    ''' ANSI entry point that takes the path as a string, used to set the wallpaper.
    ''' </summary>
    <DllImport("user32", CharSet:=CharSet.Ansi, EntryPoint:="SystemParametersInfoA")>
    Public Function SystemParametersInfo(ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Integer
    End Function

    ''' <summary>
    ''' Same entry point with a buffer, for SPI_GETDESKWALLPAPER: uParam is the buffer size and
    ''' Windows fills the StringBuilder with the current path.
    ''' </summary>
    <DllImport("user32", CharSet:=CharSet.Ansi, EntryPoint:="SystemParametersInfoA")>
    Public Function SystemParametersInfo(ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As StringBuilder, ByVal fuWinIni As Integer) As Integer
    End Function

    <DllImport("kernel32", EntryPoint:="SetProcessWorkingSetSize")>
    Private Function SetProcessWorkingSetSize_API(ByVal hProcess As IntPtr, ByVal dwMinimumWorkingSetSize As IntPtr, ByVal dwMaximumWorkingSetSize As IntPtr) As Integer
    End Function

    Public Sub SetProcessWorkingSetSize()
        Try
            ' Passing -1 for both sizes asks Windows to trim as many pages as possible from the
            ' working set; any failure is ignored.
            SetProcessWorkingSetSize_API(Process.GetCurrentProcess.Handle, New IntPtr(-1), New IntPtr(-1))
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Dossiers"
    Public Function Good_DIR(ByVal dir As String) As String
        ' Adds the separator only when it is missing, so a folder path ends with exactly one
        ' either way, as the folder variables expect.
        If Not dir.EndsWith(Path.DirectorySeparatorChar) Then dir = dir & Path.DirectorySeparatorChar
        Return dir
    End Function

    Public Sub Creation_repertoire(ByVal dir As String)
        If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
    End Sub

    Public Sub Effacer_repertorie(ByVal dir As String)
        ' Deletes the folder with all its contents; a missing folder is not an error.
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
    End Sub
#End Region

#Region "Base de donnees"
    '---------------------------------------------
    'SAUVEGARDE DU DOSSIER ET CREATION DE LA LISTE DES IMAGES
    '---------------------------------------------
    Public Sub Sauvegarder_Configuration(ByVal dossier As String)
        ImageFolder = dossier
        ' The folder is saved before scanning, so it is kept even when it is missing or holds no
        ' picture.
        ecrireINI(Fich_Config_INI, "Param", "ImageFolder", ImageFolder)

        Dim liste As New List(Of String)
        If Directory.Exists(dossier) Then
            Dim recherche As SearchOption = SearchOption.TopDirectoryOnly
            ' Subfolders are searched only when b_Sub_Directory_images is set.
            If b_Sub_Directory_images Then recherche = SearchOption.AllDirectories
            For Each fichier As String In Directory.GetFiles(dossier, "*", recherche)
                ' Extensions are compared in lower case, so .JPG counts; any other file, such as
                ' .txt, is skipped.
                Select Case LCase(Path.GetExtension(fichier))
                    Case ".bmp", ".jpeg", ".jpg", ".png", ".gif"
                        liste.Add(fichier)
                End Select
            Next
        End If
        Dim tableau() As String = liste.ToArray
        ' Sorts the full paths in place over indices 0 to Length - 1; an empty list gives the
        ' range 0 to -1.
        TrierRapide_TEXTE(0, tableau.Length - 1, tableau)

        ' Overwrites the previous base. Leaving the Using block closes the open elements and the
        ' file, which must happen before Charger_base reads it.
        Using ecrivain As Xml.XmlWriter = Xml.XmlWriter.Create(Repertoire_utilisateur & Nom_Base_XML)
            ecrivain.WriteStartElement("xml")
            ecrivain.WriteStartElement("Chemin")
            For i As Integer = 0 To tableau.Length - 1
                ' Names start at Img1, matching the 1-based indices used by Charger_base and
                ' Changer_image.
                ecrivain.WriteElementString("Img" & (i + 1), tableau(i))
            Next
        End Using
        Charger_base()
    End Sub

    Public Sub Charger_base()
        xFile_image = New Fichier_XML(Repertoire_utilisateur & Nom_Base_XML)
        nb_images = 0
        ' Fichier_XML returns the empty default for a missing element or file, so counting stops
        ' at the first gap: with three entries Img4 is missing and nb_images ends at 3; no file
        ' gives 0.
        While xFile_image.GetElementValue("xml/Chemin", "Img" & (nb_images + 1), "") <> ""
            nb_images += 1
        End While
    End Sub
#End Region

#Region "Fond d'ecran"
    '---------------------------------------------
    'IMAGE SUIVANTE (OU ALEATOIRE) ET PRECEDENTE
    '---------------------------------------------
    Public Sub ZapWallPaper()
        Changer_image(1)
    End Sub

    Public Sub Previous()
        Changer_image(-1)
    End Sub

    Private Sub Changer_image(ByVal sens As Integer)
        If nb_images = 0 Then
            ' With no picture, shows a balloon with the count and leaves the index and wallpaper
            ' as they are.
            Form3.Afficher_Info_bulle(Lang_Form1(3), Str(nb_images))
            Exit Sub
        End If
        ' Au plus un tour de la liste (apres le premier tirage au hasard), pour passer les images au format portrait
        For essai As Integer = 1 To nb_images
            ' A random pick happens only on the first try going forward; Next(1, nb_images + 1)
            ' gives 1 to nb_images inclusive, and later tries step on from the drawn picture.
            If AutoAleatoire And sens > 0 And essai = 1 Then
                s_image_index = Hasard.Next(1, nb_images + 1)
            ElseIf sens > 0 Then
                ' Forward wrap: with 3 pictures, 2 goes to 3 and 3 goes back to 1; 0 or any value
                ' above the count also restarts at 1.
                If s_image_index >= nb_images Then s_image_index = 1 Else s_image_index += 1
            Else
                ' Backward wrap: with 3 pictures, 2 goes to 1, 1 goes to 3, and an index outside
                ' 1..3 jumps to 3.
                If s_image_index <= 1 Or s_image_index > nb_images Then s_image_index = nb_images Else s_image_index -= 1
            End If
            s_image = xFile_image.GetElementValue("xml/Chemin", "Img" & s_image_index, "")
            ' La taille n'est lue que pour passer les images au format portrait
            Dim taille() As String = {}
            ' When portraits are skipped, Size_Image gives a "WxH" text; otherwise taille stays
            ' empty.
            If NonFormatPortrait Then taille = Split(Size_Image(s_image), "x")
            ' OrElse keeps CInt from running when there are fewer than two parts, and such a
            ' picture is accepted. Only a height above the width is skipped: 200x300 is passed
            ' over, a square is kept. If every picture is skipped, the loop ends with the
            ' wallpaper and saved index unchanged, though s_image_index has moved.
            If taille.Length < 2 OrElse CInt(taille(1)) <= CInt(taille(0)) Then
                SetWallpaper(s_image, True)
                NomFichier_en_fond_ecran = Path.GetFileName(s_image)
                ' The Index section keeps the position and file name of the wallpaper just set.
                ecrireINI(Fich_Config_INI, "Index", "NUM", Str(s_image_index))
                ecrireINI(Fich_Config_INI, "Index", "NAME", NomFichier_en_fond_ecran)
                Exit Sub
            End If
        Next
    End Sub

    '---------------------------------------------
    'CREATION DU FOND D'ECRAN ET ENVOI AU BUREAU
    '---------------------------------------------
    Public Sub SetWallpaper(ByVal fichier As String, ByVal b_Effets As Boolean)
        Try
            ' Sizes refer to the primary screen only.
            desktopW = Screen.PrimaryScreen.Bounds.Width
            desktopH = Screen.PrimaryScreen.Bounds.Height
            ' A size text without two numeric parts makes CInt throw, which the Catch below
            ' reports.
            Dim taille() As String = Split(Size_Image(fichier), "x")
            Dim W As Integer = CInt(taille(0))
            Dim H As Integer = CInt(taille(1))
            ' Affichage : 0 etirer, 1 centrer, 2 mosaique
            Dim affichage As Integer = 1
            ' With ForcerRESOL the mode stays 1 (centre) whatever size is computed.
            If ForcerRESOL Then
                Select Case ResolutionMAX
                    Case 0
                        W = desktopW
                        H = desktopH
                    Case 1
                        ' Fit keeping the ratio: a 300x200 picture on a 1920x1080 desktop uses
                        ' min(6.4, 5.4) = 5.4 and becomes 1620x1080.
                        Dim rapport As Double = Math.Min(desktopW / W, desktopH / H)
                        W = CInt(W * rapport)
                        H = CInt(H * rapport)
                    ' Case 2 keeps the picture's own size.
                    Case 2
                    Case Else
                        ' Tenths of the desktop with integer division: 5 on 1920x1080 gives
                        ' 960x540.
                        W = desktopW * ResolutionMAX \ 10
                        H = desktopH * ResolutionMAX \ 10
                End Select
            Else
                ' Without forcing, the mode comes from a size class: wider or taller than the
                ' desktop uses GRAND, both sides at most TRES_PETIT use PETIT, anything else
                ' NORMAL.
                If W > desktopW Or H > desktopH Then
                    affichage = GRAND
                ElseIf W <= TRES_PETIT And H <= TRES_PETIT Then
                    affichage = PETIT
                Else
                    affichage = NORMAL
                End If
                ' Only stretching resizes to the desktop; centred and tiled pictures keep their
                ' size.
                If affichage = 0 Then
                    W = desktopW
                    H = desktopH
                End If
            End If
            ' Writes the picture at W by H to Photo_resize, which every later step reads.
            Image_resize_dim(fichier, W, H, Photo_resize)

            ' Without effects the resized file itself is sent to the desktop.
            Dim fond As String = Photo_resize
            If b_Effets Then
                Dim choix As Integer = Choice_Around
                ' A Choice_Around of 0 draws one of the five effects; the upper bound 6 is
                ' excluded.
                If choix = 0 Then choix = Hasard.Next(1, 6)
                ' b_Around is tested first, so with it off the choice is ignored and the picture
                ' is copied unchanged, giving Wallpaper_Filtre the Photo_source it reads.
                If Not b_Around Then
                    File.Copy(Photo_resize, Photo_source, True)
                ElseIf choix = 1 Then
                    Effet_Around(Photo_resize, Photo_source)
                ElseIf choix = 2 Then
                    Effet_Around_2(Photo_resize, Photo_source)
                ElseIf choix = 3 Then
                    Effet_Around_3(Photo_resize, Photo_source)
                ElseIf choix = 4 Then
                    Effet_Around_4(Photo_resize, Photo_source, fichier)
                Else
                    Effet_Around_5(Photo_resize, Photo_source)
                End If
                ' The filtered result WallPaper becomes the file sent to the desktop.
                Wallpaper_Filtre(Photo_source, WallPaper, fichier)
                fond = WallPaper
            End If

            ' Les valeurs de style que Windows lit pour le fond d'ecran
            Dim bureau As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Control Panel\Desktop")
            ' Written before SystemParametersInfo applies the file: stretch gives WallpaperStyle
            ' 2, tile gives TileWallpaper 1, and centre leaves both at 0.
            bureau.SetValue("WallpaperStyle", IIf(affichage = 0, "2", "0"))
            bureau.SetValue("TileWallpaper", IIf(affichage = 2, "1", "0"))
            bureau.Close()
            SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, fond, SPIF_UPDATEINIFILE_SENDCHANGE)
        Catch ex As Exception
            ' Any failure in the steps above ends here with a balloon showing the error message.
            Form3.Afficher_Info_bulle(Lang_Message(5), ex.Message)
        End Try
    End Sub
#End Region

#Region "Langue et fermeture"
    '---------------------------------------------
    'CHARGEMENT DES TEXTES DE LA LANGUE
    '---------------------------------------------
    Public Sub Change_Langue()
        ' Only the five known codes are kept; anything else, such as "xx", becomes "en", and that
        ' is the value saved below.
        Select Case Langue
            Case "en", "fr", "sp", "it", "de"
            Case Else
                Langue = "en"
        End Select
        ' For French this reads Langue_fr.ini from the application folder.
        Dim fichier As String = Repertoire_application & "Langue_" & Langue & ".ini"
        ' The last argument is the highest index, so Form1 gets 9 texts (0 to 8) and Form3 gets 13
        ' (0 to 12).
        Lang_Form1 = Lire_textes(fichier, "Form1", 8)
        Lang_Form2 = Lire_textes(fichier, "Form2", 30)
        Lang_Form3 = Lire_textes(fichier, "Form3", 12)
        Lang_Message = Lire_textes(fichier, "Message", 5)
        ecrireINI(Fich_Config_INI, "Param", "Langue", Langue)
    End Sub

    Private Function Lire_textes(ByVal fichier As String, ByVal section As String, ByVal dernier As Integer) As String()
        ' An array declared with dernier has dernier + 1 slots, indices 0 to dernier.
        Dim textes(dernier) As String
        For i As Integer = 0 To dernier
            ' Each text sits under its own index as key, from "0" to the last.
            textes(i) = lireINI(fichier, section, CStr(i))
        Next
        Return textes
    End Function

    '---------------------------------------------
    'QUITTER L'APPLICATION
    '---------------------------------------------
    Public Sub Quitter()
        ' Settings are saved before anything is torn down.
        ecrireINI_utilisateur()
        ecrireINI(Fich_Config_INI, "Param", "Langue", Langue)
        ' Restores the wallpaper recorded at start only when the option is on and a path was
        ' recorded.
        If DisplayDefWallpaper And Fond_ecran_defaut <> "" Then
            SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, Fond_ecran_defaut, SPIF_UPDATEINIFILE_SENDCHANGE)
        End If
        ' Hidden before Application.Exit, so the tray icon is gone when the program ends.
        Form3.ntInc.Visible = False
        Application.Exit()
    End Sub
#End Region

End Module
