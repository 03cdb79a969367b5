<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents Dia As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TC As System.Windows.Forms.TabControl
    Friend WithEvents General As System.Windows.Forms.TabPage
    Friend WithEvents Wallpaper As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFolder_Fond As System.Windows.Forms.Button
    Friend WithEvents txtpath_fond As System.Windows.Forms.TextBox
    Friend WithEvents chkDossierFondSousRep As System.Windows.Forms.CheckBox
    Friend WithEvents Frame As System.Windows.Forms.TabPage
    Friend WithEvents Photo As System.Windows.Forms.TabPage
    Friend WithEvents Theme As System.Windows.Forms.TabPage
    Friend WithEvents Scrapbooking As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDossierPhotoSousRep As System.Windows.Forms.CheckBox
    Friend WithEvents btnFolder_Picture As System.Windows.Forms.Button
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents cmbEffets As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PB_Frame As System.Windows.Forms.PictureBox
    Friend WithEvents cmbCadre As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents PB_Theme As System.Windows.Forms.PictureBox
    Friend WithEvents cmbTheme As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents PB_Scrap As System.Windows.Forms.PictureBox
    Friend WithEvents cmbScrap As System.Windows.Forms.ComboBox
    Friend WithEvents PB_WallPaper As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_Effet As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkJouerSon As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartMin As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Temps As System.Windows.Forms.Label
    Friend WithEvents chkAutoChangement As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents VSB_Photo As System.Windows.Forms.VScrollBar
    Friend WithEvents PB_Photo As System.Windows.Forms.PictureBox
    Friend WithEvents btn_localiser As System.Windows.Forms.Button
    Friend WithEvents txt_Scrapbooking_Size As System.Windows.Forms.TextBox
    Friend WithEvents txt_Scrapbooking_H As System.Windows.Forms.TextBox
    Friend WithEvents txt_Scrapbooking_W As System.Windows.Forms.TextBox
    Friend WithEvents txt_Scrapbooking_Name As System.Windows.Forms.TextBox
    Friend WithEvents txt_Scrapbooking_Y As System.Windows.Forms.TextBox
    Friend WithEvents txt_Scrapbooking_X As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Scrap_W As System.Windows.Forms.Label
    Friend WithEvents lbl_Scrap_Size As System.Windows.Forms.Label
    Friend WithEvents lbl_Scrap_H As System.Windows.Forms.Label
    Friend WithEvents lbl_Scrap_Y As System.Windows.Forms.Label
    Friend WithEvents lbl_Scrap_X As System.Windows.Forms.Label
    Friend WithEvents cmbResolutionMAX_Frame As System.Windows.Forms.ComboBox
    Friend WithEvents cmbResolutionMAX_Theme As System.Windows.Forms.ComboBox
    Friend WithEvents cmbResolutionMAX_Photo As System.Windows.Forms.ComboBox
    Friend WithEvents chk_frame_enable As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Effet_enable As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Theme_enable As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Scrapbooking_enable As System.Windows.Forms.CheckBox
    Friend WithEvents txt_theme_img1_p As System.Windows.Forms.TextBox
    Friend WithEvents txt_theme_img1_y As System.Windows.Forms.TextBox
    Friend WithEvents txt_theme_img1_x As System.Windows.Forms.TextBox
    Friend WithEvents txt_Theme_Frame As System.Windows.Forms.TextBox
    Friend WithEvents txt_theme_name As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Theme_Img3 As System.Windows.Forms.Label
    Friend WithEvents lbl_Theme_Img2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Theme_Img1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Theme_Frame As System.Windows.Forms.Label
    Friend WithEvents lbl_Theme_Name As System.Windows.Forms.Label
    Friend WithEvents txt_theme_img3_p As System.Windows.Forms.TextBox
    Friend WithEvents txt_theme_img3_y As System.Windows.Forms.TextBox
    Friend WithEvents txt_theme_img3_x As System.Windows.Forms.TextBox
    Friend WithEvents txt_theme_img2_p As System.Windows.Forms.TextBox
    Friend WithEvents txt_theme_img2_y As System.Windows.Forms.TextBox
    Friend WithEvents txt_theme_img2_x As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Scrap_Name As System.Windows.Forms.Label
    Friend WithEvents lbl_Frame_Frame As System.Windows.Forms.Label
    Friend WithEvents txt_frame_frame As System.Windows.Forms.TextBox
    Friend WithEvents lbl_frame_name As System.Windows.Forms.Label
    Friend WithEvents txt_frame_name As System.Windows.Forms.TextBox
    Friend WithEvents chk_save_last_wallpaper As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_wallpaper_save_max As System.Windows.Forms.Label
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btn_ZAP_Theme As System.Windows.Forms.Button
    Friend WithEvents btn_ZAP_Scrap As System.Windows.Forms.Button
    Friend WithEvents btn_ZAP_Frame As System.Windows.Forms.Button
    Friend WithEvents btn_ZAP_Photo As System.Windows.Forms.Button
    Friend WithEvents txt_Scrapbooking_Ratio As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Scrap_ratio As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Temps As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_wallpaper_save As System.Windows.Forms.ComboBox
    Friend WithEvents btn_ZAP_Fond As System.Windows.Forms.Button
    Friend WithEvents chkNoirBlanc_wallpaper As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Stretch_wallpaper As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Theme_Size As System.Windows.Forms.Label
    Friend WithEvents lbl_Photo_Size As System.Windows.Forms.Label
    Friend WithEvents lbl_Frame_Size As System.Windows.Forms.Label
    Friend WithEvents btn_Scrap_2 As System.Windows.Forms.Button
    Friend WithEvents btn_Theme_2 As System.Windows.Forms.Button
    Friend WithEvents txt_DIR_Scrap_2 As System.Windows.Forms.TextBox
    Friend WithEvents chk_scrapbooking_2 As System.Windows.Forms.CheckBox
    Friend WithEvents txt_DIR_Scrap_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_DIR_Theme_2 As System.Windows.Forms.TextBox
    Friend WithEvents chk_themes_2 As System.Windows.Forms.CheckBox
    Friend WithEvents txt_DIR_Theme_1 As System.Windows.Forms.TextBox
    Friend WithEvents btn_Frame_2 As System.Windows.Forms.Button
    Friend WithEvents txt_DIR_Frame_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_DIR_Frame_1 As System.Windows.Forms.TextBox
    Friend WithEvents chk_frames_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_scrapbooking_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_themes_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_frames_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Scrapbooking_All As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Theme_All As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Frames_All As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Scrap_1 As System.Windows.Forms.Button
    Friend WithEvents btn_Theme_1 As System.Windows.Forms.Button
    Friend WithEvents btn_Frame_1 As System.Windows.Forms.Button
    Friend WithEvents chkOilPaint_wallpaper As System.Windows.Forms.CheckBox
    Friend WithEvents VSB_Wallpaper As System.Windows.Forms.VScrollBar
    Friend WithEvents btn_localiser_wallpaper As System.Windows.Forms.Button
    Friend WithEvents chkAleatoire_wallpaper As System.Windows.Forms.CheckBox
    Friend WithEvents chkAleatoire As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_Emplacement_Photo As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Position As System.Windows.Forms.Label
    Friend WithEvents cmb_Screen_Bordure_Y As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Screen_Bordure_X As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Screen_Bordure As System.Windows.Forms.Label
    Friend WithEvents chkGamma_wallpaper As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_help As System.Windows.Forms.Button
    Friend WithEvents chkNegate_wallpaper As System.Windows.Forms.CheckBox
    Friend WithEvents chk_change_at_start As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_Gamma As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Oil As System.Windows.Forms.ComboBox
    Friend WithEvents chk_InfoBull As System.Windows.Forms.CheckBox
    Friend WithEvents chk_NB_frame As System.Windows.Forms.CheckBox
    Friend WithEvents chk_NB_theme As System.Windows.Forms.CheckBox
    Friend WithEvents chk_NB_scrap As System.Windows.Forms.CheckBox
    Friend WithEvents Filter As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_NB_filter As System.Windows.Forms.CheckBox
    Friend WithEvents btn_ZAP_Filter As System.Windows.Forms.Button
    Friend WithEvents lbl_Filter_Name As System.Windows.Forms.Label
    Friend WithEvents chk_Filter_enable As System.Windows.Forms.CheckBox
    Friend WithEvents txt_Filter_Name As System.Windows.Forms.TextBox
    Friend WithEvents PB_Filter As System.Windows.Forms.PictureBox
    Friend WithEvents cmbFilter As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Filter_1 As System.Windows.Forms.Button
    Friend WithEvents chk_Filter_All As System.Windows.Forms.CheckBox
    Friend WithEvents txt_DIR_Filter_1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_level_process As System.Windows.Forms.Label
    Friend WithEvents cmb_level_process As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Screen_Bordure_W As System.Windows.Forms.Label
    Friend WithEvents lbl_Screen_Bordure_H As System.Windows.Forms.Label
    Friend WithEvents lbl_effets_photo As System.Windows.Forms.Label
    Friend WithEvents btn_Filter_2 As System.Windows.Forms.Button
    Friend WithEvents chk_filter_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_filter_2 As System.Windows.Forms.CheckBox
    Friend WithEvents txt_DIR_Filter_2 As System.Windows.Forms.TextBox
    Friend WithEvents btn_ZAP_Theme_MINI As System.Windows.Forms.Button
    Friend WithEvents chk_Mode_Filtre As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Filter_rnd As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Frame_rnd As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Theme_rnd As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Scrap_rnd As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Portrait As System.Windows.Forms.CheckBox
    Friend WithEvents chk_OneShot As System.Windows.Forms.CheckBox
    Friend WithEvents chk_RotateFrame As System.Windows.Forms.CheckBox
    Friend WithEvents chk_calendar As System.Windows.Forms.CheckBox
    Friend WithEvents chk_debug As System.Windows.Forms.CheckBox
    Friend WithEvents chk_wallpaper_DEF As CheckBox
End Class
