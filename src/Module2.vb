' Reads and writes key/value pairs in Windows INI files through the ANSI kernel32 profile-string
' functions, and sorts string arrays in place. lireINI and lireINI_DEF fill a 32768-character
' buffer from GetPrivateProfileString. lireINI_DEF also saves its default through ecrireINI when
' the key comes back empty. ecrireINI_utilisateur saves the program's settings, held in variables
' here and in Module1 and Module3, as entries of the "Param" section of Fich_Config_INI.
' TrierRapide_TEXTE is an independent recursive quicksort.
Imports System.Runtime.InteropServices
Imports System.Text


Module Module2

#Region "Ini File"

    ''' <summary>
    ''' Because the default passed is Nothing, a missing key gives an empty string, while an
    ''' exception during the call returns Nothing. The count returned by the API is ignored, so
    ''' values longer than the buffer come back cut off.
    ''' </summary>
    Public Function lireINI(ByVal fichier As String, ByVal Entete As String, ByVal Variable As String) As String
        Dim Data As String
        Data = Nothing
        Try
            Dim sb As New System.Text.StringBuilder(32768)

            Module2.GetPrivateProfileString(Entete, Variable, Data, sb, sb.Capacity, fichier)

            lireINI = sb.ToString()
        Catch
            lireINI = Data
        End Try
        Return lireINI
    End Function

    Public Function lireINI_DEF(ByVal fichier As String, ByVal Entete As String, ByVal Variable As String, ByVal Val_DEF As String) As String
        Dim Data As String
        Data = Nothing
        Try
            Dim sb As New System.Text.StringBuilder(32768)

            Module2.GetPrivateProfileString(Entete, Variable, Data, sb, sb.Capacity, fichier)

            ' This test is true for any empty buffer, so a key that exists with an empty value is
            ' treated like a missing one and overwritten. For example, if the key is absent and
            ' Val_DEF is "5", "5" is written to the file and "5" is returned.
            If sb.ToString = vbNullString Then
                ecrireINI(fichier, Entete, Variable, Val_DEF)
                lireINI_DEF = Val_DEF
            Else
                lireINI_DEF = sb.ToString()
            End If
        Catch
            lireINI_DEF = Data
        End Try
        Return lireINI_DEF
    End Function

    ''' <summary>
    ''' Any exception is swallowed and the API's success result is discarded, so callers get no sign
    ''' of a failed write.
    ''' </summary>
    Public Sub ecrireINI(ByVal fichier As String, ByVal entete As String, ByVal variable As String, ByVal valeur As String)
        Try
            WritePrivateProfileString(entete, variable, valeur, fichier)
        Catch ex As Exception

        End Try
    End Sub

    '===================
    '==== Extern des fonctions ====

    <DllImport("kernel32", CharSet:=CharSet.Ansi, EntryPoint:="GetPrivateProfileStringA")> _
    Private Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, _
     ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    End Function

    ''' <summary>
    ''' The ANSI entry points convert strings to the system code page, so characters outside it may
    ''' not survive a write and read back.
    ''' </summary>
    <DllImport("kernel32", CharSet:=CharSet.Ansi, EntryPoint:="WritePrivateProfileStringA")> _
    Private Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, _
     ByVal lpFileName As String) As Integer
    End Function

    ''' <summary>
    ''' Each boolean is written as the literal text "True" or "False". Numbers go through Str, which
    ''' puts a leading space before non-negative values, so 30 is stored as " 30". Each key is a
    ''' separate file write.
    ''' </summary>
    Public Sub ecrireINI_utilisateur()
        If b_Sub_Directory_images = False Then
            ecrireINI(Fich_Config_INI, "Param", "Sub_Directory_images", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "Sub_Directory_images", "True")
        End If
        If UpDate_Start = False Then
            ecrireINI(Fich_Config_INI, "Param", "UpDate_Start", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "UpDate_Start", "True")
        End If
        ecrireINI(Fich_Config_INI, "Param", "ImageFolder", ImageFolder)
        If ForcerRESOL = False Then
            ecrireINI(Fich_Config_INI, "Param", "ForcerRESOL", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "ForcerRESOL", "True")
        End If
        ecrireINI(Fich_Config_INI, "Param", "ResolutionMAX ", Str(ResolutionMAX))

        If b_Change_Start = False Then
            ecrireINI(Fich_Config_INI, "Param", "Change_Start", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "Change_Start", "True")
        End If

        If Module3.b_FileName = False Then
            ecrireINI(Fich_Config_INI, "Param", "FileName", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "FileName", "True")
        End If
        ecrireINI(Fich_Config_INI, "Param", "Choice_Title", Module3.Choice_Title)

        If Module3.b_Around = False Then
            ecrireINI(Fich_Config_INI, "Param", "Around", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "Around", "True")
        End If
        ecrireINI(Fich_Config_INI, "Param", "Choice_Around", Module3.Choice_Around)

        ecrireINI(Fich_Config_INI, "Param", "TempsChange", Str(TempsChange))
        ' Several key names differ from their variables, such as TempsChoix from
        ' Module1.Choix_temps, JouerSonClock from JouerSon_Clock and Delay from Delay_reel, so
        ' code that reads them back must use the key names.
        ecrireINI(Fich_Config_INI, "Param", "TempsChoix", Str(Module1.Choix_temps))

        If AutoAleatoire = False Then
            ecrireINI(Fich_Config_INI, "Param", "AutoAleatoire", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "AutoAleatoire", "True")
        End If
        If NonFormatPortrait = False Then
            ecrireINI(Fich_Config_INI, "Param", "NonFormatPortrait", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "NonFormatPortrait", "True")
        End If
        If JouerSon_Clock = False Then
            ecrireINI(Fich_Config_INI, "Param", "JouerSonClock", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "JouerSonClock", "True")
        End If
        If JouerSon_Wallpaper = False Then
            ecrireINI(Fich_Config_INI, "Param", "JouerSonWallpaper", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "JouerSonWallpaper", "True")
        End If
        ecrireINI(Fich_Config_INI, "Param", "TRES_PETIT", Str(TRES_PETIT))
        ecrireINI(Fich_Config_INI, "Param", "PETIT", Str(PETIT))
        ecrireINI(Fich_Config_INI, "Param", "NORMAL", Str(NORMAL))
        ecrireINI(Fich_Config_INI, "Param", "GRAND", Str(GRAND))

        If AutoChangement = False Then
            ecrireINI(Fich_Config_INI, "Param", "AutoChangement", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "AutoChangement", "True")
        End If
        If StartMin = False Then
            ecrireINI(Fich_Config_INI, "Param", "StartMin", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "StartMin", "True")
        End If
        If AutoStart = False Then
            ecrireINI(Fich_Config_INI, "Param", "AutoStart", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "AutoStart", "True")
        End If
        If DisplayAsWallpaper = False Then
            ecrireINI(Fich_Config_INI, "Param", "DisplayAsWallpaper", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "DisplayAsWallpaper", "True")
        End If
        If DisplayDefWallpaper = False Then
            ecrireINI(Fich_Config_INI, "Param", "DisplayDefWallpaper", "False")
        Else
            ecrireINI(Fich_Config_INI, "Param", "DisplayDefWallpaper", "True")
        End If

        ecrireINI(Fich_Config_INI, "Param", "Delay", Str(Delay_reel))
        ecrireINI(Fich_Config_INI, "Param", "Mask", Module3.Fich_Mask)
    End Sub


    ''' <summary>
    ''' Sorts Tableau in place over the inclusive index range Debut to fin, partitioning around the
    ''' middle element and using VB's string comparison operators. A range where fin &lt;= Debut is
    ''' left unchanged.
    ''' </summary>
    Public Sub TrierRapide_TEXTE(Debut As Integer, fin As Integer, Tableau As String())
        Dim i As Integer
        Dim j As Integer
        Dim pivot As String
        Dim interm As String
        If fin > Debut Then
            i = Debut
            j = fin
            pivot = Tableau((Debut + fin) \ 2)
            Do
                ' Each scan stops at an element that belongs on the other side of the pivot. The
                ' swap below then exchanges the two elements and moves both indexes inward, until
                ' j falls below i.
                While pivot > Tableau(i)
                    i = i + 1
                End While
                While pivot < Tableau(j)
                    j = j - 1
                End While
                If i <= j Then
                    interm = Tableau(i)
                    Tableau(i) = Tableau(j)
                    Tableau(j) = interm
                    i = i + 1
                    j = j - 1
                End If
            Loop While i <= j
            ' Only sides holding two or more elements are sorted further. For example,
            ' {"c","a","b"} from 0 to 2 picks pivot "a" and becomes {"a","c","b"} with i=1 and
            ' j=0. It then sorts 1 to 2 with pivot "c", giving {"a","b","c"}.
            If Debut < j Then TrierRapide_TEXTE(Debut, j, Tableau)
            If i < fin Then TrierRapide_TEXTE(i, fin, Tableau)
        End If
    End Sub

#End Region

End Module
