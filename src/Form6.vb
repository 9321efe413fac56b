''' <summary>
''' Never shown: holds the two picture boxes with which Module3 measures and resizes pictures.
''' </summary>
Public Class Form6
    Inherits System.Windows.Forms.Form

    Friend PictureBox1 As New PictureBox
    Friend PictureBox2 As New PictureBox

    Public Sub New()
        Controls.Add(PictureBox1)
        Controls.Add(PictureBox2)
    End Sub
End Class
