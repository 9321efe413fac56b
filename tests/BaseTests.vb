''' <summary>The picture database and the slideshow window (Form1).</summary>
Public Class BaseTests
    Inherits Banc

    <Fact>
    Public Sub La_liste_est_triee_sans_les_autres_fichiers_et_avec_les_sous_dossiers_au_choix()
        Demarrer()
        Dim dossier_images As String = Images("photos", "b.png:20x20:Red", "a.jpg:20x20:Red", "c.gif:20x20:Red", "sous/d.bmp:20x20:Red", "notes.txt:20x20:Red")
        Sauvegarder_Configuration(dossier_images)
        Assert.Equal(3, nb_images)
        Assert.Equal(dossier_images & "a.jpg", xFile_image.GetElementValue("xml/Chemin", "Img1", ""))
        Assert.Equal(dossier_images & "c.gif", xFile_image.GetElementValue("xml/Chemin", "Img3", ""))
        ' The default 0 is passed as the text "0", which comes back because Img4 does not exist.
        Assert.Equal("0", xFile_image.GetElementValue("xml/Chemin", "Img4", 0))
        Assert.Equal(dossier_images, Valeur("Param", "ImageFolder"))
        b_Sub_Directory_images = True
        ' A second scan with subfolders adds sous/d.bmp, which sorts after c.gif as Img4.
        Sauvegarder_Configuration(dossier_images)
        Assert.Equal(4, nb_images)
        Assert.Equal(dossier_images & "sous/d.bmp", xFile_image.GetElementValue("xml/Chemin", "Img4", ""))
        ' the list is read back at the next start
        Demarrer()
        Assert.Equal(4, nb_images)
    End Sub

    <Fact>
    Public Sub Un_dossier_vide_donne_zero_et_des_boutons_inactifs()
        Demarrer()
        Sauvegarder_Configuration(Images("vide"))
        Assert.Equal(0, nb_images)
        Principal.OuvrirToolStripMenuItem.PerformClick()
        Dim diaporama As Form1 = ZWPClassic.My.Forms.Form1
        Assert.Equal("Nb : 0", diaporama.TSSL_nb_image.Text)
        Assert.False(diaporama.TSB_Zap.Enabled)
        Assert.False(diaporama.TSB_Diaporama.Enabled)
    End Sub

    <Fact>
    Public Sub Form1_va_a_la_deuxieme_image_et_la_met_en_fond()
        Demarrer()
        Sauvegarder_Configuration(Images("photos", "1.png:300x200:Red", "2.png:300x200:Lime", "3.png:300x200:Blue"))
        Principal.OuvrirToolStripMenuItem.PerformClick()
        Dim diaporama As Form1 = ZWPClassic.My.Forms.Form1
        Assert.Equal("Nb : 3", diaporama.TSSL_nb_image.Text)
        Dim premiere As Image = diaporama.picImg.Image
        diaporama.HSB_Wallpaper.Value = 2
        ' Setting Value does not raise Scroll, so OnScroll is called through reflection, as a
        ' user's drag would call it.
        GetType(ScrollBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(diaporama.HSB_Wallpaper, {New ScrollEventArgs(ScrollEventType.SmallIncrement, 2)})
        Assert.Equal("2.png", diaporama.TSSL_NomFichier_en_fond_ecran.Text)
        ' the thumbnail it replaced is released
        Assert.Throws(Of ArgumentException)(Function() premiere.Width)
        ' The Zap button sets the selected picture as wallpaper, saving its index and name and
        ' sending the filtered WallPaper file to the desktop.
        diaporama.TSB_Zap.PerformClick()
        Assert.Equal("2", Valeur("Index", "NUM"))
        Assert.Equal("2.png", Valeur("Index", "NAME"))
        Assert.Equal(WallPaper, Fond_du_bureau())
    End Sub

    <Fact>
    Public Sub Le_diaporama_passe_a_l_image_suivante_apres_le_delai()
        Demarrer()
        Sauvegarder_Configuration(Images("photos", "1.png:30x20:Red", "2.png:30x20:Lime"))
        ' The delay is written before Form1 opens; after 4.5 seconds the slideshow must have moved
        ' to the second picture.
        ecrireINI(Fich_Config_INI, "Param", "Delay", "1")
        Principal.OuvrirToolStripMenuItem.PerformClick()
        Dim diaporama As Form1 = ZWPClassic.My.Forms.Form1
        diaporama.TSB_Diaporama.PerformButtonClick()
        Assert.True(b_Diaporama)
        Attendre(4.5)
        Assert.Equal(2, diaporama.HSB_Wallpaper.Value)
        Assert.Equal("2.png", diaporama.TSSL_NomFichier_en_fond_ecran.Text)
    End Sub

    <Fact>
    Public Sub Deposer_un_fichier_passe_a_son_dossier()
        Demarrer()
        Sauvegarder_Configuration(Images("photos", "1.png:30x20:Red"))
        Dim autre As String = Images("autre", "a.png:30x20:Red", "b.png:30x20:Lime")
        Principal.OuvrirToolStripMenuItem.PerformClick()
        Dim diaporama As Form1 = ZWPClassic.My.Forms.Form1
        Dim depot As New DataObject(DataFormats.FileDrop, New String() {autre & "b.png"})
        ' OnDragDrop is invoked directly with a FileDrop holding one path, since no real drag
        ' takes place.
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(diaporama.picImg, {New DragEventArgs(depot, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
        Assert.Equal(autre, ImageFolder)
        Assert.Equal(autre, Valeur("Param", "ImageFolder"))
        Assert.Equal("Nb : 2", diaporama.TSSL_nb_image.Text)
    End Sub
End Class
