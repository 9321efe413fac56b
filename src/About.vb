''' <summary>
''' The about window: product, version and author.
''' </summary>
Public Class About
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole window in code: one label filling the client area with centred lines, on a
    ''' fixed-size dialog that cannot be maximized or minimized.
    ''' </summary>
    Public Sub New()
        Dim texte As New Label
        texte.Dock = DockStyle.Fill
        texte.TextAlign = ContentAlignment.MiddleCenter
        texte.Text = "ZapWallPaper Classic" & vbCrLf & "Version " & My.Application.Info.Version.ToString & vbCrLf & vbCrLf & "Author : Paul MARTIN"
        Controls.Add(texte)
        ClientSize = New Size(300, 120)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ' The title comes from the loaded language texts, so Change_Langue must have run first.
        Text = Lang_Form3(4)
    End Sub
End Class
