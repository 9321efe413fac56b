''' <summary>Changing the wallpaper: next, previous, random, portrait, timer and the display options.</summary>
Public Class FondEcranTests
    Inherits Banc

    Private Sub Demarrer_sur(ByVal ParamArray fichiers() As String)
        Demarrer()
        Sauvegarder_Configuration(Images("photos", fichiers))
        ' With b_Around off, effects only copy the resized picture, so colours and sizes stay
        ' checkable.
        b_Around = False
    End Sub

    Private Function Taille(ByVal fichier As String) As Size
        ' Using releases the file so that later calls can overwrite it.
        Using image As Image = Image.FromFile(fichier)
            Return image.Size
        End Using
    End Function

    <Fact>
    Public Sub L_image_suivante_de_la_deuxieme_est_la_troisieme_sur_tout_le_bureau()
        Demarrer_sur("1.png:300x200:Red", "2.png:300x200:Lime", "3.png:300x200:Blue")
        s_image_index = 2
        ' From index 2 the next picture is 3; the final wallpaper covers the primary screen and
        ' its centre pixel is the blue of 3.png.
        ZapWallPaper()
        Assert.Equal(3, s_image_index)
        Assert.Equal("3.png", Valeur("Index", "NAME"))
        Assert.Equal(WallPaper, Fond_du_bureau())
        Assert.Equal(Screen.PrimaryScreen.Bounds.Size, Taille(WallPaper))
        Using fond As New Bitmap(WallPaper)
            Assert.Equal(Color.Blue.ToArgb, fond.GetPixel(fond.Width \ 2, fond.Height \ 2).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub Precedent_revient_et_passe_de_la_premiere_a_la_derniere()
        Demarrer_sur("1.png:300x200:Red", "2.png:300x200:Lime", "3.png:300x200:Blue")
        s_image_index = 2
        ' Backward from 2 gives 1, then wraps to 3; forward from 3 wraps to 1.
        Previous()
        Assert.Equal(1, s_image_index)
        Previous()
        Assert.Equal(3, s_image_index)
        ZapWallPaper()
        Assert.Equal(1, s_image_index)
    End Sub

    <Fact>
    Public Sub Le_hasard_reste_dans_la_liste_et_le_portrait_est_passe()
        Demarrer_sur("1.png:300x200:Red", "2.png:200x300:Lime", "3.png:300x200:Blue")
        NonFormatPortrait = True
        s_image_index = 1
        ' 2.png is taller than wide, so from index 1 the next picture accepted is 3; with random
        ' picks, a draw of 2 steps on to 3, so only 1 and 3 appear in ten draws.
        ZapWallPaper()
        Assert.Equal(3, s_image_index)
        AutoAleatoire = True
        For i As Integer = 1 To 10
            ZapWallPaper()
            Assert.Contains(s_image_index, {1, 3})
        Next
    End Sub

    <Fact>
    Public Sub Le_minuteur_change_le_fond_apres_les_secondes_choisies()
        Demarrer_sur("1.png:300x200:Red", "2.png:300x200:Lime")
        s_image_index = 1
        AutoChangement = True
        ' Choix_temps 1 means seconds, so the change is due after 3 of them; t_change is zeroed
        ' before the wait starts.
        Choix_temps = 1
        TempsChange = 3
        Principal.Actualiser_Affichage_Temps(True)
        t_change = 0
        Assert.Equal("ZapWallPaper - Automatic change ~3 min", Principal.ntInc.Text)
        ' at most two ticks, then at least three and at most five
        Attendre(1.5)
        Assert.Equal(1, s_image_index)
        Attendre(3)
        Assert.Equal(2, s_image_index)
    End Sub

    <Fact>
    Public Sub La_classe_de_taille_choisit_etirer_centrer_ou_mosaique()
        Demarrer_sur("grand.png:2000x1500:Red", "moyen.png:300x200:Lime", "petit.png:100x80:Blue")
        Dim bureau As Size = Screen.PrimaryScreen.Bounds.Size
        ' The key is opened afresh for each read, to see the values SetWallpaper has just written.
        Dim style = Function() Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\Desktop").GetValue("WallpaperStyle") &
                               Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\Desktop").GetValue("TileWallpaper")
        SetWallpaper(xFile_image.GetElementValue("xml/Chemin", "Img1", ""), False)
        Assert.Equal(bureau, Taille(Photo_resize))
        Assert.Equal("20", style())
        Assert.Equal(Photo_resize, Fond_du_bureau())
        SetWallpaper(xFile_image.GetElementValue("xml/Chemin", "Img2", ""), False)
        Assert.Equal(New Size(300, 200), Taille(Photo_resize))
        Assert.Equal("00", style())
        SetWallpaper(xFile_image.GetElementValue("xml/Chemin", "Img3", ""), False)
        Assert.Equal(New Size(100, 80), Taille(Photo_resize))
        Assert.Equal("01", style())
    End Sub

    <Fact>
    Public Sub Les_tailles_forcees_suivent_le_bureau()
        Demarrer_sur("moyen.png:300x200:Lime")
        Dim bureau As Size = Screen.PrimaryScreen.Bounds.Size
        ForcerRESOL = True
        ' ResolutionMAX 0 gives the full desktop; 5 gives half of each side, rounded down as
        ' integer division does.
        ResolutionMAX = 0
        SetWallpaper(xFile_image.GetElementValue("xml/Chemin", "Img1", ""), False)
        Assert.Equal(bureau, Taille(Photo_resize))
        ResolutionMAX = 5
        SetWallpaper(xFile_image.GetElementValue("xml/Chemin", "Img1", ""), False)
        Assert.Equal(New Size(bureau.Width \ 2, bureau.Height \ 2), Taille(Photo_resize))
        ' Image_resize fits the picture in the size given
        Image_resize(xFile_image.GetElementValue("xml/Chemin", "Img1", ""), 150, 100, Photo_resize)
        ' 150x100 keeps the 3:2 ratio of 300x200, so the result is exactly that size.
        Assert.Equal(New Size(150, 100), Taille(Photo_resize))
    End Sub
End Class
