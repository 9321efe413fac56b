<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSB_Options = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Localiser = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Zap = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_Diaporama = New System.Windows.Forms.ToolStripSplitButton()
        Me.DisplayAsWallpaperToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DelayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delay_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delay_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delay_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delay_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delay_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delay_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delay_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delay_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delay_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSL_Wallpaper = New System.Windows.Forms.ToolStripLabel()
        Me.HSB_Wallpaper = New System.Windows.Forms.HScrollBar()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TSSL_nb_image = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSL_NomFichier_en_fond_ecran = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.picImg = New System.Windows.Forms.PictureBox()
        Me.btnOpenFolder = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.tmTime = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Controls.Add(Me.HSB_Wallpaper)
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(192, 238)
        Me.Panel1.TabIndex = 12
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSB_Options, Me.TSB_Localiser, Me.TSB_Zap, Me.ToolStripSeparator2, Me.TSB_Diaporama, Me.TSL_Wallpaper})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(192, 25)
        Me.ToolStrip1.TabIndex = 34
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSB_Options
        '
        Me.TSB_Options.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_Options.Image = CType(resources.GetObject("TSB_Options.Image"), System.Drawing.Image)
        Me.TSB_Options.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Options.Name = "TSB_Options"
        Me.TSB_Options.Size = New System.Drawing.Size(23, 22)
        Me.TSB_Options.Text = "Options"
        '
        'TSB_Localiser
        '
        Me.TSB_Localiser.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_Localiser.Image = CType(resources.GetObject("TSB_Localiser.Image"), System.Drawing.Image)
        Me.TSB_Localiser.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Localiser.Name = "TSB_Localiser"
        Me.TSB_Localiser.Size = New System.Drawing.Size(23, 22)
        Me.TSB_Localiser.Text = "ToolStripButton2"
        '
        'TSB_Zap
        '
        Me.TSB_Zap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_Zap.Image = CType(resources.GetObject("TSB_Zap.Image"), System.Drawing.Image)
        Me.TSB_Zap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Zap.Name = "TSB_Zap"
        Me.TSB_Zap.Size = New System.Drawing.Size(23, 22)
        Me.TSB_Zap.Text = "ToolStripButton3"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'TSB_Diaporama
        '
        Me.TSB_Diaporama.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_Diaporama.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayAsWallpaperToolStripMenuItem, Me.DelayToolStripMenuItem})
        Me.TSB_Diaporama.Image = CType(resources.GetObject("TSB_Diaporama.Image"), System.Drawing.Image)
        Me.TSB_Diaporama.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Diaporama.Name = "TSB_Diaporama"
        Me.TSB_Diaporama.Size = New System.Drawing.Size(32, 22)
        Me.TSB_Diaporama.Text = "ToolStripSplitButton1"
        '
        'DisplayAsWallpaperToolStripMenuItem
        '
        Me.DisplayAsWallpaperToolStripMenuItem.Name = "DisplayAsWallpaperToolStripMenuItem"
        Me.DisplayAsWallpaperToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.DisplayAsWallpaperToolStripMenuItem.Text = "Display as wallpaper"
        '
        'DelayToolStripMenuItem
        '
        Me.DelayToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Delay_1, Me.TSMI_Delay_2, Me.TSMI_Delay_3, Me.TSMI_Delay_4, Me.TSMI_Delay_5, Me.TSMI_Delay_6, Me.TSMI_Delay_7, Me.TSMI_Delay_8, Me.TSMI_Delay_9})
        Me.DelayToolStripMenuItem.Name = "DelayToolStripMenuItem"
        Me.DelayToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.DelayToolStripMenuItem.Text = "Delay"
        '
        'TSMI_Delay_1
        '
        Me.TSMI_Delay_1.Name = "TSMI_Delay_1"
        Me.TSMI_Delay_1.Size = New System.Drawing.Size(91, 22)
        Me.TSMI_Delay_1.Text = "1"
        '
        'TSMI_Delay_2
        '
        Me.TSMI_Delay_2.Name = "TSMI_Delay_2"
        Me.TSMI_Delay_2.Size = New System.Drawing.Size(91, 22)
        Me.TSMI_Delay_2.Text = "2"
        '
        'TSMI_Delay_3
        '
        Me.TSMI_Delay_3.Name = "TSMI_Delay_3"
        Me.TSMI_Delay_3.Size = New System.Drawing.Size(91, 22)
        Me.TSMI_Delay_3.Text = "3"
        '
        'TSMI_Delay_4
        '
        Me.TSMI_Delay_4.Name = "TSMI_Delay_4"
        Me.TSMI_Delay_4.Size = New System.Drawing.Size(91, 22)
        Me.TSMI_Delay_4.Text = "4"
        '
        'TSMI_Delay_5
        '
        Me.TSMI_Delay_5.Name = "TSMI_Delay_5"
        Me.TSMI_Delay_5.Size = New System.Drawing.Size(91, 22)
        Me.TSMI_Delay_5.Text = "5"
        '
        'TSMI_Delay_6
        '
        Me.TSMI_Delay_6.Name = "TSMI_Delay_6"
        Me.TSMI_Delay_6.Size = New System.Drawing.Size(91, 22)
        Me.TSMI_Delay_6.Text = "6"
        '
        'TSMI_Delay_7
        '
        Me.TSMI_Delay_7.Name = "TSMI_Delay_7"
        Me.TSMI_Delay_7.Size = New System.Drawing.Size(91, 22)
        Me.TSMI_Delay_7.Text = "7"
        '
        'TSMI_Delay_8
        '
        Me.TSMI_Delay_8.Name = "TSMI_Delay_8"
        Me.TSMI_Delay_8.Size = New System.Drawing.Size(91, 22)
        Me.TSMI_Delay_8.Text = "8"
        '
        'TSMI_Delay_9
        '
        Me.TSMI_Delay_9.Name = "TSMI_Delay_9"
        Me.TSMI_Delay_9.Size = New System.Drawing.Size(91, 22)
        Me.TSMI_Delay_9.Text = "9"
        '
        'TSL_Wallpaper
        '
        Me.TSL_Wallpaper.Name = "TSL_Wallpaper"
        Me.TSL_Wallpaper.Size = New System.Drawing.Size(26, 22)
        Me.TSL_Wallpaper.Text = "T: 0"
        '
        'HSB_Wallpaper
        '
        Me.HSB_Wallpaper.LargeChange = 1
        Me.HSB_Wallpaper.Location = New System.Drawing.Point(3, 192)
        Me.HSB_Wallpaper.Name = "HSB_Wallpaper"
        Me.HSB_Wallpaper.Size = New System.Drawing.Size(185, 20)
        Me.HSB_Wallpaper.TabIndex = 31
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSL_nb_image, Me.TSSL_NomFichier_en_fond_ecran})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 216)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(192, 22)
        Me.StatusStrip1.TabIndex = 15
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TSSL_nb_image
        '
        Me.TSSL_nb_image.Name = "TSSL_nb_image"
        Me.TSSL_nb_image.Size = New System.Drawing.Size(27, 17)
        Me.TSSL_nb_image.Text = "Nb :"
        '
        'TSSL_NomFichier_en_fond_ecran
        '
        Me.TSSL_NomFichier_en_fond_ecran.Name = "TSSL_NomFichier_en_fond_ecran"
        Me.TSSL_NomFichier_en_fond_ecran.Size = New System.Drawing.Size(150, 17)
        Me.TSSL_NomFichier_en_fond_ecran.Spring = True
        Me.TSSL_NomFichier_en_fond_ecran.Text = "Pictures"
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.Controls.Add(Me.picImg)
        Me.Panel2.Location = New System.Drawing.Point(3, 28)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(185, 161)
        Me.Panel2.TabIndex = 12
        '
        'picImg
        '
        Me.picImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picImg.BackColor = System.Drawing.Color.Black
        Me.picImg.Location = New System.Drawing.Point(15, 18)
        Me.picImg.Name = "picImg"
        Me.picImg.Size = New System.Drawing.Size(153, 112)
        Me.picImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picImg.TabIndex = 15
        Me.picImg.TabStop = False
        '
        'btnOpenFolder
        '
        Me.btnOpenFolder.Name = "btnOpenFolder"
        Me.btnOpenFolder.Size = New System.Drawing.Size(23, 23)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnOption
        '
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(23, 23)
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'tmTime
        '
        Me.tmTime.Enabled = True
        Me.tmTime.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(192, 238)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Slideshow"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.picImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpenFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents picImg As System.Windows.Forms.PictureBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TSSL_nb_image As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents TSSL_NomFichier_en_fond_ecran As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents HSB_Wallpaper As System.Windows.Forms.HScrollBar
    Friend WithEvents tmTime As System.Windows.Forms.Timer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSB_Options As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Localiser As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Zap As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSB_Diaporama As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents DisplayAsWallpaperToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DelayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Delay_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Delay_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Delay_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Delay_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Delay_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Delay_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Delay_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSL_Wallpaper As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TSMI_Delay_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Delay_2 As System.Windows.Forms.ToolStripMenuItem

End Class
