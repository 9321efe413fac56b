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
        ecrireINI(Fich_Config_INI, "Param", "TempsChange", Str(30))
        Demarrer()
        Assert.Equal(30, TempsChange)
        Assert.Equal(30, c_temps)
    End Sub
End Class
