''' <summary>
''' Never shown: holds the two picture boxes with which Module3 measures and resizes pictures.
''' </summary>
Public Class Form6
    Inherits System.Windows.Forms.Form

    Friend PictureBox1 As New Boite_image
    Friend PictureBox2 As New Boite_image

    Public Sub New()
        Controls.Add(PictureBox1)
        Controls.Add(PictureBox2)
    End Sub
End Class

''' <summary>
''' A PictureBox that takes its picture's size at once in AutoSize mode, as on Windows; Mono's
''' does so only in a form that is shown and laid out.
''' </summary>
Friend Class Boite_image
    Inherits PictureBox

    Public Shadows Property Image() As Image
        Get
            Return MyBase.Image
        End Get
        Set(ByVal value As Image)
            MyBase.Image = value
            If SizeMode = PictureBoxSizeMode.AutoSize AndAlso value IsNot Nothing Then Size = value.Size
        End Set
    End Property
End Class
