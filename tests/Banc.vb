''' <summary>
''' Each test gets a fresh home (user folder, registry, remembered wallpaper) and starts the
''' program as My.Application does: Form3, the main form, shown.
''' </summary>
Public MustInherit Class Banc
    Implements IDisposable

    Protected ReadOnly Dossier As String = Path.Combine(Path.GetTempPath(), "zwp-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dossier)
        Environment.SetEnvironmentVariable("HOME", Dossier)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Dossier, ".config"))
    End Sub

    Protected ReadOnly Property Principal As Form3
        Get
            Return ZWPClassic.My.Forms.Form3
        End Get
    End Property

    Protected Sub Demarrer()
        Arreter()
        Principal.Show()
        Application.DoEvents()
    End Sub

    Protected Function Valeur(ByVal section As String, ByVal cle As String) As String
        Return lireINI(Fich_Config_INI, section, cle)
    End Function

    ' A folder of one-colour pictures, each given as "name:WxH:colour".
    Protected Function Images(ByVal nom As String, ByVal ParamArray fichiers() As String) As String
        Dim dossier_images As String = Path.Combine(Dossier, nom) & Path.DirectorySeparatorChar
        For Each fichier As String In fichiers
            Dim part() As String = fichier.Split(":"c)
            Dim taille() As String = part(1).Split("x"c)
            Directory.CreateDirectory(Path.GetDirectoryName(dossier_images & part(0)))
            Using image As New Bitmap(CInt(taille(0)), CInt(taille(1)))
                Using g As Graphics = Graphics.FromImage(image)
                    g.Clear(Color.FromName(part(2)))
                End Using
                image.Save(dossier_images & part(0), Imaging.ImageFormat.Png)
            End Using
        Next
        Return dossier_images
    End Function

    ' A click as the user makes it, for controls that have no PerformClick.
    Protected Sub Cliquer(ByVal controle As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(controle, {EventArgs.Empty})
    End Sub

    Protected Sub Attendre(ByVal secondes As Double)
        Dim fin As Date = Now.AddSeconds(secondes)
        While Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ' The path that the user32 stand-in holds as the desktop's wallpaper.
    Protected Function Fond_du_bureau() As String
        Dim fond As New Text.StringBuilder(260)
        SystemParametersInfo(SPI_GETDESKWALLPAPER, fond.Capacity, fond, 0)
        Return fond.ToString
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each ouvert As Form In Application.OpenForms.Cast(Of Form).ToArray
            If ouvert IsNot Principal Then ouvert.Close()
        Next
        Arreter()
    End Sub

    ' Mono's NotifyIcon, once it showed a balloon, must be hidden before it is disposed.
    Private Sub Arreter()
        Principal.ntInc.Visible = False
        ZWPClassic.My.Forms.Form3 = Nothing
    End Sub
End Class
