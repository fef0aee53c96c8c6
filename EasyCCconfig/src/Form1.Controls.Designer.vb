Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_path As System.Windows.Forms.TextBox
    Friend WithEvents lbl_path As System.Windows.Forms.Label
    Friend WithEvents chk_pasv As System.Windows.Forms.CheckBox
    Friend WithEvents btn_exit As System.Windows.Forms.Button
    Friend WithEvents btn_scamcfg As System.Windows.Forms.Button
    Friend WithEvents btn_ocamcfg As System.Windows.Forms.Button
    Friend WithEvents btn_exclude As System.Windows.Forms.Button
    Friend WithEvents txt_flineexclude As System.Windows.Forms.TextBox
    Friend WithEvents lbl_exclude As System.Windows.Forms.Label
    Friend WithEvents btn_generatepass As System.Windows.Forms.Button
    Friend WithEvents btn_copydefaultfilter As System.Windows.Forms.Button
    Friend WithEvents lbl_defaultfilter As System.Windows.Forms.Label
    Friend WithEvents txt_defaultfilter As System.Windows.Forms.TextBox
    Friend WithEvents btn_cdisableall As System.Windows.Forms.Button
    Friend WithEvents btn_cenableall As System.Windows.Forms.Button
    Friend WithEvents chk_clinedisabled As System.Windows.Forms.CheckBox
    Friend WithEvents btn_clip1paste As System.Windows.Forms.Button
    Friend WithEvents txt_clip1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_clip1 As System.Windows.Forms.Label
    Friend WithEvents btn_fdisableall As System.Windows.Forms.Button
    Friend WithEvents btn_fenableall As System.Windows.Forms.Button
    Friend WithEvents chk_flinedisabled As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_flineemm As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_flineemm As System.Windows.Forms.Label
    Friend WithEvents cmb_flineemus As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_flineemus As System.Windows.Forms.Label
    Friend WithEvents txt_config As System.Windows.Forms.TextBox
    Friend WithEvents lst_config As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_portoptional As System.Windows.Forms.TextBox
    Friend WithEvents lbl_portoptional As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_ftppass As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ftppass As System.Windows.Forms.Label
    Friend WithEvents txt_ftpuser As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ftpuser As System.Windows.Forms.Label
    Friend WithEvents btn_friendsclinecopy As System.Windows.Forms.Button
    Friend WithEvents txt_friendscline As System.Windows.Forms.TextBox
    Friend WithEvents lbl_friendscline As System.Windows.Forms.Label
    Friend WithEvents btn_sddconfig As System.Windows.Forms.Button
    Friend WithEvents btn_sshddrestart As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_uddconfig As System.Windows.Forms.Button
    Friend WithEvents cmd_ddclientgetlocal As System.Windows.Forms.Button
    Friend WithEvents chk_ddsort As System.Windows.Forms.CheckBox
    Friend WithEvents lst_ddhosts As System.Windows.Forms.ListBox
    Friend WithEvents txt_ddconfig As System.Windows.Forms.TextBox
    Friend WithEvents btn_dddelete As System.Windows.Forms.Button
    Friend WithEvents btn_ddadd As System.Windows.Forms.Button

End Class
