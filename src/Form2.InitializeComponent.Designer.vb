Partial Class Form2
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.btnSet = New System.Windows.Forms.Button()
        Me.Dia = New System.Windows.Forms.FolderBrowserDialog()
        Me.TC = New System.Windows.Forms.TabControl()
        Me.General = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chk_wallpaper_DEF = New System.Windows.Forms.CheckBox()
        Me.chk_debug = New System.Windows.Forms.CheckBox()
        Me.chk_calendar = New System.Windows.Forms.CheckBox()
        Me.chk_OneShot = New System.Windows.Forms.CheckBox()
        Me.lbl_level_process = New System.Windows.Forms.Label()
        Me.cmb_level_process = New System.Windows.Forms.ComboBox()
        Me.chk_InfoBull = New System.Windows.Forms.CheckBox()
        Me.chk_change_at_start = New System.Windows.Forms.CheckBox()
        Me.ComboBox_wallpaper_save = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Temps = New System.Windows.Forms.ComboBox()
        Me.lbl_wallpaper_save_max = New System.Windows.Forms.Label()
        Me.chk_save_last_wallpaper = New System.Windows.Forms.CheckBox()
        Me.chkJouerSon = New System.Windows.Forms.CheckBox()
        Me.chkStartMin = New System.Windows.Forms.CheckBox()
        Me.Label_Temps = New System.Windows.Forms.Label()
        Me.chkAutoChangement = New System.Windows.Forms.CheckBox()
        Me.chkAutoStart = New System.Windows.Forms.CheckBox()
        Me.Wallpaper = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmb_Gamma = New System.Windows.Forms.ComboBox()
        Me.cmb_Oil = New System.Windows.Forms.ComboBox()
        Me.chkNegate_wallpaper = New System.Windows.Forms.CheckBox()
        Me.chkGamma_wallpaper = New System.Windows.Forms.CheckBox()
        Me.btn_localiser_wallpaper = New System.Windows.Forms.Button()
        Me.VSB_Wallpaper = New System.Windows.Forms.VScrollBar()
        Me.chkOilPaint_wallpaper = New System.Windows.Forms.CheckBox()
        Me.chk_Stretch_wallpaper = New System.Windows.Forms.CheckBox()
        Me.chkNoirBlanc_wallpaper = New System.Windows.Forms.CheckBox()
        Me.btn_ZAP_Fond = New System.Windows.Forms.Button()
        Me.PB_WallPaper = New System.Windows.Forms.PictureBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtpath_fond = New System.Windows.Forms.TextBox()
        Me.btnFolder_Fond = New System.Windows.Forms.Button()
        Me.chkDossierFondSousRep = New System.Windows.Forms.CheckBox()
        Me.chkAleatoire_wallpaper = New System.Windows.Forms.CheckBox()
        Me.Photo = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.chk_Portrait = New System.Windows.Forms.CheckBox()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.btnFolder_Picture = New System.Windows.Forms.Button()
        Me.chkDossierPhotoSousRep = New System.Windows.Forms.CheckBox()
        Me.chkAleatoire = New System.Windows.Forms.CheckBox()
        Me.PB_Photo = New System.Windows.Forms.PictureBox()
        Me.VSB_Photo = New System.Windows.Forms.VScrollBar()
        Me.btn_localiser = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbl_effets_photo = New System.Windows.Forms.Label()
        Me.chk_Effet = New System.Windows.Forms.CheckBox()
        Me.lbl_Screen_Bordure_H = New System.Windows.Forms.Label()
        Me.lbl_Screen_Bordure_W = New System.Windows.Forms.Label()
        Me.cmb_Screen_Bordure_Y = New System.Windows.Forms.ComboBox()
        Me.chk_Effet_enable = New System.Windows.Forms.CheckBox()
        Me.cmb_Screen_Bordure_X = New System.Windows.Forms.ComboBox()
        Me.cmbEffets = New System.Windows.Forms.ComboBox()
        Me.lbl_Screen_Bordure = New System.Windows.Forms.Label()
        Me.lbl_Position = New System.Windows.Forms.Label()
        Me.cmb_Emplacement_Photo = New System.Windows.Forms.ComboBox()
        Me.lbl_Photo_Size = New System.Windows.Forms.Label()
        Me.btn_ZAP_Photo = New System.Windows.Forms.Button()
        Me.cmbResolutionMAX_Photo = New System.Windows.Forms.ComboBox()
        Me.Frame = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.btn_Frame_2 = New System.Windows.Forms.Button()
        Me.txt_DIR_Frame_2 = New System.Windows.Forms.TextBox()
        Me.btn_Frame_1 = New System.Windows.Forms.Button()
        Me.chk_frames_2 = New System.Windows.Forms.CheckBox()
        Me.txt_DIR_Frame_1 = New System.Windows.Forms.TextBox()
        Me.chk_frames_1 = New System.Windows.Forms.CheckBox()
        Me.chk_Frames_All = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chk_RotateFrame = New System.Windows.Forms.CheckBox()
        Me.chk_Frame_rnd = New System.Windows.Forms.CheckBox()
        Me.chk_NB_frame = New System.Windows.Forms.CheckBox()
        Me.lbl_Frame_Size = New System.Windows.Forms.Label()
        Me.btn_ZAP_Frame = New System.Windows.Forms.Button()
        Me.lbl_frame_name = New System.Windows.Forms.Label()
        Me.txt_frame_name = New System.Windows.Forms.TextBox()
        Me.lbl_Frame_Frame = New System.Windows.Forms.Label()
        Me.txt_frame_frame = New System.Windows.Forms.TextBox()
        Me.chk_frame_enable = New System.Windows.Forms.CheckBox()
        Me.cmbResolutionMAX_Frame = New System.Windows.Forms.ComboBox()
        Me.PB_Frame = New System.Windows.Forms.PictureBox()
        Me.cmbCadre = New System.Windows.Forms.ComboBox()
        Me.Theme = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.chk_Theme_All = New System.Windows.Forms.CheckBox()
        Me.btn_Theme_1 = New System.Windows.Forms.Button()
        Me.txt_DIR_Theme_2 = New System.Windows.Forms.TextBox()
        Me.chk_themes_2 = New System.Windows.Forms.CheckBox()
        Me.btn_Theme_2 = New System.Windows.Forms.Button()
        Me.txt_DIR_Theme_1 = New System.Windows.Forms.TextBox()
        Me.chk_themes_1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chk_Theme_rnd = New System.Windows.Forms.CheckBox()
        Me.btn_ZAP_Theme_MINI = New System.Windows.Forms.Button()
        Me.chk_NB_theme = New System.Windows.Forms.CheckBox()
        Me.lbl_Theme_Size = New System.Windows.Forms.Label()
        Me.btn_ZAP_Theme = New System.Windows.Forms.Button()
        Me.lbl_Theme_Img3 = New System.Windows.Forms.Label()
        Me.lbl_Theme_Img2 = New System.Windows.Forms.Label()
        Me.lbl_Theme_Img1 = New System.Windows.Forms.Label()
        Me.lbl_Theme_Frame = New System.Windows.Forms.Label()
        Me.lbl_Theme_Name = New System.Windows.Forms.Label()
        Me.txt_theme_img3_p = New System.Windows.Forms.TextBox()
        Me.txt_theme_img3_y = New System.Windows.Forms.TextBox()
        Me.txt_theme_img3_x = New System.Windows.Forms.TextBox()
        Me.txt_theme_img2_p = New System.Windows.Forms.TextBox()
        Me.txt_theme_img2_y = New System.Windows.Forms.TextBox()
        Me.txt_theme_img2_x = New System.Windows.Forms.TextBox()
        Me.txt_theme_img1_p = New System.Windows.Forms.TextBox()
        Me.txt_theme_img1_y = New System.Windows.Forms.TextBox()
        Me.txt_theme_img1_x = New System.Windows.Forms.TextBox()
        Me.txt_Theme_Frame = New System.Windows.Forms.TextBox()
        Me.txt_theme_name = New System.Windows.Forms.TextBox()
        Me.chk_Theme_enable = New System.Windows.Forms.CheckBox()
        Me.cmbResolutionMAX_Theme = New System.Windows.Forms.ComboBox()
        Me.PB_Theme = New System.Windows.Forms.PictureBox()
        Me.cmbTheme = New System.Windows.Forms.ComboBox()
        Me.Scrapbooking = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.btn_Scrap_1 = New System.Windows.Forms.Button()
        Me.chk_Scrapbooking_All = New System.Windows.Forms.CheckBox()
        Me.txt_DIR_Scrap_1 = New System.Windows.Forms.TextBox()
        Me.btn_Scrap_2 = New System.Windows.Forms.Button()
        Me.chk_scrapbooking_1 = New System.Windows.Forms.CheckBox()
        Me.chk_scrapbooking_2 = New System.Windows.Forms.CheckBox()
        Me.txt_DIR_Scrap_2 = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chk_Scrap_rnd = New System.Windows.Forms.CheckBox()
        Me.chk_NB_scrap = New System.Windows.Forms.CheckBox()
        Me.lbl_Scrap_ratio = New System.Windows.Forms.Label()
        Me.txt_Scrapbooking_Ratio = New System.Windows.Forms.TextBox()
        Me.btn_ZAP_Scrap = New System.Windows.Forms.Button()
        Me.lbl_Scrap_Name = New System.Windows.Forms.Label()
        Me.chk_Scrapbooking_enable = New System.Windows.Forms.CheckBox()
        Me.lbl_Scrap_Y = New System.Windows.Forms.Label()
        Me.lbl_Scrap_X = New System.Windows.Forms.Label()
        Me.lbl_Scrap_Size = New System.Windows.Forms.Label()
        Me.lbl_Scrap_H = New System.Windows.Forms.Label()
        Me.lbl_Scrap_W = New System.Windows.Forms.Label()
        Me.txt_Scrapbooking_Y = New System.Windows.Forms.TextBox()
        Me.txt_Scrapbooking_X = New System.Windows.Forms.TextBox()
        Me.txt_Scrapbooking_Size = New System.Windows.Forms.TextBox()
        Me.txt_Scrapbooking_H = New System.Windows.Forms.TextBox()
        Me.txt_Scrapbooking_W = New System.Windows.Forms.TextBox()
        Me.txt_Scrapbooking_Name = New System.Windows.Forms.TextBox()
        Me.PB_Scrap = New System.Windows.Forms.PictureBox()
        Me.cmbScrap = New System.Windows.Forms.ComboBox()
        Me.Filter = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chk_Filter_rnd = New System.Windows.Forms.CheckBox()
        Me.chk_Mode_Filtre = New System.Windows.Forms.CheckBox()
        Me.chk_NB_filter = New System.Windows.Forms.CheckBox()
        Me.btn_ZAP_Filter = New System.Windows.Forms.Button()
        Me.lbl_Filter_Name = New System.Windows.Forms.Label()
        Me.chk_Filter_enable = New System.Windows.Forms.CheckBox()
        Me.txt_Filter_Name = New System.Windows.Forms.TextBox()
        Me.PB_Filter = New System.Windows.Forms.PictureBox()
        Me.cmbFilter = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btn_Filter_2 = New System.Windows.Forms.Button()
        Me.chk_filter_1 = New System.Windows.Forms.CheckBox()
        Me.chk_filter_2 = New System.Windows.Forms.CheckBox()
        Me.txt_DIR_Filter_2 = New System.Windows.Forms.TextBox()
        Me.btn_Filter_1 = New System.Windows.Forms.Button()
        Me.chk_Filter_All = New System.Windows.Forms.CheckBox()
        Me.txt_DIR_Filter_1 = New System.Windows.Forms.TextBox()
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.btn_help = New System.Windows.Forms.Button()
        Me.TC.SuspendLayout()
        Me.General.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.Wallpaper.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PB_WallPaper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.Photo.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.PB_Photo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Frame.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PB_Frame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Theme.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PB_Theme, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Scrapbooking.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PB_Scrap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Filter.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.PB_Filter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSet
        '
        Me.btnSet.Location = New System.Drawing.Point(360, 434)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(90, 22)
        Me.btnSet.TabIndex = 10
        Me.btnSet.Text = "Ok"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'Dia
        '
        Me.Dia.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'TC
        '
        Me.TC.Controls.Add(Me.General)
        Me.TC.Controls.Add(Me.Wallpaper)
        Me.TC.Controls.Add(Me.Photo)
        Me.TC.Controls.Add(Me.Frame)
        Me.TC.Controls.Add(Me.Theme)
        Me.TC.Controls.Add(Me.Scrapbooking)
        Me.TC.Controls.Add(Me.Filter)
        Me.TC.Location = New System.Drawing.Point(12, 12)
        Me.TC.Name = "TC"
        Me.TC.SelectedIndex = 0
        Me.TC.Size = New System.Drawing.Size(442, 416)
        Me.TC.TabIndex = 12
        '
        'General
        '
        Me.General.Controls.Add(Me.GroupBox8)
        Me.General.Location = New System.Drawing.Point(4, 22)
        Me.General.Name = "General"
        Me.General.Padding = New System.Windows.Forms.Padding(3)
        Me.General.Size = New System.Drawing.Size(434, 390)
        Me.General.TabIndex = 1
        Me.General.Text = "General"
        Me.General.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chk_wallpaper_DEF)
        Me.GroupBox8.Controls.Add(Me.chk_debug)
        Me.GroupBox8.Controls.Add(Me.chk_calendar)
        Me.GroupBox8.Controls.Add(Me.chk_OneShot)
        Me.GroupBox8.Controls.Add(Me.lbl_level_process)
        Me.GroupBox8.Controls.Add(Me.cmb_level_process)
        Me.GroupBox8.Controls.Add(Me.chk_InfoBull)
        Me.GroupBox8.Controls.Add(Me.chk_change_at_start)
        Me.GroupBox8.Controls.Add(Me.ComboBox_wallpaper_save)
        Me.GroupBox8.Controls.Add(Me.ComboBox_Temps)
        Me.GroupBox8.Controls.Add(Me.lbl_wallpaper_save_max)
        Me.GroupBox8.Controls.Add(Me.chk_save_last_wallpaper)
        Me.GroupBox8.Controls.Add(Me.chkJouerSon)
        Me.GroupBox8.Controls.Add(Me.chkStartMin)
        Me.GroupBox8.Controls.Add(Me.Label_Temps)
        Me.GroupBox8.Controls.Add(Me.chkAutoChangement)
        Me.GroupBox8.Controls.Add(Me.chkAutoStart)
        Me.GroupBox8.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(420, 380)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        '
        'chk_wallpaper_DEF
        '
        Me.chk_wallpaper_DEF.AutoSize = True
        Me.chk_wallpaper_DEF.Location = New System.Drawing.Point(10, 222)
        Me.chk_wallpaper_DEF.Name = "chk_wallpaper_DEF"
        Me.chk_wallpaper_DEF.Size = New System.Drawing.Size(148, 17)
        Me.chk_wallpaper_DEF.TabIndex = 84
        Me.chk_wallpaper_DEF.Text = "Default wallpaper at close"
        Me.chk_wallpaper_DEF.UseVisualStyleBackColor = True
        '
        'chk_debug
        '
        Me.chk_debug.AutoSize = True
        Me.chk_debug.Location = New System.Drawing.Point(10, 357)
        Me.chk_debug.Name = "chk_debug"
        Me.chk_debug.Size = New System.Drawing.Size(197, 17)
        Me.chk_debug.TabIndex = 83
        Me.chk_debug.Text = "Display error message (mode debug)"
        Me.chk_debug.UseVisualStyleBackColor = True
        '
        'chk_calendar
        '
        Me.chk_calendar.AutoSize = True
        Me.chk_calendar.Location = New System.Drawing.Point(10, 199)
        Me.chk_calendar.Name = "chk_calendar"
        Me.chk_calendar.Size = New System.Drawing.Size(104, 17)
        Me.chk_calendar.TabIndex = 82
        Me.chk_calendar.Text = "Display calendar"
        Me.chk_calendar.UseVisualStyleBackColor = True
        '
        'chk_OneShot
        '
        Me.chk_OneShot.AutoSize = True
        Me.chk_OneShot.Location = New System.Drawing.Point(10, 130)
        Me.chk_OneShot.Name = "chk_OneShot"
        Me.chk_OneShot.Size = New System.Drawing.Size(170, 17)
        Me.chk_OneShot.TabIndex = 81
        Me.chk_OneShot.Text = "Change wallpaper in One Shot"
        Me.chk_OneShot.UseVisualStyleBackColor = True
        '
        'lbl_level_process
        '
        Me.lbl_level_process.AutoSize = True
        Me.lbl_level_process.Location = New System.Drawing.Point(7, 329)
        Me.lbl_level_process.Name = "lbl_level_process"
        Me.lbl_level_process.Size = New System.Drawing.Size(137, 13)
        Me.lbl_level_process.TabIndex = 80
        Me.lbl_level_process.Text = "Level management process"
        '
        'cmb_level_process
        '
        Me.cmb_level_process.FormattingEnabled = True
        Me.cmb_level_process.Items.AddRange(New Object() {"high", "normal", "low"})
        Me.cmb_level_process.Location = New System.Drawing.Point(287, 326)
        Me.cmb_level_process.Name = "cmb_level_process"
        Me.cmb_level_process.Size = New System.Drawing.Size(90, 21)
        Me.cmb_level_process.TabIndex = 79
        '
        'chk_InfoBull
        '
        Me.chk_InfoBull.AutoSize = True
        Me.chk_InfoBull.Location = New System.Drawing.Point(10, 61)
        Me.chk_InfoBull.Name = "chk_InfoBull"
        Me.chk_InfoBull.Size = New System.Drawing.Size(175, 17)
        Me.chk_InfoBull.TabIndex = 78
        Me.chk_InfoBull.Text = "View notifications in the taskbar"
        Me.chk_InfoBull.UseVisualStyleBackColor = True
        '
        'chk_change_at_start
        '
        Me.chk_change_at_start.AutoSize = True
        Me.chk_change_at_start.Location = New System.Drawing.Point(10, 107)
        Me.chk_change_at_start.Name = "chk_change_at_start"
        Me.chk_change_at_start.Size = New System.Drawing.Size(146, 17)
        Me.chk_change_at_start.TabIndex = 77
        Me.chk_change_at_start.Text = "Change wallpaper at start"
        Me.chk_change_at_start.UseVisualStyleBackColor = True
        '
        'ComboBox_wallpaper_save
        '
        Me.ComboBox_wallpaper_save.FormattingEnabled = True
        Me.ComboBox_wallpaper_save.Items.AddRange(New Object() {"10", "20", "30", "40", "50", "60", "70", "80", "90"})
        Me.ComboBox_wallpaper_save.Location = New System.Drawing.Point(287, 151)
        Me.ComboBox_wallpaper_save.Name = "ComboBox_wallpaper_save"
        Me.ComboBox_wallpaper_save.Size = New System.Drawing.Size(41, 21)
        Me.ComboBox_wallpaper_save.TabIndex = 73
        '
        'ComboBox_Temps
        '
        Me.ComboBox_Temps.FormattingEnabled = True
        Me.ComboBox_Temps.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55", "60"})
        Me.ComboBox_Temps.Location = New System.Drawing.Point(287, 82)
        Me.ComboBox_Temps.Name = "ComboBox_Temps"
        Me.ComboBox_Temps.Size = New System.Drawing.Size(41, 21)
        Me.ComboBox_Temps.TabIndex = 72
        '
        'lbl_wallpaper_save_max
        '
        Me.lbl_wallpaper_save_max.AutoSize = True
        Me.lbl_wallpaper_save_max.Location = New System.Drawing.Point(334, 154)
        Me.lbl_wallpaper_save_max.Name = "lbl_wallpaper_save_max"
        Me.lbl_wallpaper_save_max.Size = New System.Drawing.Size(26, 13)
        Me.lbl_wallpaper_save_max.TabIndex = 40
        Me.lbl_wallpaper_save_max.Text = "max"
        '
        'chk_save_last_wallpaper
        '
        Me.chk_save_last_wallpaper.AutoSize = True
        Me.chk_save_last_wallpaper.Location = New System.Drawing.Point(10, 153)
        Me.chk_save_last_wallpaper.Name = "chk_save_last_wallpaper"
        Me.chk_save_last_wallpaper.Size = New System.Drawing.Size(136, 17)
        Me.chk_save_last_wallpaper.TabIndex = 38
        Me.chk_save_last_wallpaper.Text = "Save the last wallpaper"
        Me.chk_save_last_wallpaper.UseVisualStyleBackColor = True
        '
        'chkJouerSon
        '
        Me.chkJouerSon.AutoSize = True
        Me.chkJouerSon.Location = New System.Drawing.Point(10, 176)
        Me.chkJouerSon.Name = "chkJouerSon"
        Me.chkJouerSon.Size = New System.Drawing.Size(118, 17)
        Me.chkJouerSon.TabIndex = 32
        Me.chkJouerSon.Text = "Play sounds (clock)"
        Me.chkJouerSon.UseVisualStyleBackColor = True
        '
        'chkStartMin
        '
        Me.chkStartMin.AutoSize = True
        Me.chkStartMin.Location = New System.Drawing.Point(10, 38)
        Me.chkStartMin.Name = "chkStartMin"
        Me.chkStartMin.Size = New System.Drawing.Size(133, 17)
        Me.chkStartMin.TabIndex = 31
        Me.chkStartMin.Text = "Minimize to system tray"
        Me.chkStartMin.UseVisualStyleBackColor = True
        '
        'Label_Temps
        '
        Me.Label_Temps.AutoSize = True
        Me.Label_Temps.Location = New System.Drawing.Point(334, 85)
        Me.Label_Temps.Name = "Label_Temps"
        Me.Label_Temps.Size = New System.Drawing.Size(43, 13)
        Me.Label_Temps.TabIndex = 29
        Me.Label_Temps.Text = "minutes"
        '
        'chkAutoChangement
        '
        Me.chkAutoChangement.AutoSize = True
        Me.chkAutoChangement.Location = New System.Drawing.Point(10, 84)
        Me.chkAutoChangement.Name = "chkAutoChangement"
        Me.chkAutoChangement.Size = New System.Drawing.Size(204, 17)
        Me.chkAutoChangement.TabIndex = 28
        Me.chkAutoChangement.Text = "Activate wallpaper changer scheduler"
        Me.chkAutoChangement.UseVisualStyleBackColor = True
        '
        'chkAutoStart
        '
        Me.chkAutoStart.AutoSize = True
        Me.chkAutoStart.Location = New System.Drawing.Point(10, 15)
        Me.chkAutoStart.Name = "chkAutoStart"
        Me.chkAutoStart.Size = New System.Drawing.Size(137, 17)
        Me.chkAutoStart.TabIndex = 27
        Me.chkAutoStart.Text = "Autostart with Windows"
        Me.chkAutoStart.UseVisualStyleBackColor = True
        '
        'Wallpaper
        '
        Me.Wallpaper.Controls.Add(Me.GroupBox2)
        Me.Wallpaper.Controls.Add(Me.GroupBox7)
        Me.Wallpaper.Location = New System.Drawing.Point(4, 22)
        Me.Wallpaper.Name = "Wallpaper"
        Me.Wallpaper.Size = New System.Drawing.Size(434, 390)
        Me.Wallpaper.TabIndex = 2
        Me.Wallpaper.Text = "Wallpaper"
        Me.Wallpaper.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmb_Gamma)
        Me.GroupBox2.Controls.Add(Me.cmb_Oil)
        Me.GroupBox2.Controls.Add(Me.chkNegate_wallpaper)
        Me.GroupBox2.Controls.Add(Me.chkGamma_wallpaper)
        Me.GroupBox2.Controls.Add(Me.btn_localiser_wallpaper)
        Me.GroupBox2.Controls.Add(Me.VSB_Wallpaper)
        Me.GroupBox2.Controls.Add(Me.chkOilPaint_wallpaper)
        Me.GroupBox2.Controls.Add(Me.chk_Stretch_wallpaper)
        Me.GroupBox2.Controls.Add(Me.chkNoirBlanc_wallpaper)
        Me.GroupBox2.Controls.Add(Me.btn_ZAP_Fond)
        Me.GroupBox2.Controls.Add(Me.PB_WallPaper)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 99)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(420, 284)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        '
        'cmb_Gamma
        '
        Me.cmb_Gamma.FormattingEnabled = True
        Me.cmb_Gamma.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cmb_Gamma.Location = New System.Drawing.Point(375, 98)
        Me.cmb_Gamma.Name = "cmb_Gamma"
        Me.cmb_Gamma.Size = New System.Drawing.Size(39, 21)
        Me.cmb_Gamma.TabIndex = 81
        '
        'cmb_Oil
        '
        Me.cmb_Oil.FormattingEnabled = True
        Me.cmb_Oil.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cmb_Oil.Location = New System.Drawing.Point(375, 71)
        Me.cmb_Oil.Name = "cmb_Oil"
        Me.cmb_Oil.Size = New System.Drawing.Size(39, 21)
        Me.cmb_Oil.TabIndex = 80
        '
        'chkNegate_wallpaper
        '
        Me.chkNegate_wallpaper.AutoSize = True
        Me.chkNegate_wallpaper.Location = New System.Drawing.Point(267, 127)
        Me.chkNegate_wallpaper.Name = "chkNegate_wallpaper"
        Me.chkNegate_wallpaper.Size = New System.Drawing.Size(61, 17)
        Me.chkNegate_wallpaper.TabIndex = 79
        Me.chkNegate_wallpaper.Text = "Negate"
        Me.chkNegate_wallpaper.UseVisualStyleBackColor = True
        '
        'chkGamma_wallpaper
        '
        Me.chkGamma_wallpaper.AutoSize = True
        Me.chkGamma_wallpaper.Location = New System.Drawing.Point(267, 100)
        Me.chkGamma_wallpaper.Name = "chkGamma_wallpaper"
        Me.chkGamma_wallpaper.Size = New System.Drawing.Size(71, 17)
        Me.chkGamma_wallpaper.TabIndex = 78
        Me.chkGamma_wallpaper.Text = "Gamma 3"
        Me.chkGamma_wallpaper.UseVisualStyleBackColor = True
        '
        'btn_localiser_wallpaper
        '
        Me.btn_localiser_wallpaper.Location = New System.Drawing.Point(265, 228)
        Me.btn_localiser_wallpaper.Name = "btn_localiser_wallpaper"
        Me.btn_localiser_wallpaper.Size = New System.Drawing.Size(89, 48)
        Me.btn_localiser_wallpaper.TabIndex = 68
        Me.btn_localiser_wallpaper.Text = "Locate on disk"
        Me.btn_localiser_wallpaper.UseVisualStyleBackColor = True
        '
        'VSB_Wallpaper
        '
        Me.VSB_Wallpaper.LargeChange = 1
        Me.VSB_Wallpaper.Location = New System.Drawing.Point(242, 19)
        Me.VSB_Wallpaper.Name = "VSB_Wallpaper"
        Me.VSB_Wallpaper.Size = New System.Drawing.Size(17, 200)
        Me.VSB_Wallpaper.TabIndex = 67
        '
        'chkOilPaint_wallpaper
        '
        Me.chkOilPaint_wallpaper.AutoSize = True
        Me.chkOilPaint_wallpaper.Location = New System.Drawing.Point(267, 73)
        Me.chkOilPaint_wallpaper.Name = "chkOilPaint_wallpaper"
        Me.chkOilPaint_wallpaper.Size = New System.Drawing.Size(65, 17)
        Me.chkOilPaint_wallpaper.TabIndex = 66
        Me.chkOilPaint_wallpaper.Text = "Oil Paint"
        Me.chkOilPaint_wallpaper.UseVisualStyleBackColor = True
        '
        'chk_Stretch_wallpaper
        '
        Me.chk_Stretch_wallpaper.AutoSize = True
        Me.chk_Stretch_wallpaper.Location = New System.Drawing.Point(267, 19)
        Me.chk_Stretch_wallpaper.Name = "chk_Stretch_wallpaper"
        Me.chk_Stretch_wallpaper.Size = New System.Drawing.Size(60, 17)
        Me.chk_Stretch_wallpaper.TabIndex = 65
        Me.chk_Stretch_wallpaper.Text = "Stretch"
        Me.chk_Stretch_wallpaper.UseVisualStyleBackColor = True
        '
        'chkNoirBlanc_wallpaper
        '
        Me.chkNoirBlanc_wallpaper.AutoSize = True
        Me.chkNoirBlanc_wallpaper.Location = New System.Drawing.Point(267, 46)
        Me.chkNoirBlanc_wallpaper.Name = "chkNoirBlanc_wallpaper"
        Me.chkNoirBlanc_wallpaper.Size = New System.Drawing.Size(102, 17)
        Me.chkNoirBlanc_wallpaper.TabIndex = 64
        Me.chkNoirBlanc_wallpaper.Text = "Black and white"
        Me.chkNoirBlanc_wallpaper.UseVisualStyleBackColor = True
        '
        'btn_ZAP_Fond
        '
        Me.btn_ZAP_Fond.Image = My.Resources.Resources.TEST
        Me.btn_ZAP_Fond.Location = New System.Drawing.Point(360, 228)
        Me.btn_ZAP_Fond.Name = "btn_ZAP_Fond"
        Me.btn_ZAP_Fond.Size = New System.Drawing.Size(54, 48)
        Me.btn_ZAP_Fond.TabIndex = 62
        Me.btn_ZAP_Fond.UseVisualStyleBackColor = True
        '
        'PB_WallPaper
        '
        Me.PB_WallPaper.BackColor = System.Drawing.Color.Black
        Me.PB_WallPaper.Location = New System.Drawing.Point(6, 19)
        Me.PB_WallPaper.Name = "PB_WallPaper"
        Me.PB_WallPaper.Size = New System.Drawing.Size(233, 200)
        Me.PB_WallPaper.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_WallPaper.TabIndex = 37
        Me.PB_WallPaper.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtpath_fond)
        Me.GroupBox7.Controls.Add(Me.btnFolder_Fond)
        Me.GroupBox7.Controls.Add(Me.chkDossierFondSousRep)
        Me.GroupBox7.Controls.Add(Me.chkAleatoire_wallpaper)
        Me.GroupBox7.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(420, 90)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        '
        'txtpath_fond
        '
        Me.txtpath_fond.Location = New System.Drawing.Point(10, 19)
        Me.txtpath_fond.Name = "txtpath_fond"
        Me.txtpath_fond.Size = New System.Drawing.Size(368, 20)
        Me.txtpath_fond.TabIndex = 1
        '
        'btnFolder_Fond
        '
        Me.btnFolder_Fond.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolder_Fond.Location = New System.Drawing.Point(384, 19)
        Me.btnFolder_Fond.Name = "btnFolder_Fond"
        Me.btnFolder_Fond.Size = New System.Drawing.Size(30, 21)
        Me.btnFolder_Fond.TabIndex = 2
        Me.btnFolder_Fond.Text = "..."
        Me.btnFolder_Fond.UseVisualStyleBackColor = True
        '
        'chkDossierFondSousRep
        '
        Me.chkDossierFondSousRep.AutoSize = True
        Me.chkDossierFondSousRep.Location = New System.Drawing.Point(10, 45)
        Me.chkDossierFondSousRep.Name = "chkDossierFondSousRep"
        Me.chkDossierFondSousRep.Size = New System.Drawing.Size(128, 17)
        Me.chkDossierFondSousRep.TabIndex = 8
        Me.chkDossierFondSousRep.Text = "Subdirectory included"
        Me.chkDossierFondSousRep.UseVisualStyleBackColor = True
        '
        'chkAleatoire_wallpaper
        '
        Me.chkAleatoire_wallpaper.AutoSize = True
        Me.chkAleatoire_wallpaper.Location = New System.Drawing.Point(10, 68)
        Me.chkAleatoire_wallpaper.Name = "chkAleatoire_wallpaper"
        Me.chkAleatoire_wallpaper.Size = New System.Drawing.Size(99, 17)
        Me.chkAleatoire_wallpaper.TabIndex = 77
        Me.chkAleatoire_wallpaper.Text = "Random / Next"
        Me.chkAleatoire_wallpaper.UseVisualStyleBackColor = True
        '
        'Photo
        '
        Me.Photo.Controls.Add(Me.GroupBox9)
        Me.Photo.Controls.Add(Me.GroupBox1)
        Me.Photo.Location = New System.Drawing.Point(4, 22)
        Me.Photo.Name = "Photo"
        Me.Photo.Padding = New System.Windows.Forms.Padding(3)
        Me.Photo.Size = New System.Drawing.Size(434, 390)
        Me.Photo.TabIndex = 0
        Me.Photo.Text = "Photo"
        Me.Photo.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chk_Portrait)
        Me.GroupBox9.Controls.Add(Me.txtPath)
        Me.GroupBox9.Controls.Add(Me.btnFolder_Picture)
        Me.GroupBox9.Controls.Add(Me.chkDossierPhotoSousRep)
        Me.GroupBox9.Controls.Add(Me.chkAleatoire)
        Me.GroupBox9.Controls.Add(Me.PB_Photo)
        Me.GroupBox9.Controls.Add(Me.VSB_Photo)
        Me.GroupBox9.Controls.Add(Me.btn_localiser)
        Me.GroupBox9.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(420, 176)
        Me.GroupBox9.TabIndex = 36
        Me.GroupBox9.TabStop = False
        '
        'chk_Portrait
        '
        Me.chk_Portrait.AutoSize = True
        Me.chk_Portrait.Location = New System.Drawing.Point(10, 91)
        Me.chk_Portrait.Name = "chk_Portrait"
        Me.chk_Portrait.Size = New System.Drawing.Size(59, 17)
        Me.chk_Portrait.TabIndex = 93
        Me.chk_Portrait.Text = "Portrait"
        Me.chk_Portrait.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(10, 19)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(368, 20)
        Me.txtPath.TabIndex = 1
        '
        'btnFolder_Picture
        '
        Me.btnFolder_Picture.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolder_Picture.Location = New System.Drawing.Point(384, 19)
        Me.btnFolder_Picture.Name = "btnFolder_Picture"
        Me.btnFolder_Picture.Size = New System.Drawing.Size(30, 21)
        Me.btnFolder_Picture.TabIndex = 2
        Me.btnFolder_Picture.Text = "..."
        Me.btnFolder_Picture.UseVisualStyleBackColor = True
        '
        'chkDossierPhotoSousRep
        '
        Me.chkDossierPhotoSousRep.AutoSize = True
        Me.chkDossierPhotoSousRep.Location = New System.Drawing.Point(10, 45)
        Me.chkDossierPhotoSousRep.Name = "chkDossierPhotoSousRep"
        Me.chkDossierPhotoSousRep.Size = New System.Drawing.Size(128, 17)
        Me.chkDossierPhotoSousRep.TabIndex = 25
        Me.chkDossierPhotoSousRep.Text = "Subdirectory included"
        Me.chkDossierPhotoSousRep.UseVisualStyleBackColor = True
        '
        'chkAleatoire
        '
        Me.chkAleatoire.AutoSize = True
        Me.chkAleatoire.Location = New System.Drawing.Point(10, 68)
        Me.chkAleatoire.Name = "chkAleatoire"
        Me.chkAleatoire.Size = New System.Drawing.Size(99, 17)
        Me.chkAleatoire.TabIndex = 83
        Me.chkAleatoire.Text = "Random / Next"
        Me.chkAleatoire.UseVisualStyleBackColor = True
        '
        'PB_Photo
        '
        Me.PB_Photo.BackColor = System.Drawing.Color.Black
        Me.PB_Photo.Location = New System.Drawing.Point(221, 45)
        Me.PB_Photo.Name = "PB_Photo"
        Me.PB_Photo.Size = New System.Drawing.Size(157, 118)
        Me.PB_Photo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Photo.TabIndex = 41
        Me.PB_Photo.TabStop = False
        '
        'VSB_Photo
        '
        Me.VSB_Photo.LargeChange = 1
        Me.VSB_Photo.Location = New System.Drawing.Point(384, 45)
        Me.VSB_Photo.Name = "VSB_Photo"
        Me.VSB_Photo.Size = New System.Drawing.Size(30, 118)
        Me.VSB_Photo.TabIndex = 42
        '
        'btn_localiser
        '
        Me.btn_localiser.Location = New System.Drawing.Point(10, 114)
        Me.btn_localiser.Name = "btn_localiser"
        Me.btn_localiser.Size = New System.Drawing.Size(205, 49)
        Me.btn_localiser.TabIndex = 44
        Me.btn_localiser.Text = "Locate on disk"
        Me.btn_localiser.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbl_effets_photo)
        Me.GroupBox1.Controls.Add(Me.chk_Effet)
        Me.GroupBox1.Controls.Add(Me.lbl_Screen_Bordure_H)
        Me.GroupBox1.Controls.Add(Me.lbl_Screen_Bordure_W)
        Me.GroupBox1.Controls.Add(Me.cmb_Screen_Bordure_Y)
        Me.GroupBox1.Controls.Add(Me.chk_Effet_enable)
        Me.GroupBox1.Controls.Add(Me.cmb_Screen_Bordure_X)
        Me.GroupBox1.Controls.Add(Me.cmbEffets)
        Me.GroupBox1.Controls.Add(Me.lbl_Screen_Bordure)
        Me.GroupBox1.Controls.Add(Me.lbl_Position)
        Me.GroupBox1.Controls.Add(Me.cmb_Emplacement_Photo)
        Me.GroupBox1.Controls.Add(Me.lbl_Photo_Size)
        Me.GroupBox1.Controls.Add(Me.btn_ZAP_Photo)
        Me.GroupBox1.Controls.Add(Me.cmbResolutionMAX_Photo)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 185)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(420, 198)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        '
        'lbl_effets_photo
        '
        Me.lbl_effets_photo.AutoSize = True
        Me.lbl_effets_photo.Location = New System.Drawing.Point(7, 45)
        Me.lbl_effets_photo.Name = "lbl_effets_photo"
        Me.lbl_effets_photo.Size = New System.Drawing.Size(70, 13)
        Me.lbl_effets_photo.TabIndex = 92
        Me.lbl_effets_photo.Text = "Effects photo"
        '
        'chk_Effet
        '
        Me.chk_Effet.AutoSize = True
        Me.chk_Effet.Location = New System.Drawing.Point(10, 16)
        Me.chk_Effet.Name = "chk_Effet"
        Me.chk_Effet.Size = New System.Drawing.Size(59, 17)
        Me.chk_Effet.TabIndex = 38
        Me.chk_Effet.Text = "Photos"
        Me.chk_Effet.UseVisualStyleBackColor = True
        '
        'lbl_Screen_Bordure_H
        '
        Me.lbl_Screen_Bordure_H.AutoSize = True
        Me.lbl_Screen_Bordure_H.Location = New System.Drawing.Point(119, 153)
        Me.lbl_Screen_Bordure_H.Name = "lbl_Screen_Bordure_H"
        Me.lbl_Screen_Bordure_H.Size = New System.Drawing.Size(38, 13)
        Me.lbl_Screen_Bordure_H.TabIndex = 91
        Me.lbl_Screen_Bordure_H.Text = "Height"
        '
        'lbl_Screen_Bordure_W
        '
        Me.lbl_Screen_Bordure_W.AutoSize = True
        Me.lbl_Screen_Bordure_W.Location = New System.Drawing.Point(119, 126)
        Me.lbl_Screen_Bordure_W.Name = "lbl_Screen_Bordure_W"
        Me.lbl_Screen_Bordure_W.Size = New System.Drawing.Size(35, 13)
        Me.lbl_Screen_Bordure_W.TabIndex = 90
        Me.lbl_Screen_Bordure_W.Text = "Width"
        '
        'cmb_Screen_Bordure_Y
        '
        Me.cmb_Screen_Bordure_Y.FormattingEnabled = True
        Me.cmb_Screen_Bordure_Y.Items.AddRange(New Object() {"0", "50", "100", "150", "200", "250", "300"})
        Me.cmb_Screen_Bordure_Y.Location = New System.Drawing.Point(167, 150)
        Me.cmb_Screen_Bordure_Y.Name = "cmb_Screen_Bordure_Y"
        Me.cmb_Screen_Bordure_Y.Size = New System.Drawing.Size(68, 21)
        Me.cmb_Screen_Bordure_Y.TabIndex = 89
        '
        'chk_Effet_enable
        '
        Me.chk_Effet_enable.AutoSize = True
        Me.chk_Effet_enable.Location = New System.Drawing.Point(241, 44)
        Me.chk_Effet_enable.Name = "chk_Effet_enable"
        Me.chk_Effet_enable.Size = New System.Drawing.Size(59, 17)
        Me.chk_Effet_enable.TabIndex = 52
        Me.chk_Effet_enable.Text = "Enable"
        Me.chk_Effet_enable.UseVisualStyleBackColor = True
        '
        'cmb_Screen_Bordure_X
        '
        Me.cmb_Screen_Bordure_X.FormattingEnabled = True
        Me.cmb_Screen_Bordure_X.Items.AddRange(New Object() {"0", "50", "100", "150", "200", "250", "300"})
        Me.cmb_Screen_Bordure_X.Location = New System.Drawing.Point(167, 123)
        Me.cmb_Screen_Bordure_X.Name = "cmb_Screen_Bordure_X"
        Me.cmb_Screen_Bordure_X.Size = New System.Drawing.Size(68, 21)
        Me.cmb_Screen_Bordure_X.TabIndex = 88
        '
        'cmbEffets
        '
        Me.cmbEffets.FormattingEnabled = True
        Me.cmbEffets.Location = New System.Drawing.Point(86, 42)
        Me.cmbEffets.Name = "cmbEffets"
        Me.cmbEffets.Size = New System.Drawing.Size(149, 21)
        Me.cmbEffets.TabIndex = 31
        '
        'lbl_Screen_Bordure
        '
        Me.lbl_Screen_Bordure.Location = New System.Drawing.Point(7, 126)
        Me.lbl_Screen_Bordure.Name = "lbl_Screen_Bordure"
        Me.lbl_Screen_Bordure.Size = New System.Drawing.Size(102, 13)
        Me.lbl_Screen_Bordure.TabIndex = 86
        Me.lbl_Screen_Bordure.Text = "Screen Bordure"
        '
        'lbl_Position
        '
        Me.lbl_Position.AutoSize = True
        Me.lbl_Position.Location = New System.Drawing.Point(7, 101)
        Me.lbl_Position.Name = "lbl_Position"
        Me.lbl_Position.Size = New System.Drawing.Size(44, 13)
        Me.lbl_Position.TabIndex = 85
        Me.lbl_Position.Text = "Position"
        '
        'cmb_Emplacement_Photo
        '
        Me.cmb_Emplacement_Photo.FormattingEnabled = True
        Me.cmb_Emplacement_Photo.Items.AddRange(New Object() {"Auto", "Top left", "Top right", "Center", "bottom left", "bottom right"})
        Me.cmb_Emplacement_Photo.Location = New System.Drawing.Point(86, 96)
        Me.cmb_Emplacement_Photo.Name = "cmb_Emplacement_Photo"
        Me.cmb_Emplacement_Photo.Size = New System.Drawing.Size(149, 21)
        Me.cmb_Emplacement_Photo.TabIndex = 84
        '
        'lbl_Photo_Size
        '
        Me.lbl_Photo_Size.AutoSize = True
        Me.lbl_Photo_Size.Location = New System.Drawing.Point(7, 72)
        Me.lbl_Photo_Size.Name = "lbl_Photo_Size"
        Me.lbl_Photo_Size.Size = New System.Drawing.Size(27, 13)
        Me.lbl_Photo_Size.TabIndex = 82
        Me.lbl_Photo_Size.Text = "Size"
        '
        'btn_ZAP_Photo
        '
        Me.btn_ZAP_Photo.Image = My.Resources.Resources.TEST
        Me.btn_ZAP_Photo.Location = New System.Drawing.Point(360, 142)
        Me.btn_ZAP_Photo.Name = "btn_ZAP_Photo"
        Me.btn_ZAP_Photo.Size = New System.Drawing.Size(54, 48)
        Me.btn_ZAP_Photo.TabIndex = 61
        Me.btn_ZAP_Photo.UseVisualStyleBackColor = True
        '
        'cmbResolutionMAX_Photo
        '
        Me.cmbResolutionMAX_Photo.FormattingEnabled = True
        Me.cmbResolutionMAX_Photo.Items.AddRange(New Object() {"Auto", "80", "75", "70", "65", "60", "55", "50", "45", "40", "35", "30"})
        Me.cmbResolutionMAX_Photo.Location = New System.Drawing.Point(167, 69)
        Me.cmbResolutionMAX_Photo.Name = "cmbResolutionMAX_Photo"
        Me.cmbResolutionMAX_Photo.Size = New System.Drawing.Size(68, 21)
        Me.cmbResolutionMAX_Photo.TabIndex = 50
        '
        'Frame
        '
        Me.Frame.Controls.Add(Me.GroupBox11)
        Me.Frame.Controls.Add(Me.GroupBox4)
        Me.Frame.Location = New System.Drawing.Point(4, 22)
        Me.Frame.Name = "Frame"
        Me.Frame.Size = New System.Drawing.Size(434, 390)
        Me.Frame.TabIndex = 4
        Me.Frame.Text = "Frame"
        Me.Frame.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.btn_Frame_2)
        Me.GroupBox11.Controls.Add(Me.txt_DIR_Frame_2)
        Me.GroupBox11.Controls.Add(Me.btn_Frame_1)
        Me.GroupBox11.Controls.Add(Me.chk_frames_2)
        Me.GroupBox11.Controls.Add(Me.txt_DIR_Frame_1)
        Me.GroupBox11.Controls.Add(Me.chk_frames_1)
        Me.GroupBox11.Controls.Add(Me.chk_Frames_All)
        Me.GroupBox11.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(420, 90)
        Me.GroupBox11.TabIndex = 36
        Me.GroupBox11.TabStop = False
        '
        'btn_Frame_2
        '
        Me.btn_Frame_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Frame_2.Location = New System.Drawing.Point(384, 60)
        Me.btn_Frame_2.Name = "btn_Frame_2"
        Me.btn_Frame_2.Size = New System.Drawing.Size(30, 21)
        Me.btn_Frame_2.TabIndex = 75
        Me.btn_Frame_2.Text = "..."
        Me.btn_Frame_2.UseVisualStyleBackColor = True
        '
        'txt_DIR_Frame_2
        '
        Me.txt_DIR_Frame_2.Location = New System.Drawing.Point(48, 61)
        Me.txt_DIR_Frame_2.Name = "txt_DIR_Frame_2"
        Me.txt_DIR_Frame_2.Size = New System.Drawing.Size(330, 20)
        Me.txt_DIR_Frame_2.TabIndex = 74
        '
        'btn_Frame_1
        '
        Me.btn_Frame_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Frame_1.Location = New System.Drawing.Point(384, 35)
        Me.btn_Frame_1.Name = "btn_Frame_1"
        Me.btn_Frame_1.Size = New System.Drawing.Size(30, 21)
        Me.btn_Frame_1.TabIndex = 84
        Me.btn_Frame_1.Text = "..."
        Me.btn_Frame_1.UseVisualStyleBackColor = True
        '
        'chk_frames_2
        '
        Me.chk_frames_2.AutoSize = True
        Me.chk_frames_2.Location = New System.Drawing.Point(10, 63)
        Me.chk_frames_2.Name = "chk_frames_2"
        Me.chk_frames_2.Size = New System.Drawing.Size(32, 17)
        Me.chk_frames_2.TabIndex = 72
        Me.chk_frames_2.Text = "2"
        Me.chk_frames_2.UseVisualStyleBackColor = True
        '
        'txt_DIR_Frame_1
        '
        Me.txt_DIR_Frame_1.Location = New System.Drawing.Point(48, 36)
        Me.txt_DIR_Frame_1.Name = "txt_DIR_Frame_1"
        Me.txt_DIR_Frame_1.Size = New System.Drawing.Size(330, 20)
        Me.txt_DIR_Frame_1.TabIndex = 73
        '
        'chk_frames_1
        '
        Me.chk_frames_1.AutoSize = True
        Me.chk_frames_1.Location = New System.Drawing.Point(10, 38)
        Me.chk_frames_1.Name = "chk_frames_1"
        Me.chk_frames_1.Size = New System.Drawing.Size(32, 17)
        Me.chk_frames_1.TabIndex = 69
        Me.chk_frames_1.Text = "1"
        Me.chk_frames_1.UseVisualStyleBackColor = True
        '
        'chk_Frames_All
        '
        Me.chk_Frames_All.AutoSize = True
        Me.chk_Frames_All.Location = New System.Drawing.Point(10, 15)
        Me.chk_Frames_All.Name = "chk_Frames_All"
        Me.chk_Frames_All.Size = New System.Drawing.Size(60, 17)
        Me.chk_Frames_All.TabIndex = 66
        Me.chk_Frames_All.Text = "Frames"
        Me.chk_Frames_All.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chk_RotateFrame)
        Me.GroupBox4.Controls.Add(Me.chk_Frame_rnd)
        Me.GroupBox4.Controls.Add(Me.chk_NB_frame)
        Me.GroupBox4.Controls.Add(Me.lbl_Frame_Size)
        Me.GroupBox4.Controls.Add(Me.btn_ZAP_Frame)
        Me.GroupBox4.Controls.Add(Me.lbl_frame_name)
        Me.GroupBox4.Controls.Add(Me.txt_frame_name)
        Me.GroupBox4.Controls.Add(Me.lbl_Frame_Frame)
        Me.GroupBox4.Controls.Add(Me.txt_frame_frame)
        Me.GroupBox4.Controls.Add(Me.chk_frame_enable)
        Me.GroupBox4.Controls.Add(Me.cmbResolutionMAX_Frame)
        Me.GroupBox4.Controls.Add(Me.PB_Frame)
        Me.GroupBox4.Controls.Add(Me.cmbCadre)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 99)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(420, 284)
        Me.GroupBox4.TabIndex = 35
        Me.GroupBox4.TabStop = False
        '
        'chk_RotateFrame
        '
        Me.chk_RotateFrame.AutoSize = True
        Me.chk_RotateFrame.Location = New System.Drawing.Point(197, 248)
        Me.chk_RotateFrame.Name = "chk_RotateFrame"
        Me.chk_RotateFrame.Size = New System.Drawing.Size(58, 17)
        Me.chk_RotateFrame.TabIndex = 90
        Me.chk_RotateFrame.Text = "Rotate"
        Me.chk_RotateFrame.UseVisualStyleBackColor = True
        '
        'chk_Frame_rnd
        '
        Me.chk_Frame_rnd.AutoSize = True
        Me.chk_Frame_rnd.Location = New System.Drawing.Point(10, 248)
        Me.chk_Frame_rnd.Name = "chk_Frame_rnd"
        Me.chk_Frame_rnd.Size = New System.Drawing.Size(99, 17)
        Me.chk_Frame_rnd.TabIndex = 89
        Me.chk_Frame_rnd.Text = "Random / Next"
        Me.chk_Frame_rnd.UseVisualStyleBackColor = True
        '
        'chk_NB_frame
        '
        Me.chk_NB_frame.AutoSize = True
        Me.chk_NB_frame.Location = New System.Drawing.Point(10, 225)
        Me.chk_NB_frame.Name = "chk_NB_frame"
        Me.chk_NB_frame.Size = New System.Drawing.Size(130, 17)
        Me.chk_NB_frame.TabIndex = 85
        Me.chk_NB_frame.Text = "Photo en noir et blanc"
        Me.chk_NB_frame.UseVisualStyleBackColor = True
        '
        'lbl_Frame_Size
        '
        Me.lbl_Frame_Size.AutoSize = True
        Me.lbl_Frame_Size.Location = New System.Drawing.Point(259, 49)
        Me.lbl_Frame_Size.Name = "lbl_Frame_Size"
        Me.lbl_Frame_Size.Size = New System.Drawing.Size(27, 13)
        Me.lbl_Frame_Size.TabIndex = 80
        Me.lbl_Frame_Size.Text = "Size"
        '
        'btn_ZAP_Frame
        '
        Me.btn_ZAP_Frame.Image = My.Resources.Resources.TEST
        Me.btn_ZAP_Frame.Location = New System.Drawing.Point(360, 228)
        Me.btn_ZAP_Frame.Name = "btn_ZAP_Frame"
        Me.btn_ZAP_Frame.Size = New System.Drawing.Size(54, 48)
        Me.btn_ZAP_Frame.TabIndex = 79
        Me.btn_ZAP_Frame.UseVisualStyleBackColor = True
        '
        'lbl_frame_name
        '
        Me.lbl_frame_name.AutoSize = True
        Me.lbl_frame_name.Location = New System.Drawing.Point(259, 76)
        Me.lbl_frame_name.Name = "lbl_frame_name"
        Me.lbl_frame_name.Size = New System.Drawing.Size(35, 13)
        Me.lbl_frame_name.TabIndex = 75
        Me.lbl_frame_name.Text = "Name"
        '
        'txt_frame_name
        '
        Me.txt_frame_name.Location = New System.Drawing.Point(315, 73)
        Me.txt_frame_name.Name = "txt_frame_name"
        Me.txt_frame_name.Size = New System.Drawing.Size(99, 20)
        Me.txt_frame_name.TabIndex = 74
        Me.txt_frame_name.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_Frame_Frame
        '
        Me.lbl_Frame_Frame.AutoSize = True
        Me.lbl_Frame_Frame.Location = New System.Drawing.Point(259, 102)
        Me.lbl_Frame_Frame.Name = "lbl_Frame_Frame"
        Me.lbl_Frame_Frame.Size = New System.Drawing.Size(36, 13)
        Me.lbl_Frame_Frame.TabIndex = 73
        Me.lbl_Frame_Frame.Text = "Frame"
        '
        'txt_frame_frame
        '
        Me.txt_frame_frame.Location = New System.Drawing.Point(360, 99)
        Me.txt_frame_frame.Name = "txt_frame_frame"
        Me.txt_frame_frame.Size = New System.Drawing.Size(54, 20)
        Me.txt_frame_frame.TabIndex = 72
        Me.txt_frame_frame.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chk_frame_enable
        '
        Me.chk_frame_enable.AutoSize = True
        Me.chk_frame_enable.Location = New System.Drawing.Point(197, 225)
        Me.chk_frame_enable.Name = "chk_frame_enable"
        Me.chk_frame_enable.Size = New System.Drawing.Size(59, 17)
        Me.chk_frame_enable.TabIndex = 51
        Me.chk_frame_enable.Text = "Enable"
        Me.chk_frame_enable.UseVisualStyleBackColor = True
        '
        'cmbResolutionMAX_Frame
        '
        Me.cmbResolutionMAX_Frame.FormattingEnabled = True
        Me.cmbResolutionMAX_Frame.Items.AddRange(New Object() {"Auto", "80", "75", "70", "65", "60", "55", "50", "45", "40", "35", "30"})
        Me.cmbResolutionMAX_Frame.Location = New System.Drawing.Point(360, 46)
        Me.cmbResolutionMAX_Frame.Name = "cmbResolutionMAX_Frame"
        Me.cmbResolutionMAX_Frame.Size = New System.Drawing.Size(54, 21)
        Me.cmbResolutionMAX_Frame.TabIndex = 50
        '
        'PB_Frame
        '
        Me.PB_Frame.BackColor = System.Drawing.Color.Transparent
        Me.PB_Frame.Location = New System.Drawing.Point(6, 19)
        Me.PB_Frame.Name = "PB_Frame"
        Me.PB_Frame.Size = New System.Drawing.Size(250, 200)
        Me.PB_Frame.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Frame.TabIndex = 37
        Me.PB_Frame.TabStop = False
        '
        'cmbCadre
        '
        Me.cmbCadre.FormattingEnabled = True
        Me.cmbCadre.Location = New System.Drawing.Point(262, 19)
        Me.cmbCadre.Name = "cmbCadre"
        Me.cmbCadre.Size = New System.Drawing.Size(152, 21)
        Me.cmbCadre.TabIndex = 36
        '
        'Theme
        '
        Me.Theme.Controls.Add(Me.GroupBox12)
        Me.Theme.Controls.Add(Me.GroupBox5)
        Me.Theme.Location = New System.Drawing.Point(4, 22)
        Me.Theme.Name = "Theme"
        Me.Theme.Size = New System.Drawing.Size(434, 390)
        Me.Theme.TabIndex = 5
        Me.Theme.Text = "Theme"
        Me.Theme.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.chk_Theme_All)
        Me.GroupBox12.Controls.Add(Me.btn_Theme_1)
        Me.GroupBox12.Controls.Add(Me.txt_DIR_Theme_2)
        Me.GroupBox12.Controls.Add(Me.chk_themes_2)
        Me.GroupBox12.Controls.Add(Me.btn_Theme_2)
        Me.GroupBox12.Controls.Add(Me.txt_DIR_Theme_1)
        Me.GroupBox12.Controls.Add(Me.chk_themes_1)
        Me.GroupBox12.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(420, 90)
        Me.GroupBox12.TabIndex = 38
        Me.GroupBox12.TabStop = False
        '
        'chk_Theme_All
        '
        Me.chk_Theme_All.AutoSize = True
        Me.chk_Theme_All.Location = New System.Drawing.Point(10, 15)
        Me.chk_Theme_All.Name = "chk_Theme_All"
        Me.chk_Theme_All.Size = New System.Drawing.Size(64, 17)
        Me.chk_Theme_All.TabIndex = 67
        Me.chk_Theme_All.Text = "Themes"
        Me.chk_Theme_All.UseVisualStyleBackColor = True
        '
        'btn_Theme_1
        '
        Me.btn_Theme_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Theme_1.Location = New System.Drawing.Point(384, 35)
        Me.btn_Theme_1.Name = "btn_Theme_1"
        Me.btn_Theme_1.Size = New System.Drawing.Size(30, 21)
        Me.btn_Theme_1.TabIndex = 85
        Me.btn_Theme_1.Text = "..."
        Me.btn_Theme_1.UseVisualStyleBackColor = True
        '
        'txt_DIR_Theme_2
        '
        Me.txt_DIR_Theme_2.Location = New System.Drawing.Point(48, 61)
        Me.txt_DIR_Theme_2.Name = "txt_DIR_Theme_2"
        Me.txt_DIR_Theme_2.Size = New System.Drawing.Size(330, 20)
        Me.txt_DIR_Theme_2.TabIndex = 78
        '
        'chk_themes_2
        '
        Me.chk_themes_2.AutoSize = True
        Me.chk_themes_2.Location = New System.Drawing.Point(10, 63)
        Me.chk_themes_2.Name = "chk_themes_2"
        Me.chk_themes_2.Size = New System.Drawing.Size(32, 17)
        Me.chk_themes_2.TabIndex = 77
        Me.chk_themes_2.Text = "2"
        Me.chk_themes_2.UseVisualStyleBackColor = True
        '
        'btn_Theme_2
        '
        Me.btn_Theme_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Theme_2.Location = New System.Drawing.Point(384, 60)
        Me.btn_Theme_2.Name = "btn_Theme_2"
        Me.btn_Theme_2.Size = New System.Drawing.Size(30, 21)
        Me.btn_Theme_2.TabIndex = 82
        Me.btn_Theme_2.Text = "..."
        Me.btn_Theme_2.UseVisualStyleBackColor = True
        '
        'txt_DIR_Theme_1
        '
        Me.txt_DIR_Theme_1.Location = New System.Drawing.Point(48, 36)
        Me.txt_DIR_Theme_1.Name = "txt_DIR_Theme_1"
        Me.txt_DIR_Theme_1.Size = New System.Drawing.Size(330, 20)
        Me.txt_DIR_Theme_1.TabIndex = 76
        '
        'chk_themes_1
        '
        Me.chk_themes_1.AutoSize = True
        Me.chk_themes_1.Location = New System.Drawing.Point(10, 38)
        Me.chk_themes_1.Name = "chk_themes_1"
        Me.chk_themes_1.Size = New System.Drawing.Size(32, 17)
        Me.chk_themes_1.TabIndex = 70
        Me.chk_themes_1.Text = "1"
        Me.chk_themes_1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chk_Theme_rnd)
        Me.GroupBox5.Controls.Add(Me.btn_ZAP_Theme_MINI)
        Me.GroupBox5.Controls.Add(Me.chk_NB_theme)
        Me.GroupBox5.Controls.Add(Me.lbl_Theme_Size)
        Me.GroupBox5.Controls.Add(Me.btn_ZAP_Theme)
        Me.GroupBox5.Controls.Add(Me.lbl_Theme_Img3)
        Me.GroupBox5.Controls.Add(Me.lbl_Theme_Img2)
        Me.GroupBox5.Controls.Add(Me.lbl_Theme_Img1)
        Me.GroupBox5.Controls.Add(Me.lbl_Theme_Frame)
        Me.GroupBox5.Controls.Add(Me.lbl_Theme_Name)
        Me.GroupBox5.Controls.Add(Me.txt_theme_img3_p)
        Me.GroupBox5.Controls.Add(Me.txt_theme_img3_y)
        Me.GroupBox5.Controls.Add(Me.txt_theme_img3_x)
        Me.GroupBox5.Controls.Add(Me.txt_theme_img2_p)
        Me.GroupBox5.Controls.Add(Me.txt_theme_img2_y)
        Me.GroupBox5.Controls.Add(Me.txt_theme_img2_x)
        Me.GroupBox5.Controls.Add(Me.txt_theme_img1_p)
        Me.GroupBox5.Controls.Add(Me.txt_theme_img1_y)
        Me.GroupBox5.Controls.Add(Me.txt_theme_img1_x)
        Me.GroupBox5.Controls.Add(Me.txt_Theme_Frame)
        Me.GroupBox5.Controls.Add(Me.txt_theme_name)
        Me.GroupBox5.Controls.Add(Me.chk_Theme_enable)
        Me.GroupBox5.Controls.Add(Me.cmbResolutionMAX_Theme)
        Me.GroupBox5.Controls.Add(Me.PB_Theme)
        Me.GroupBox5.Controls.Add(Me.cmbTheme)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 99)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(420, 284)
        Me.GroupBox5.TabIndex = 37
        Me.GroupBox5.TabStop = False
        '
        'chk_Theme_rnd
        '
        Me.chk_Theme_rnd.AutoSize = True
        Me.chk_Theme_rnd.Location = New System.Drawing.Point(10, 248)
        Me.chk_Theme_rnd.Name = "chk_Theme_rnd"
        Me.chk_Theme_rnd.Size = New System.Drawing.Size(99, 17)
        Me.chk_Theme_rnd.TabIndex = 89
        Me.chk_Theme_rnd.Text = "Random / Next"
        Me.chk_Theme_rnd.UseVisualStyleBackColor = True
        '
        'btn_ZAP_Theme_MINI
        '
        Me.btn_ZAP_Theme_MINI.BackColor = System.Drawing.Color.White
        Me.btn_ZAP_Theme_MINI.Image = My.Resources.Resources.SOLEIL
        Me.btn_ZAP_Theme_MINI.Location = New System.Drawing.Point(262, 228)
        Me.btn_ZAP_Theme_MINI.Name = "btn_ZAP_Theme_MINI"
        Me.btn_ZAP_Theme_MINI.Size = New System.Drawing.Size(92, 48)
        Me.btn_ZAP_Theme_MINI.TabIndex = 87
        Me.btn_ZAP_Theme_MINI.UseVisualStyleBackColor = False
        '
        'chk_NB_theme
        '
        Me.chk_NB_theme.AutoSize = True
        Me.chk_NB_theme.Location = New System.Drawing.Point(10, 225)
        Me.chk_NB_theme.Name = "chk_NB_theme"
        Me.chk_NB_theme.Size = New System.Drawing.Size(130, 17)
        Me.chk_NB_theme.TabIndex = 86
        Me.chk_NB_theme.Text = "Photo en noir et blanc"
        Me.chk_NB_theme.UseVisualStyleBackColor = True
        '
        'lbl_Theme_Size
        '
        Me.lbl_Theme_Size.AutoSize = True
        Me.lbl_Theme_Size.Location = New System.Drawing.Point(259, 49)
        Me.lbl_Theme_Size.Name = "lbl_Theme_Size"
        Me.lbl_Theme_Size.Size = New System.Drawing.Size(27, 13)
        Me.lbl_Theme_Size.TabIndex = 79
        Me.lbl_Theme_Size.Text = "Size"
        '
        'btn_ZAP_Theme
        '
        Me.btn_ZAP_Theme.Image = My.Resources.Resources.TEST
        Me.btn_ZAP_Theme.Location = New System.Drawing.Point(360, 228)
        Me.btn_ZAP_Theme.Name = "btn_ZAP_Theme"
        Me.btn_ZAP_Theme.Size = New System.Drawing.Size(54, 48)
        Me.btn_ZAP_Theme.TabIndex = 78
        Me.btn_ZAP_Theme.UseVisualStyleBackColor = True
        '
        'lbl_Theme_Img3
        '
        Me.lbl_Theme_Img3.AutoSize = True
        Me.lbl_Theme_Img3.Location = New System.Drawing.Point(259, 180)
        Me.lbl_Theme_Img3.Name = "lbl_Theme_Img3"
        Me.lbl_Theme_Img3.Size = New System.Drawing.Size(49, 13)
        Me.lbl_Theme_Img3.TabIndex = 74
        Me.lbl_Theme_Img3.Text = "Picture 3"
        '
        'lbl_Theme_Img2
        '
        Me.lbl_Theme_Img2.AutoSize = True
        Me.lbl_Theme_Img2.Location = New System.Drawing.Point(259, 154)
        Me.lbl_Theme_Img2.Name = "lbl_Theme_Img2"
        Me.lbl_Theme_Img2.Size = New System.Drawing.Size(49, 13)
        Me.lbl_Theme_Img2.TabIndex = 73
        Me.lbl_Theme_Img2.Text = "Picture 2"
        '
        'lbl_Theme_Img1
        '
        Me.lbl_Theme_Img1.AutoSize = True
        Me.lbl_Theme_Img1.Location = New System.Drawing.Point(259, 128)
        Me.lbl_Theme_Img1.Name = "lbl_Theme_Img1"
        Me.lbl_Theme_Img1.Size = New System.Drawing.Size(49, 13)
        Me.lbl_Theme_Img1.TabIndex = 72
        Me.lbl_Theme_Img1.Text = "Picture 1"
        '
        'lbl_Theme_Frame
        '
        Me.lbl_Theme_Frame.AutoSize = True
        Me.lbl_Theme_Frame.Location = New System.Drawing.Point(259, 102)
        Me.lbl_Theme_Frame.Name = "lbl_Theme_Frame"
        Me.lbl_Theme_Frame.Size = New System.Drawing.Size(36, 13)
        Me.lbl_Theme_Frame.TabIndex = 71
        Me.lbl_Theme_Frame.Text = "Frame"
        '
        'lbl_Theme_Name
        '
        Me.lbl_Theme_Name.AutoSize = True
        Me.lbl_Theme_Name.Location = New System.Drawing.Point(259, 76)
        Me.lbl_Theme_Name.Name = "lbl_Theme_Name"
        Me.lbl_Theme_Name.Size = New System.Drawing.Size(35, 13)
        Me.lbl_Theme_Name.TabIndex = 70
        Me.lbl_Theme_Name.Text = "Name"
        '
        'txt_theme_img3_p
        '
        Me.txt_theme_img3_p.Location = New System.Drawing.Point(385, 177)
        Me.txt_theme_img3_p.Name = "txt_theme_img3_p"
        Me.txt_theme_img3_p.Size = New System.Drawing.Size(29, 20)
        Me.txt_theme_img3_p.TabIndex = 69
        Me.txt_theme_img3_p.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_theme_img3_y
        '
        Me.txt_theme_img3_y.Location = New System.Drawing.Point(350, 177)
        Me.txt_theme_img3_y.Name = "txt_theme_img3_y"
        Me.txt_theme_img3_y.Size = New System.Drawing.Size(29, 20)
        Me.txt_theme_img3_y.TabIndex = 68
        Me.txt_theme_img3_y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_theme_img3_x
        '
        Me.txt_theme_img3_x.Location = New System.Drawing.Point(315, 177)
        Me.txt_theme_img3_x.Name = "txt_theme_img3_x"
        Me.txt_theme_img3_x.Size = New System.Drawing.Size(29, 20)
        Me.txt_theme_img3_x.TabIndex = 67
        Me.txt_theme_img3_x.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_theme_img2_p
        '
        Me.txt_theme_img2_p.Location = New System.Drawing.Point(385, 151)
        Me.txt_theme_img2_p.Name = "txt_theme_img2_p"
        Me.txt_theme_img2_p.Size = New System.Drawing.Size(29, 20)
        Me.txt_theme_img2_p.TabIndex = 66
        Me.txt_theme_img2_p.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_theme_img2_y
        '
        Me.txt_theme_img2_y.Location = New System.Drawing.Point(350, 151)
        Me.txt_theme_img2_y.Name = "txt_theme_img2_y"
        Me.txt_theme_img2_y.Size = New System.Drawing.Size(29, 20)
        Me.txt_theme_img2_y.TabIndex = 65
        Me.txt_theme_img2_y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_theme_img2_x
        '
        Me.txt_theme_img2_x.Location = New System.Drawing.Point(315, 151)
        Me.txt_theme_img2_x.Name = "txt_theme_img2_x"
        Me.txt_theme_img2_x.Size = New System.Drawing.Size(29, 20)
        Me.txt_theme_img2_x.TabIndex = 64
        Me.txt_theme_img2_x.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_theme_img1_p
        '
        Me.txt_theme_img1_p.Location = New System.Drawing.Point(385, 125)
        Me.txt_theme_img1_p.Name = "txt_theme_img1_p"
        Me.txt_theme_img1_p.Size = New System.Drawing.Size(29, 20)
        Me.txt_theme_img1_p.TabIndex = 63
        Me.txt_theme_img1_p.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_theme_img1_y
        '
        Me.txt_theme_img1_y.Location = New System.Drawing.Point(350, 125)
        Me.txt_theme_img1_y.Name = "txt_theme_img1_y"
        Me.txt_theme_img1_y.Size = New System.Drawing.Size(29, 20)
        Me.txt_theme_img1_y.TabIndex = 62
        Me.txt_theme_img1_y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_theme_img1_x
        '
        Me.txt_theme_img1_x.Location = New System.Drawing.Point(315, 125)
        Me.txt_theme_img1_x.Name = "txt_theme_img1_x"
        Me.txt_theme_img1_x.Size = New System.Drawing.Size(29, 20)
        Me.txt_theme_img1_x.TabIndex = 61
        Me.txt_theme_img1_x.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Theme_Frame
        '
        Me.txt_Theme_Frame.Location = New System.Drawing.Point(360, 99)
        Me.txt_Theme_Frame.Name = "txt_Theme_Frame"
        Me.txt_Theme_Frame.Size = New System.Drawing.Size(54, 20)
        Me.txt_Theme_Frame.TabIndex = 60
        Me.txt_Theme_Frame.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_theme_name
        '
        Me.txt_theme_name.Location = New System.Drawing.Point(315, 73)
        Me.txt_theme_name.Name = "txt_theme_name"
        Me.txt_theme_name.Size = New System.Drawing.Size(99, 20)
        Me.txt_theme_name.TabIndex = 59
        Me.txt_theme_name.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chk_Theme_enable
        '
        Me.chk_Theme_enable.AutoSize = True
        Me.chk_Theme_enable.Location = New System.Drawing.Point(197, 225)
        Me.chk_Theme_enable.Name = "chk_Theme_enable"
        Me.chk_Theme_enable.Size = New System.Drawing.Size(59, 17)
        Me.chk_Theme_enable.TabIndex = 52
        Me.chk_Theme_enable.Text = "Enable"
        Me.chk_Theme_enable.UseVisualStyleBackColor = True
        '
        'cmbResolutionMAX_Theme
        '
        Me.cmbResolutionMAX_Theme.FormattingEnabled = True
        Me.cmbResolutionMAX_Theme.Items.AddRange(New Object() {"Auto", "80", "75", "70", "65", "60", "55", "50", "45", "40", "35", "30"})
        Me.cmbResolutionMAX_Theme.Location = New System.Drawing.Point(360, 46)
        Me.cmbResolutionMAX_Theme.Name = "cmbResolutionMAX_Theme"
        Me.cmbResolutionMAX_Theme.Size = New System.Drawing.Size(54, 21)
        Me.cmbResolutionMAX_Theme.TabIndex = 51
        '
        'PB_Theme
        '
        Me.PB_Theme.BackColor = System.Drawing.Color.Transparent
        Me.PB_Theme.Location = New System.Drawing.Point(6, 19)
        Me.PB_Theme.Name = "PB_Theme"
        Me.PB_Theme.Size = New System.Drawing.Size(250, 200)
        Me.PB_Theme.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Theme.TabIndex = 39
        Me.PB_Theme.TabStop = False
        '
        'cmbTheme
        '
        Me.cmbTheme.FormattingEnabled = True
        Me.cmbTheme.Location = New System.Drawing.Point(262, 19)
        Me.cmbTheme.Name = "cmbTheme"
        Me.cmbTheme.Size = New System.Drawing.Size(152, 21)
        Me.cmbTheme.TabIndex = 38
        '
        'Scrapbooking
        '
        Me.Scrapbooking.Controls.Add(Me.GroupBox13)
        Me.Scrapbooking.Controls.Add(Me.GroupBox6)
        Me.Scrapbooking.Location = New System.Drawing.Point(4, 22)
        Me.Scrapbooking.Name = "Scrapbooking"
        Me.Scrapbooking.Size = New System.Drawing.Size(434, 390)
        Me.Scrapbooking.TabIndex = 6
        Me.Scrapbooking.Text = "Scrapbooking"
        Me.Scrapbooking.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.btn_Scrap_1)
        Me.GroupBox13.Controls.Add(Me.chk_Scrapbooking_All)
        Me.GroupBox13.Controls.Add(Me.txt_DIR_Scrap_1)
        Me.GroupBox13.Controls.Add(Me.btn_Scrap_2)
        Me.GroupBox13.Controls.Add(Me.chk_scrapbooking_1)
        Me.GroupBox13.Controls.Add(Me.chk_scrapbooking_2)
        Me.GroupBox13.Controls.Add(Me.txt_DIR_Scrap_2)
        Me.GroupBox13.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(420, 90)
        Me.GroupBox13.TabIndex = 41
        Me.GroupBox13.TabStop = False
        '
        'btn_Scrap_1
        '
        Me.btn_Scrap_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Scrap_1.Location = New System.Drawing.Point(384, 35)
        Me.btn_Scrap_1.Name = "btn_Scrap_1"
        Me.btn_Scrap_1.Size = New System.Drawing.Size(30, 21)
        Me.btn_Scrap_1.TabIndex = 86
        Me.btn_Scrap_1.Text = "..."
        Me.btn_Scrap_1.UseVisualStyleBackColor = True
        '
        'chk_Scrapbooking_All
        '
        Me.chk_Scrapbooking_All.AutoSize = True
        Me.chk_Scrapbooking_All.Location = New System.Drawing.Point(10, 15)
        Me.chk_Scrapbooking_All.Name = "chk_Scrapbooking_All"
        Me.chk_Scrapbooking_All.Size = New System.Drawing.Size(92, 17)
        Me.chk_Scrapbooking_All.TabIndex = 68
        Me.chk_Scrapbooking_All.Text = "Scrapbooking"
        Me.chk_Scrapbooking_All.UseVisualStyleBackColor = True
        '
        'txt_DIR_Scrap_1
        '
        Me.txt_DIR_Scrap_1.Location = New System.Drawing.Point(48, 36)
        Me.txt_DIR_Scrap_1.Name = "txt_DIR_Scrap_1"
        Me.txt_DIR_Scrap_1.Size = New System.Drawing.Size(330, 20)
        Me.txt_DIR_Scrap_1.TabIndex = 79
        '
        'btn_Scrap_2
        '
        Me.btn_Scrap_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Scrap_2.Location = New System.Drawing.Point(384, 60)
        Me.btn_Scrap_2.Name = "btn_Scrap_2"
        Me.btn_Scrap_2.Size = New System.Drawing.Size(30, 21)
        Me.btn_Scrap_2.TabIndex = 83
        Me.btn_Scrap_2.Text = "..."
        Me.btn_Scrap_2.UseVisualStyleBackColor = True
        '
        'chk_scrapbooking_1
        '
        Me.chk_scrapbooking_1.AutoSize = True
        Me.chk_scrapbooking_1.Location = New System.Drawing.Point(10, 38)
        Me.chk_scrapbooking_1.Name = "chk_scrapbooking_1"
        Me.chk_scrapbooking_1.Size = New System.Drawing.Size(32, 17)
        Me.chk_scrapbooking_1.TabIndex = 71
        Me.chk_scrapbooking_1.Text = "1"
        Me.chk_scrapbooking_1.UseVisualStyleBackColor = True
        '
        'chk_scrapbooking_2
        '
        Me.chk_scrapbooking_2.AutoSize = True
        Me.chk_scrapbooking_2.Location = New System.Drawing.Point(10, 63)
        Me.chk_scrapbooking_2.Name = "chk_scrapbooking_2"
        Me.chk_scrapbooking_2.Size = New System.Drawing.Size(32, 17)
        Me.chk_scrapbooking_2.TabIndex = 80
        Me.chk_scrapbooking_2.Text = "2"
        Me.chk_scrapbooking_2.UseVisualStyleBackColor = True
        '
        'txt_DIR_Scrap_2
        '
        Me.txt_DIR_Scrap_2.Location = New System.Drawing.Point(48, 61)
        Me.txt_DIR_Scrap_2.Name = "txt_DIR_Scrap_2"
        Me.txt_DIR_Scrap_2.Size = New System.Drawing.Size(330, 20)
        Me.txt_DIR_Scrap_2.TabIndex = 81
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chk_Scrap_rnd)
        Me.GroupBox6.Controls.Add(Me.chk_NB_scrap)
        Me.GroupBox6.Controls.Add(Me.lbl_Scrap_ratio)
        Me.GroupBox6.Controls.Add(Me.txt_Scrapbooking_Ratio)
        Me.GroupBox6.Controls.Add(Me.btn_ZAP_Scrap)
        Me.GroupBox6.Controls.Add(Me.lbl_Scrap_Name)
        Me.GroupBox6.Controls.Add(Me.chk_Scrapbooking_enable)
        Me.GroupBox6.Controls.Add(Me.lbl_Scrap_Y)
        Me.GroupBox6.Controls.Add(Me.lbl_Scrap_X)
        Me.GroupBox6.Controls.Add(Me.lbl_Scrap_Size)
        Me.GroupBox6.Controls.Add(Me.lbl_Scrap_H)
        Me.GroupBox6.Controls.Add(Me.lbl_Scrap_W)
        Me.GroupBox6.Controls.Add(Me.txt_Scrapbooking_Y)
        Me.GroupBox6.Controls.Add(Me.txt_Scrapbooking_X)
        Me.GroupBox6.Controls.Add(Me.txt_Scrapbooking_Size)
        Me.GroupBox6.Controls.Add(Me.txt_Scrapbooking_H)
        Me.GroupBox6.Controls.Add(Me.txt_Scrapbooking_W)
        Me.GroupBox6.Controls.Add(Me.txt_Scrapbooking_Name)
        Me.GroupBox6.Controls.Add(Me.PB_Scrap)
        Me.GroupBox6.Controls.Add(Me.cmbScrap)
        Me.GroupBox6.Location = New System.Drawing.Point(5, 99)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(420, 284)
        Me.GroupBox6.TabIndex = 40
        Me.GroupBox6.TabStop = False
        '
        'chk_Scrap_rnd
        '
        Me.chk_Scrap_rnd.AutoSize = True
        Me.chk_Scrap_rnd.Location = New System.Drawing.Point(10, 248)
        Me.chk_Scrap_rnd.Name = "chk_Scrap_rnd"
        Me.chk_Scrap_rnd.Size = New System.Drawing.Size(99, 17)
        Me.chk_Scrap_rnd.TabIndex = 89
        Me.chk_Scrap_rnd.Text = "Random / Next"
        Me.chk_Scrap_rnd.UseVisualStyleBackColor = True
        '
        'chk_NB_scrap
        '
        Me.chk_NB_scrap.AutoSize = True
        Me.chk_NB_scrap.Location = New System.Drawing.Point(10, 225)
        Me.chk_NB_scrap.Name = "chk_NB_scrap"
        Me.chk_NB_scrap.Size = New System.Drawing.Size(130, 17)
        Me.chk_NB_scrap.TabIndex = 86
        Me.chk_NB_scrap.Text = "Photo en noir et blanc"
        Me.chk_NB_scrap.UseVisualStyleBackColor = True
        '
        'lbl_Scrap_ratio
        '
        Me.lbl_Scrap_ratio.AutoSize = True
        Me.lbl_Scrap_ratio.Location = New System.Drawing.Point(259, 166)
        Me.lbl_Scrap_ratio.Name = "lbl_Scrap_ratio"
        Me.lbl_Scrap_ratio.Size = New System.Drawing.Size(32, 13)
        Me.lbl_Scrap_ratio.TabIndex = 68
        Me.lbl_Scrap_ratio.Text = "Ratio"
        '
        'txt_Scrapbooking_Ratio
        '
        Me.txt_Scrapbooking_Ratio.Enabled = False
        Me.txt_Scrapbooking_Ratio.Location = New System.Drawing.Point(358, 163)
        Me.txt_Scrapbooking_Ratio.Name = "txt_Scrapbooking_Ratio"
        Me.txt_Scrapbooking_Ratio.Size = New System.Drawing.Size(56, 20)
        Me.txt_Scrapbooking_Ratio.TabIndex = 67
        Me.txt_Scrapbooking_Ratio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn_ZAP_Scrap
        '
        Me.btn_ZAP_Scrap.Image = My.Resources.Resources.TEST
        Me.btn_ZAP_Scrap.Location = New System.Drawing.Point(360, 228)
        Me.btn_ZAP_Scrap.Name = "btn_ZAP_Scrap"
        Me.btn_ZAP_Scrap.Size = New System.Drawing.Size(54, 48)
        Me.btn_ZAP_Scrap.TabIndex = 66
        Me.btn_ZAP_Scrap.UseVisualStyleBackColor = True
        '
        'lbl_Scrap_Name
        '
        Me.lbl_Scrap_Name.AutoSize = True
        Me.lbl_Scrap_Name.Location = New System.Drawing.Point(259, 43)
        Me.lbl_Scrap_Name.Name = "lbl_Scrap_Name"
        Me.lbl_Scrap_Name.Size = New System.Drawing.Size(35, 13)
        Me.lbl_Scrap_Name.TabIndex = 58
        Me.lbl_Scrap_Name.Text = "Name"
        '
        'chk_Scrapbooking_enable
        '
        Me.chk_Scrapbooking_enable.AutoSize = True
        Me.chk_Scrapbooking_enable.Location = New System.Drawing.Point(197, 225)
        Me.chk_Scrapbooking_enable.Name = "chk_Scrapbooking_enable"
        Me.chk_Scrapbooking_enable.Size = New System.Drawing.Size(59, 17)
        Me.chk_Scrapbooking_enable.TabIndex = 57
        Me.chk_Scrapbooking_enable.Text = "Enable"
        Me.chk_Scrapbooking_enable.UseVisualStyleBackColor = True
        '
        'lbl_Scrap_Y
        '
        Me.lbl_Scrap_Y.AutoSize = True
        Me.lbl_Scrap_Y.Location = New System.Drawing.Point(338, 192)
        Me.lbl_Scrap_Y.Name = "lbl_Scrap_Y"
        Me.lbl_Scrap_Y.Size = New System.Drawing.Size(14, 13)
        Me.lbl_Scrap_Y.TabIndex = 55
        Me.lbl_Scrap_Y.Text = "Y"
        '
        'lbl_Scrap_X
        '
        Me.lbl_Scrap_X.AutoSize = True
        Me.lbl_Scrap_X.Location = New System.Drawing.Point(259, 192)
        Me.lbl_Scrap_X.Name = "lbl_Scrap_X"
        Me.lbl_Scrap_X.Size = New System.Drawing.Size(14, 13)
        Me.lbl_Scrap_X.TabIndex = 54
        Me.lbl_Scrap_X.Text = "X"
        '
        'lbl_Scrap_Size
        '
        Me.lbl_Scrap_Size.AutoSize = True
        Me.lbl_Scrap_Size.Location = New System.Drawing.Point(259, 140)
        Me.lbl_Scrap_Size.Name = "lbl_Scrap_Size"
        Me.lbl_Scrap_Size.Size = New System.Drawing.Size(27, 13)
        Me.lbl_Scrap_Size.TabIndex = 53
        Me.lbl_Scrap_Size.Text = "Size"
        '
        'lbl_Scrap_H
        '
        Me.lbl_Scrap_H.AutoSize = True
        Me.lbl_Scrap_H.Location = New System.Drawing.Point(259, 114)
        Me.lbl_Scrap_H.Name = "lbl_Scrap_H"
        Me.lbl_Scrap_H.Size = New System.Drawing.Size(73, 13)
        Me.lbl_Scrap_H.TabIndex = 52
        Me.lbl_Scrap_H.Text = "Height screen"
        '
        'lbl_Scrap_W
        '
        Me.lbl_Scrap_W.AutoSize = True
        Me.lbl_Scrap_W.Location = New System.Drawing.Point(259, 88)
        Me.lbl_Scrap_W.Name = "lbl_Scrap_W"
        Me.lbl_Scrap_W.Size = New System.Drawing.Size(70, 13)
        Me.lbl_Scrap_W.TabIndex = 51
        Me.lbl_Scrap_W.Text = "Widht screen"
        '
        'txt_Scrapbooking_Y
        '
        Me.txt_Scrapbooking_Y.Location = New System.Drawing.Point(358, 189)
        Me.txt_Scrapbooking_Y.Name = "txt_Scrapbooking_Y"
        Me.txt_Scrapbooking_Y.Size = New System.Drawing.Size(56, 20)
        Me.txt_Scrapbooking_Y.TabIndex = 50
        Me.txt_Scrapbooking_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Scrapbooking_X
        '
        Me.txt_Scrapbooking_X.Location = New System.Drawing.Point(279, 189)
        Me.txt_Scrapbooking_X.Name = "txt_Scrapbooking_X"
        Me.txt_Scrapbooking_X.Size = New System.Drawing.Size(53, 20)
        Me.txt_Scrapbooking_X.TabIndex = 49
        Me.txt_Scrapbooking_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Scrapbooking_Size
        '
        Me.txt_Scrapbooking_Size.Location = New System.Drawing.Point(358, 137)
        Me.txt_Scrapbooking_Size.Name = "txt_Scrapbooking_Size"
        Me.txt_Scrapbooking_Size.Size = New System.Drawing.Size(56, 20)
        Me.txt_Scrapbooking_Size.TabIndex = 48
        Me.txt_Scrapbooking_Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Scrapbooking_H
        '
        Me.txt_Scrapbooking_H.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_Scrapbooking_H.Location = New System.Drawing.Point(358, 111)
        Me.txt_Scrapbooking_H.Name = "txt_Scrapbooking_H"
        Me.txt_Scrapbooking_H.Size = New System.Drawing.Size(56, 20)
        Me.txt_Scrapbooking_H.TabIndex = 47
        Me.txt_Scrapbooking_H.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Scrapbooking_W
        '
        Me.txt_Scrapbooking_W.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_Scrapbooking_W.Location = New System.Drawing.Point(358, 85)
        Me.txt_Scrapbooking_W.Name = "txt_Scrapbooking_W"
        Me.txt_Scrapbooking_W.Size = New System.Drawing.Size(56, 20)
        Me.txt_Scrapbooking_W.TabIndex = 46
        Me.txt_Scrapbooking_W.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Scrapbooking_Name
        '
        Me.txt_Scrapbooking_Name.Location = New System.Drawing.Point(262, 59)
        Me.txt_Scrapbooking_Name.Name = "txt_Scrapbooking_Name"
        Me.txt_Scrapbooking_Name.Size = New System.Drawing.Size(152, 20)
        Me.txt_Scrapbooking_Name.TabIndex = 45
        Me.txt_Scrapbooking_Name.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Scrap
        '
        Me.PB_Scrap.BackColor = System.Drawing.Color.Transparent
        Me.PB_Scrap.Location = New System.Drawing.Point(6, 19)
        Me.PB_Scrap.Name = "PB_Scrap"
        Me.PB_Scrap.Size = New System.Drawing.Size(250, 200)
        Me.PB_Scrap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Scrap.TabIndex = 42
        Me.PB_Scrap.TabStop = False
        '
        'cmbScrap
        '
        Me.cmbScrap.FormattingEnabled = True
        Me.cmbScrap.Location = New System.Drawing.Point(262, 19)
        Me.cmbScrap.Name = "cmbScrap"
        Me.cmbScrap.Size = New System.Drawing.Size(152, 21)
        Me.cmbScrap.TabIndex = 40
        '
        'Filter
        '
        Me.Filter.Controls.Add(Me.GroupBox10)
        Me.Filter.Controls.Add(Me.GroupBox3)
        Me.Filter.Location = New System.Drawing.Point(4, 22)
        Me.Filter.Name = "Filter"
        Me.Filter.Size = New System.Drawing.Size(434, 390)
        Me.Filter.TabIndex = 7
        Me.Filter.Text = "Filter"
        Me.Filter.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chk_Filter_rnd)
        Me.GroupBox10.Controls.Add(Me.chk_Mode_Filtre)
        Me.GroupBox10.Controls.Add(Me.chk_NB_filter)
        Me.GroupBox10.Controls.Add(Me.btn_ZAP_Filter)
        Me.GroupBox10.Controls.Add(Me.lbl_Filter_Name)
        Me.GroupBox10.Controls.Add(Me.chk_Filter_enable)
        Me.GroupBox10.Controls.Add(Me.txt_Filter_Name)
        Me.GroupBox10.Controls.Add(Me.PB_Filter)
        Me.GroupBox10.Controls.Add(Me.cmbFilter)
        Me.GroupBox10.Location = New System.Drawing.Point(5, 99)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(420, 284)
        Me.GroupBox10.TabIndex = 43
        Me.GroupBox10.TabStop = False
        '
        'chk_Filter_rnd
        '
        Me.chk_Filter_rnd.AutoSize = True
        Me.chk_Filter_rnd.Location = New System.Drawing.Point(10, 248)
        Me.chk_Filter_rnd.Name = "chk_Filter_rnd"
        Me.chk_Filter_rnd.Size = New System.Drawing.Size(99, 17)
        Me.chk_Filter_rnd.TabIndex = 88
        Me.chk_Filter_rnd.Text = "Random / Next"
        Me.chk_Filter_rnd.UseVisualStyleBackColor = True
        '
        'chk_Mode_Filtre
        '
        Me.chk_Mode_Filtre.AutoSize = True
        Me.chk_Mode_Filtre.Location = New System.Drawing.Point(262, 85)
        Me.chk_Mode_Filtre.Name = "chk_Mode_Filtre"
        Me.chk_Mode_Filtre.Size = New System.Drawing.Size(111, 17)
        Me.chk_Mode_Filtre.TabIndex = 87
        Me.chk_Mode_Filtre.Text = "Mode Filter/Photo"
        Me.chk_Mode_Filtre.UseVisualStyleBackColor = True
        '
        'chk_NB_filter
        '
        Me.chk_NB_filter.AutoSize = True
        Me.chk_NB_filter.Location = New System.Drawing.Point(10, 225)
        Me.chk_NB_filter.Name = "chk_NB_filter"
        Me.chk_NB_filter.Size = New System.Drawing.Size(130, 17)
        Me.chk_NB_filter.TabIndex = 86
        Me.chk_NB_filter.Text = "Photo en noir et blanc"
        Me.chk_NB_filter.UseVisualStyleBackColor = True
        '
        'btn_ZAP_Filter
        '
        Me.btn_ZAP_Filter.Image = My.Resources.Resources.TEST
        Me.btn_ZAP_Filter.Location = New System.Drawing.Point(360, 228)
        Me.btn_ZAP_Filter.Name = "btn_ZAP_Filter"
        Me.btn_ZAP_Filter.Size = New System.Drawing.Size(54, 48)
        Me.btn_ZAP_Filter.TabIndex = 66
        Me.btn_ZAP_Filter.UseVisualStyleBackColor = True
        '
        'lbl_Filter_Name
        '
        Me.lbl_Filter_Name.AutoSize = True
        Me.lbl_Filter_Name.Location = New System.Drawing.Point(262, 43)
        Me.lbl_Filter_Name.Name = "lbl_Filter_Name"
        Me.lbl_Filter_Name.Size = New System.Drawing.Size(35, 13)
        Me.lbl_Filter_Name.TabIndex = 58
        Me.lbl_Filter_Name.Text = "Name"
        '
        'chk_Filter_enable
        '
        Me.chk_Filter_enable.AutoSize = True
        Me.chk_Filter_enable.Location = New System.Drawing.Point(197, 225)
        Me.chk_Filter_enable.Name = "chk_Filter_enable"
        Me.chk_Filter_enable.Size = New System.Drawing.Size(59, 17)
        Me.chk_Filter_enable.TabIndex = 57
        Me.chk_Filter_enable.Text = "Enable"
        Me.chk_Filter_enable.UseVisualStyleBackColor = True
        '
        'txt_Filter_Name
        '
        Me.txt_Filter_Name.Location = New System.Drawing.Point(262, 59)
        Me.txt_Filter_Name.Name = "txt_Filter_Name"
        Me.txt_Filter_Name.Size = New System.Drawing.Size(152, 20)
        Me.txt_Filter_Name.TabIndex = 45
        Me.txt_Filter_Name.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Filter
        '
        Me.PB_Filter.BackColor = System.Drawing.Color.Transparent
        Me.PB_Filter.Location = New System.Drawing.Point(6, 19)
        Me.PB_Filter.Name = "PB_Filter"
        Me.PB_Filter.Size = New System.Drawing.Size(250, 200)
        Me.PB_Filter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Filter.TabIndex = 42
        Me.PB_Filter.TabStop = False
        '
        'cmbFilter
        '
        Me.cmbFilter.FormattingEnabled = True
        Me.cmbFilter.Location = New System.Drawing.Point(262, 19)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(152, 21)
        Me.cmbFilter.TabIndex = 40
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btn_Filter_2)
        Me.GroupBox3.Controls.Add(Me.chk_filter_1)
        Me.GroupBox3.Controls.Add(Me.chk_filter_2)
        Me.GroupBox3.Controls.Add(Me.txt_DIR_Filter_2)
        Me.GroupBox3.Controls.Add(Me.btn_Filter_1)
        Me.GroupBox3.Controls.Add(Me.chk_Filter_All)
        Me.GroupBox3.Controls.Add(Me.txt_DIR_Filter_1)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(420, 90)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        '
        'btn_Filter_2
        '
        Me.btn_Filter_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Filter_2.Location = New System.Drawing.Point(384, 60)
        Me.btn_Filter_2.Name = "btn_Filter_2"
        Me.btn_Filter_2.Size = New System.Drawing.Size(30, 21)
        Me.btn_Filter_2.TabIndex = 90
        Me.btn_Filter_2.Text = "..."
        Me.btn_Filter_2.UseVisualStyleBackColor = True
        '
        'chk_filter_1
        '
        Me.chk_filter_1.AutoSize = True
        Me.chk_filter_1.Location = New System.Drawing.Point(10, 38)
        Me.chk_filter_1.Name = "chk_filter_1"
        Me.chk_filter_1.Size = New System.Drawing.Size(32, 17)
        Me.chk_filter_1.TabIndex = 87
        Me.chk_filter_1.Text = "1"
        Me.chk_filter_1.UseVisualStyleBackColor = True
        '
        'chk_filter_2
        '
        Me.chk_filter_2.AutoSize = True
        Me.chk_filter_2.Location = New System.Drawing.Point(10, 63)
        Me.chk_filter_2.Name = "chk_filter_2"
        Me.chk_filter_2.Size = New System.Drawing.Size(32, 17)
        Me.chk_filter_2.TabIndex = 88
        Me.chk_filter_2.Text = "2"
        Me.chk_filter_2.UseVisualStyleBackColor = True
        '
        'txt_DIR_Filter_2
        '
        Me.txt_DIR_Filter_2.Location = New System.Drawing.Point(48, 61)
        Me.txt_DIR_Filter_2.Name = "txt_DIR_Filter_2"
        Me.txt_DIR_Filter_2.Size = New System.Drawing.Size(330, 20)
        Me.txt_DIR_Filter_2.TabIndex = 89
        '
        'btn_Filter_1
        '
        Me.btn_Filter_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Filter_1.Location = New System.Drawing.Point(384, 35)
        Me.btn_Filter_1.Name = "btn_Filter_1"
        Me.btn_Filter_1.Size = New System.Drawing.Size(30, 21)
        Me.btn_Filter_1.TabIndex = 86
        Me.btn_Filter_1.Text = "..."
        Me.btn_Filter_1.UseVisualStyleBackColor = True
        '
        'chk_Filter_All
        '
        Me.chk_Filter_All.AutoSize = True
        Me.chk_Filter_All.Location = New System.Drawing.Point(10, 15)
        Me.chk_Filter_All.Name = "chk_Filter_All"
        Me.chk_Filter_All.Size = New System.Drawing.Size(48, 17)
        Me.chk_Filter_All.TabIndex = 68
        Me.chk_Filter_All.Text = "Filter"
        Me.chk_Filter_All.UseVisualStyleBackColor = True
        '
        'txt_DIR_Filter_1
        '
        Me.txt_DIR_Filter_1.Location = New System.Drawing.Point(48, 36)
        Me.txt_DIR_Filter_1.Name = "txt_DIR_Filter_1"
        Me.txt_DIR_Filter_1.Size = New System.Drawing.Size(330, 20)
        Me.txt_DIR_Filter_1.TabIndex = 79
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog"
        '
        'btn_help
        '
        Me.btn_help.Location = New System.Drawing.Point(16, 434)
        Me.btn_help.Name = "btn_help"
        Me.btn_help.Size = New System.Drawing.Size(338, 22)
        Me.btn_help.TabIndex = 13
        Me.btn_help.Text = "Help"
        Me.btn_help.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 463)
        Me.Controls.Add(Me.btn_help)
        Me.Controls.Add(Me.TC)
        Me.Controls.Add(Me.btnSet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.Text = "Configuration"
        Me.TopMost = True
        Me.TC.ResumeLayout(False)
        Me.General.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.Wallpaper.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PB_WallPaper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.Photo.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.PB_Photo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Frame.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PB_Frame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Theme.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PB_Theme, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Scrapbooking.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PB_Scrap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Filter.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.PB_Filter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
