''' <summary>The start, the settings file, the options dialog, quitting and autostart.</summary>
Public Class DemarrageTests
    Inherits Banc

    <Fact>
    Public Sub Le_demarrage_montre_l_icone_et_charge_les_ressources()
        Demarrer()
        Assert.True(Principal.ntInc.Visible)
        Assert.NotNull(Principal.ntInc.Icon)
        Assert.Equal("ZapWallPaper", Principal.ntInc.Text)
        Assert.Equal("Configuration...", Principal.OptionsToolStripMenuItem.Text)
        ' the other windows come up with their images
        Principal.OuvrirToolStripMenuItem.PerformClick()
        Assert.NotNull(ZWPClassic.My.Forms.Form1.TSB_Diaporama.Image)
        Principal.OptionsToolStripMenuItem.PerformClick()
        Assert.True(ZWPClassic.My.Forms.Form2.Visible)
        Assert.NotNull(ZWPClassic.My.Forms.Form2.btn_save_font.Image)
    End Sub

    <Fact>
    Public Sub Le_premier_demarrage_ecrit_les_parametres_que_le_suivant_relit()
        Demarrer()
        Assert.Equal("0", Valeur("Param", "Ballon_Tip"))
        Assert.Equal("15", Valeur("Param", "TempsChange"))
        ' Str(30) gives " 30" with a leading space, and the value still reads back as 30.
        ecrireINI(Fich_Config_INI, "Param", "TempsChange", Str(30))
        Demarrer()
        Assert.Equal(30, TempsChange)
        Assert.Equal(30, c_temps)
    End Sub

    <Fact>
    Public Sub Le_dialogue_ferme_sauve_ce_que_le_demarrage_suivant_relit()
        Demarrer()
        Principal.OptionsToolStripMenuItem.PerformClick()
        Dim options As Form2 = ZWPClassic.My.Forms.Form2
        options.chkAleatoire.Checked = True
        options.chkNonFormatPortrait.Checked = True
        options.btn_Valider.PerformClick()
        Assert.False(Form2_open)
        Assert.Equal("True", Valeur("Param", "NonFormatPortrait"))
        AutoAleatoire = False
        NonFormatPortrait = False
        Demarrer()
        Assert.True(AutoAleatoire)
        Principal.OptionsToolStripMenuItem.PerformClick()
        Assert.True(ZWPClassic.My.Forms.Form2.chkNonFormatPortrait.Checked)
        ZWPClassic.My.Forms.Form2.Close()
        ' the saved interval stays, in seconds as in minutes
        For Each choix As Integer() In {New Integer() {1, 30}, New Integer() {0, 7}}
            Choix_temps = choix(0)
            TempsChange = choix(1)
            Principal.OptionsToolStripMenuItem.PerformClick()
            ZWPClassic.My.Forms.Form2.btn_Valider.PerformClick()
            Assert.Equal(CStr(choix(1)), Valeur("Param", "TempsChange"))
        Next
    End Sub

    <Fact>
    Public Sub Quitter_sauve_et_remet_le_fond_du_bureau_du_demarrage()
        Dim origine As String = Images("bureau", "origine.png:30x20:Gray") & "origine.png"
        SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, origine, 0)
        Demarrer()
        Sauvegarder_Configuration(Images("photos", "1.png:300x200:Red"))
        ZapWallPaper()
        Assert.Equal(WallPaper, Fond_du_bureau())
        DisplayDefWallpaper = True
        Delay_reel = 7
        ' The icon is kept before closing so that it can still be checked afterwards.
        Dim icone As NotifyIcon = Principal.ntInc
        ' closing the main form ends in Quitter, as the Quit item does
        Principal.Close()
        Assert.Equal(origine, Fond_du_bureau())
        Assert.Equal("7", Valeur("Param", "Delay"))
        Assert.False(icone.Visible)
    End Sub

    <Fact>
    Public Sub Regles_INI_defaut_ecrit_et_cles_espacees()
        Demarrer()
        Dim fichier As String = Path.Combine(Dossier, "essai.ini")
        ' lireINI_DEF returns the default for a missing key and writes it, so a plain lireINI then
        ' finds "12".
        Assert.Equal("12", lireINI_DEF(fichier, "Param", "Absent", "12"))
        Assert.Equal("12", lireINI(fichier, "Param", "Absent"))
        ' ecrireINI_utilisateur writes the key "ResolutionMAX " with a space
        ResolutionMAX = 7
        ecrireINI_utilisateur()
        Demarrer()
        ' ResolutionMAX survives a save and a restart despite the spaced key.
        Assert.Equal(7, ResolutionMAX)
    End Sub

    <Fact>
    Public Sub La_case_de_demarrage_automatique_ecrit_puis_efface_la_cle_Run()
        ' The Run key is made to exist before the options dialog touches it.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").Close()
        ' read afresh each time: the program closes its own handle
        Dim run = Function() Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("ZWPClassic")
        Demarrer()
        Principal.OptionsToolStripMenuItem.PerformClick()
        Dim options As Form2 = ZWPClassic.My.Forms.Form2
        ' Cliquer raises Click as a user would: the first click stores the executable path under
        ' ZWPClassic, and the second leaves an empty value.
        Cliquer(options.chkAutoStart)
        Assert.Equal(Application.ExecutablePath, run())
        Cliquer(options.chkAutoStart)
        Assert.Equal("", run())
    End Sub
End Class
