''' <summary>Languages and About.</summary>
Public Class LangueTests
    Inherits Banc

    <Fact>
    Public Sub Choisir_le_francais_renomme_le_menu_et_reste_au_demarrage_suivant()
        Demarrer()
        Principal.FrenchToolStripMenuItem.PerformClick()
        Assert.Equal("Quitter", Principal.QuitterToolStripMenuItem2.Text)
        Assert.True(Principal.FrenchToolStripMenuItem.Checked)
        Assert.False(Principal.EnglishToolStripMenuItem.Checked)
        Assert.Equal("fr", Valeur("Param", "Langue"))
        Demarrer()
        Assert.Equal("Aide", Principal.AideToolStripMenuItem.Text)
    End Sub

    <Fact>
    Public Sub Chaque_langue_a_tous_ses_textes_et_un_code_inconnu_donne_l_anglais()
        Demarrer()
        AutoChangement = True
        ' AutoChangement with TempsChange 999 gives a long tray text, which
        ' Actualiser_Affichage_Temps must fit in each language.
        TempsChange = 999
        For Each code As String In {"en", "fr", "sp", "it", "de"}
            Langue = code
            Change_Langue()
            ' Only the listed indices must be non-empty; the others may stay blank.
            For Each i As Integer In {0, 1, 3, 5, 6, 7, 8}
                Assert.NotEqual("", Lang_Form1(i))
            Next
            For i As Integer = 0 To 30
                If i <> 13 And i <> 15 And i <> 24 Then Assert.NotEqual("", Lang_Form2(i))
            Next
            For i As Integer = 1 To 12
                Assert.NotEqual("", Lang_Form3(i))
            Next
            Assert.NotEqual("", Lang_Message(5))
            ' NotifyIcon.Text throws past 63 characters
            Principal.Actualiser_Affichage_Temps(True)
        Next
        ' An unknown code falls back to English, whose Form3 text 5 is "Quit".
        Langue = "xx"
        Change_Langue()
        Assert.Equal("Quit", Lang_Form3(5))
    End Sub

    <Fact>
    Public Sub A_propos_ouvre_la_fenetre()
        Demarrer()
        ' The About item must open its window.
        Principal.AProposToolStripMenuItem.PerformClick()
        Assert.True(ZWPClassic.My.Forms.About.Visible)
    End Sub
End Class
