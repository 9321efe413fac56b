''' <summary>
''' The picture database: an XML file read as a tree, each value found by its path and name.
''' </summary>
Public Class Fichier_XML
    Private document As New Xml.XmlDocument

    Public Sub New(ByVal fichier As String)
        If IO.File.Exists(fichier) Then document.Load(fichier)
    End Sub

    ' The text of the element chemin/nom, or defaut when there is none.
    Public Function GetElementValue(ByVal chemin As String, ByVal nom As String, ByVal defaut As String) As String
        Dim noeud As Xml.XmlNode = document.SelectSingleNode(chemin & "/" & nom)
        If noeud Is Nothing Then Return defaut
        Return noeud.InnerText
    End Function
End Class
