<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.cmb_NORMAL = New System.Windows.Forms.ComboBox()
        Me.chkAutoStart = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chk_ChangeStart = New System.Windows.Forms.CheckBox()
        Me.ComboBox_choix_temps = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Temps = New System.Windows.Forms.ComboBox()
        Me.chkAleatoire = New System.Windows.Forms.CheckBox()
        Me.chkJouerSon = New System.Windows.Forms.CheckBox()
        Me.chkStartMin = New System.Windows.Forms.CheckBox()
        Me.chkAutoChangement = New System.Windows.Forms.CheckBox()
        Me.chkNonFormatPortrait = New System.Windows.Forms.CheckBox()
        Me.chb_def_wallpaper = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_Defaut = New System.Windows.Forms.Button()
        Me.chk_sub_directory = New System.Windows.Forms.CheckBox()
        Me.chk_update_start = New System.Windows.Forms.CheckBox()
        Me.cmb_GRAND = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btn_save_font = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmb_Fonts = New System.Windows.Forms.ComboBox()
        Me.Btn_Mask = New System.Windows.Forms.Button()
        Me.txt_Mask = New System.Windows.Forms.TextBox()
        Me.lbl_Mask = New System.Windows.Forms.Label()
        Me.cmb_title = New System.Windows.Forms.ComboBox()
        Me.cmb_Around = New System.Windows.Forms.ComboBox()
        Me.chk_around = New System.Windows.Forms.CheckBox()
        Me.chk_FileName = New System.Windows.Forms.CheckBox()
        Me.cmbResolutionMAX = New System.Windows.Forms.ComboBox()
        Me.chkTailleMAX = New System.Windows.Forms.CheckBox()
        Me.txt_TRES_PETIT = New System.Windows.Forms.NumericUpDown()
        Me.cmb_PETIT = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Dia = New System.Windows.Forms.FolderBrowserDialog()
        Me.btn_Valider = New System.Windows.Forms.Button()
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txt_TRES_PETIT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmb_NORMAL
        '
        Me.cmb_NORMAL.FormattingEnabled = True
        Me.cmb_NORMAL.Location = New System.Drawing.Point(7, 132)
        Me.cmb_NORMAL.Name = "cmb_NORMAL"
        Me.cmb_NORMAL.Size = New System.Drawing.Size(143, 21)
        Me.cmb_NORMAL.TabIndex = 14
        '
        'chkAutoStart
        '
        Me.chkAutoStart.AutoSize = True
        Me.chkAutoStart.Location = New System.Drawing.Point(7, 19)
        Me.chkAutoStart.Name = "chkAutoStart"
        Me.chkAutoStart.Size = New System.Drawing.Size(96, 17)
        Me.chkAutoStart.TabIndex = 1
        Me.chkAutoStart.Text = "Automatic start"
        Me.chkAutoStart.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chk_ChangeStart)
        Me.GroupBox3.Controls.Add(Me.ComboBox_choix_temps)
        Me.GroupBox3.Controls.Add(Me.ComboBox_Temps)
        Me.GroupBox3.Controls.Add(Me.chkAleatoire)
        Me.GroupBox3.Controls.Add(Me.chkJouerSon)
        Me.GroupBox3.Controls.Add(Me.chkStartMin)
        Me.GroupBox3.Controls.Add(Me.chkAutoChangement)
        Me.GroupBox3.Controls.Add(Me.chkAutoStart)
        Me.GroupBox3.Controls.Add(Me.chkNonFormatPortrait)
        Me.GroupBox3.Controls.Add(Me.chb_def_wallpaper)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(512, 135)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "General"
        '
        'chk_ChangeStart
        '
        Me.chk_ChangeStart.AutoSize = True
        Me.chk_ChangeStart.Location = New System.Drawing.Point(7, 88)
        Me.chk_ChangeStart.Name = "chk_ChangeStart"
        Me.chk_ChangeStart.Size = New System.Drawing.Size(98, 17)
        Me.chk_ChangeStart.TabIndex = 8
        Me.chk_ChangeStart.Text = "Change at start"
        Me.chk_ChangeStart.UseVisualStyleBackColor = True
        '
        'ComboBox_choix_temps
        '
        Me.ComboBox_choix_temps.FormattingEnabled = True
        Me.ComboBox_choix_temps.Items.AddRange(New Object() {"min", "sec"})
        Me.ComboBox_choix_temps.Location = New System.Drawing.Point(281, 63)
        Me.ComboBox_choix_temps.Name = "ComboBox_choix_temps"
        Me.ComboBox_choix_temps.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox_choix_temps.TabIndex = 7
        '
        'ComboBox_Temps
        '
        Me.ComboBox_Temps.FormattingEnabled = True
        Me.ComboBox_Temps.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "10", "15", "20", "25", "30", "60"})
        Me.ComboBox_Temps.Location = New System.Drawing.Point(237, 63)
        Me.ComboBox_Temps.Name = "ComboBox_Temps"
        Me.ComboBox_Temps.Size = New System.Drawing.Size(38, 21)
        Me.ComboBox_Temps.TabIndex = 5
        '
        'chkAleatoire
        '
        Me.chkAleatoire.AutoSize = True
        Me.chkAleatoire.Location = New System.Drawing.Point(7, 42)
        Me.chkAleatoire.Name = "chkAleatoire"
        Me.chkAleatoire.Size = New System.Drawing.Size(105, 17)
        Me.chkAleatoire.TabIndex = 3
        Me.chkAleatoire.Text = "Random change"
        Me.chkAleatoire.UseVisualStyleBackColor = True
        '
        'chkJouerSon
        '
        Me.chkJouerSon.AutoSize = True
        Me.chkJouerSon.Location = New System.Drawing.Point(7, 111)
        Me.chkJouerSon.Name = "chkJouerSon"
        Me.chkJouerSon.Size = New System.Drawing.Size(99, 17)
        Me.chkJouerSon.TabIndex = 6
        Me.chkJouerSon.Text = "Playing Sounds"
        Me.chkJouerSon.UseVisualStyleBackColor = True
        '
        'chkStartMin
        '
        Me.chkStartMin.AutoSize = True
        Me.chkStartMin.Location = New System.Drawing.Point(237, 19)
        Me.chkStartMin.Name = "chkStartMin"
        Me.chkStartMin.Size = New System.Drawing.Size(71, 17)
        Me.chkStartMin.TabIndex = 2
        Me.chkStartMin.Text = "minimized"
        Me.chkStartMin.UseVisualStyleBackColor = True
        '
        'chkAutoChangement
        '
        Me.chkAutoChangement.AutoSize = True
        Me.chkAutoChangement.Location = New System.Drawing.Point(7, 65)
        Me.chkAutoChangement.Name = "chkAutoChangement"
        Me.chkAutoChangement.Size = New System.Drawing.Size(125, 17)
        Me.chkAutoChangement.TabIndex = 4
        Me.chkAutoChangement.Text = "Automatic change all"
        Me.chkAutoChangement.UseVisualStyleBackColor = True
        '
        'chkNonFormatPortrait
        '
        Me.chkNonFormatPortrait.AutoSize = True
        Me.chkNonFormatPortrait.Location = New System.Drawing.Point(237, 88)
        Me.chkNonFormatPortrait.Name = "chkNonFormatPortrait"
        Me.chkNonFormatPortrait.Size = New System.Drawing.Size(207, 17)
        Me.chkNonFormatPortrait.TabIndex = 17
        Me.chkNonFormatPortrait.Text = "Do not display images in portrait format"
        Me.chkNonFormatPortrait.UseVisualStyleBackColor = True
        '
        'chb_def_wallpaper
        '
        Me.chb_def_wallpaper.AutoSize = True
        Me.chb_def_wallpaper.Location = New System.Drawing.Point(237, 111)
        Me.chb_def_wallpaper.Name = "chb_def_wallpaper"
        Me.chb_def_wallpaper.Size = New System.Drawing.Size(148, 17)
        Me.chb_def_wallpaper.TabIndex = 10
        Me.chb_def_wallpaper.Text = "Default wallpaper at close"
        Me.chb_def_wallpaper.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "For an image smaller than the desktop"
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(7, 20)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(378, 20)
        Me.txtPath.TabIndex = 7
        Me.txtPath.TabStop = False
        '
        'btnFolder
        '
        Me.btnFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolder.Location = New System.Drawing.Point(393, 19)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(30, 20)
        Me.btnFolder.TabIndex = 8
        Me.btnFolder.Text = "..."
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_Defaut)
        Me.GroupBox1.Controls.Add(Me.chk_sub_directory)
        Me.GroupBox1.Controls.Add(Me.chk_update_start)
        Me.GroupBox1.Controls.Add(Me.btnFolder)
        Me.GroupBox1.Controls.Add(Me.txtPath)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 153)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 74)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pictures directory"
        '
        'btn_Defaut
        '
        Me.btn_Defaut.Location = New System.Drawing.Point(429, 20)
        Me.btn_Defaut.Name = "btn_Defaut"
        Me.btn_Defaut.Size = New System.Drawing.Size(66, 20)
        Me.btn_Defaut.TabIndex = 11
        Me.btn_Defaut.Text = "Default"
        Me.btn_Defaut.UseVisualStyleBackColor = True
        '
        'chk_sub_directory
        '
        Me.chk_sub_directory.AutoSize = True
        Me.chk_sub_directory.Location = New System.Drawing.Point(7, 46)
        Me.chk_sub_directory.Name = "chk_sub_directory"
        Me.chk_sub_directory.Size = New System.Drawing.Size(122, 17)
        Me.chk_sub_directory.TabIndex = 10
        Me.chk_sub_directory.Text = "Subdirectory include"
        Me.chk_sub_directory.UseVisualStyleBackColor = True
        '
        'chk_update_start
        '
        Me.chk_update_start.Location = New System.Drawing.Point(237, 46)
        Me.chk_update_start.Name = "chk_update_start"
        Me.chk_update_start.Size = New System.Drawing.Size(258, 17)
        Me.chk_update_start.TabIndex = 9
        Me.chk_update_start.Text = "Update liste of pictures at start"
        Me.chk_update_start.UseVisualStyleBackColor = True
        '
        'cmb_GRAND
        '
        Me.cmb_GRAND.FormattingEnabled = True
        Me.cmb_GRAND.Location = New System.Drawing.Point(7, 91)
        Me.cmb_GRAND.Name = "cmb_GRAND"
        Me.cmb_GRAND.Size = New System.Drawing.Size(143, 21)
        Me.cmb_GRAND.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "For a larger picture that the desktop"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btn_save_font)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmb_Fonts)
        Me.GroupBox2.Controls.Add(Me.Btn_Mask)
        Me.GroupBox2.Controls.Add(Me.txt_Mask)
        Me.GroupBox2.Controls.Add(Me.lbl_Mask)
        Me.GroupBox2.Controls.Add(Me.cmb_title)
        Me.GroupBox2.Controls.Add(Me.cmb_Around)
        Me.GroupBox2.Controls.Add(Me.chk_around)
        Me.GroupBox2.Controls.Add(Me.chk_FileName)
        Me.GroupBox2.Controls.Add(Me.cmbResolutionMAX)
        Me.GroupBox2.Controls.Add(Me.chkTailleMAX)
        Me.GroupBox2.Controls.Add(Me.txt_TRES_PETIT)
        Me.GroupBox2.Controls.Add(Me.cmb_PETIT)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmb_NORMAL)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmb_GRAND)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 233)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(511, 216)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display"
        '
        'btn_save_font
        '
        Me.btn_save_font.Image = CType(resources.GetObject("btn_save_font.Image"), System.Drawing.Image)
        Me.btn_save_font.Location = New System.Drawing.Point(428, 41)
        Me.btn_save_font.Name = "btn_save_font"
        Me.btn_save_font.Size = New System.Drawing.Size(66, 61)
        Me.btn_save_font.TabIndex = 28
        Me.btn_save_font.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(203, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Fonts"
        '
        'cmb_Fonts
        '
        Me.cmb_Fonts.FormattingEnabled = True
        Me.cmb_Fonts.Items.AddRange(New Object() {"Random", "Mode 1", "Mode 2", "Mode 3", "Mode 4", "Mode 5"})
        Me.cmb_Fonts.Location = New System.Drawing.Point(206, 81)
        Me.cmb_Fonts.Name = "cmb_Fonts"
        Me.cmb_Fonts.Size = New System.Drawing.Size(216, 21)
        Me.cmb_Fonts.TabIndex = 26
        '
        'Btn_Mask
        '
        Me.Btn_Mask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Mask.Location = New System.Drawing.Point(464, 181)
        Me.Btn_Mask.Name = "Btn_Mask"
        Me.Btn_Mask.Size = New System.Drawing.Size(30, 21)
        Me.Btn_Mask.TabIndex = 25
        Me.Btn_Mask.Text = "..."
        Me.Btn_Mask.UseVisualStyleBackColor = True
        '
        'txt_Mask
        '
        Me.txt_Mask.Location = New System.Drawing.Point(206, 181)
        Me.txt_Mask.Name = "txt_Mask"
        Me.txt_Mask.Size = New System.Drawing.Size(250, 20)
        Me.txt_Mask.TabIndex = 24
        Me.txt_Mask.TabStop = False
        '
        'lbl_Mask
        '
        Me.lbl_Mask.AutoSize = True
        Me.lbl_Mask.Location = New System.Drawing.Point(203, 159)
        Me.lbl_Mask.Name = "lbl_Mask"
        Me.lbl_Mask.Size = New System.Drawing.Size(107, 13)
        Me.lbl_Mask.TabIndex = 23
        Me.lbl_Mask.Text = "Masque fond d'écran"
        '
        'cmb_title
        '
        Me.cmb_title.FormattingEnabled = True
        Me.cmb_title.Items.AddRange(New Object() {"Random", "Mode 1", "Mode 2", "Mode 3", "Mode 4", "Mode 5"})
        Me.cmb_title.Location = New System.Drawing.Point(206, 41)
        Me.cmb_title.Name = "cmb_title"
        Me.cmb_title.Size = New System.Drawing.Size(216, 21)
        Me.cmb_title.TabIndex = 21
        '
        'cmb_Around
        '
        Me.cmb_Around.FormattingEnabled = True
        Me.cmb_Around.Items.AddRange(New Object() {"Random", "Mode 1", "Mode 2", "Mode 3", "Mode 4", "Mode 5"})
        Me.cmb_Around.Location = New System.Drawing.Point(206, 131)
        Me.cmb_Around.Name = "cmb_Around"
        Me.cmb_Around.Size = New System.Drawing.Size(288, 21)
        Me.cmb_Around.TabIndex = 20
        '
        'chk_around
        '
        Me.chk_around.AutoSize = True
        Me.chk_around.Location = New System.Drawing.Point(206, 108)
        Me.chk_around.Name = "chk_around"
        Me.chk_around.Size = New System.Drawing.Size(116, 17)
        Me.chk_around.TabIndex = 19
        Me.chk_around.Text = "Around the corners"
        Me.chk_around.UseVisualStyleBackColor = True
        '
        'chk_FileName
        '
        Me.chk_FileName.AutoSize = True
        Me.chk_FileName.Location = New System.Drawing.Point(206, 18)
        Me.chk_FileName.Name = "chk_FileName"
        Me.chk_FileName.Size = New System.Drawing.Size(73, 17)
        Me.chk_FileName.TabIndex = 18
        Me.chk_FileName.Text = "File Name"
        Me.chk_FileName.UseVisualStyleBackColor = True
        '
        'cmbResolutionMAX
        '
        Me.cmbResolutionMAX.FormattingEnabled = True
        Me.cmbResolutionMAX.Location = New System.Drawing.Point(7, 41)
        Me.cmbResolutionMAX.Name = "cmbResolutionMAX"
        Me.cmbResolutionMAX.Size = New System.Drawing.Size(143, 21)
        Me.cmbResolutionMAX.TabIndex = 11
        '
        'chkTailleMAX
        '
        Me.chkTailleMAX.AutoSize = True
        Me.chkTailleMAX.Location = New System.Drawing.Point(7, 19)
        Me.chkTailleMAX.Name = "chkTailleMAX"
        Me.chkTailleMAX.Size = New System.Drawing.Size(111, 17)
        Me.chkTailleMAX.TabIndex = 10
        Me.chkTailleMAX.Text = "Resize the picture"
        Me.chkTailleMAX.UseVisualStyleBackColor = True
        '
        'txt_TRES_PETIT
        '
        Me.txt_TRES_PETIT.Location = New System.Drawing.Point(101, 181)
        Me.txt_TRES_PETIT.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txt_TRES_PETIT.Name = "txt_TRES_PETIT"
        Me.txt_TRES_PETIT.Size = New System.Drawing.Size(49, 20)
        Me.txt_TRES_PETIT.TabIndex = 16
        Me.txt_TRES_PETIT.Value = New Decimal(New Integer() {128, 0, 0, 0})
        '
        'cmb_PETIT
        '
        Me.cmb_PETIT.FormattingEnabled = True
        Me.cmb_PETIT.Location = New System.Drawing.Point(7, 180)
        Me.cmb_PETIT.Name = "cmb_PETIT"
        Me.cmb_PETIT.Size = New System.Drawing.Size(88, 21)
        Me.cmb_PETIT.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "For a smaller or equal"
        '
        'Dia
        '
        Me.Dia.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'btn_Valider
        '
        Me.btn_Valider.Location = New System.Drawing.Point(412, 454)
        Me.btn_Valider.Name = "btn_Valider"
        Me.btn_Valider.Size = New System.Drawing.Size(94, 23)
        Me.btn_Valider.TabIndex = 9
        Me.btn_Valider.Text = "Ok"
        Me.btn_Valider.UseVisualStyleBackColor = True
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog1"
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(533, 489)
        Me.Controls.Add(Me.btn_Valider)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings..."
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txt_TRES_PETIT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmb_NORMAL As System.Windows.Forms.ComboBox
    Friend WithEvents chkAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents btnFolder As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_GRAND As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_TRES_PETIT As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmb_PETIT As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Dia As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkAutoChangement As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartMin As System.Windows.Forms.CheckBox
    Friend WithEvents chkJouerSon As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonFormatPortrait As System.Windows.Forms.CheckBox
    Friend WithEvents chkAleatoire As System.Windows.Forms.CheckBox
    Friend WithEvents chkTailleMAX As System.Windows.Forms.CheckBox
    Friend WithEvents cmbResolutionMAX As System.Windows.Forms.ComboBox
    Friend WithEvents chk_update_start As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_Temps As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Valider As System.Windows.Forms.Button
    Friend WithEvents chk_sub_directory As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_choix_temps As System.Windows.Forms.ComboBox
    Friend WithEvents chb_def_wallpaper As System.Windows.Forms.CheckBox
    Friend WithEvents chk_FileName As System.Windows.Forms.CheckBox
    Friend WithEvents chk_around As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_Around As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_title As System.Windows.Forms.ComboBox
    Friend WithEvents chk_ChangeStart As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Mask As System.Windows.Forms.Button
    Friend WithEvents txt_Mask As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Mask As System.Windows.Forms.Label
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmb_Fonts As System.Windows.Forms.ComboBox
    Friend WithEvents btn_save_font As System.Windows.Forms.Button
    Friend WithEvents btn_Defaut As System.Windows.Forms.Button
End Class
