Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txt_path = New System.Windows.Forms.TextBox
        Me.lbl_path = New System.Windows.Forms.Label
        Me.chk_pasv = New System.Windows.Forms.CheckBox
        Me.btn_exit = New System.Windows.Forms.Button
        Me.btn_scamcfg = New System.Windows.Forms.Button
        Me.btn_ocamcfg = New System.Windows.Forms.Button
        Me.btn_exclude = New System.Windows.Forms.Button
        Me.txt_flineexclude = New System.Windows.Forms.TextBox
        Me.lbl_exclude = New System.Windows.Forms.Label
        Me.btn_generatepass = New System.Windows.Forms.Button
        Me.btn_copydefaultfilter = New System.Windows.Forms.Button
        Me.lbl_defaultfilter = New System.Windows.Forms.Label
        Me.txt_defaultfilter = New System.Windows.Forms.TextBox
        Me.btn_cdisableall = New System.Windows.Forms.Button
        Me.btn_cenableall = New System.Windows.Forms.Button
        Me.chk_clinedisabled = New System.Windows.Forms.CheckBox
        Me.btn_clip1paste = New System.Windows.Forms.Button
        Me.txt_clip1 = New System.Windows.Forms.TextBox
        Me.lbl_clip1 = New System.Windows.Forms.Label
        Me.btn_fdisableall = New System.Windows.Forms.Button
        Me.btn_fenableall = New System.Windows.Forms.Button
        Me.chk_flinedisabled = New System.Windows.Forms.CheckBox
        Me.cmb_flineemm = New System.Windows.Forms.ComboBox
        Me.lbl_flineemm = New System.Windows.Forms.Label
        Me.cmb_flineemus = New System.Windows.Forms.ComboBox
        Me.lbl_flineemus = New System.Windows.Forms.Label
        Me.txt_config = New System.Windows.Forms.TextBox
        Me.lst_config = New System.Windows.Forms.ListBox
        Me.txt_portoptional = New System.Windows.Forms.TextBox
        Me.lbl_portoptional = New System.Windows.Forms.Label
        Me.txt_ftppass = New System.Windows.Forms.TextBox
        Me.lbl_ftppass = New System.Windows.Forms.Label
        Me.txt_ftpuser = New System.Windows.Forms.TextBox
        Me.lbl_ftpuser = New System.Windows.Forms.Label
        Me.btn_friendsclinecopy = New System.Windows.Forms.Button
        Me.txt_friendscline = New System.Windows.Forms.TextBox
        Me.lbl_friendscline = New System.Windows.Forms.Label
        Me.btn_sddconfig = New System.Windows.Forms.Button
        Me.btn_sshddrestart = New System.Windows.Forms.Button
        Me.btn_uddconfig = New System.Windows.Forms.Button
        Me.cmd_ddclientgetlocal = New System.Windows.Forms.Button
        Me.chk_ddsort = New System.Windows.Forms.CheckBox
        Me.lst_ddhosts = New System.Windows.Forms.ListBox
        Me.txt_ddconfig = New System.Windows.Forms.TextBox
        Me.btn_dddelete = New System.Windows.Forms.Button
        Me.btn_ddadd = New System.Windows.Forms.Button
        Me.btn_ddnew = New System.Windows.Forms.Button
        Me.txt_ddhost = New System.Windows.Forms.TextBox
        Me.lbl_ddhost = New System.Windows.Forms.Label
        Me.lst_ddconfig = New System.Windows.Forms.ListBox
        Me.cmd_ddclientget = New System.Windows.Forms.Button
        Me.txt_ssh = New System.Windows.Forms.TextBox
        Me.btn_sshccrestart = New System.Windows.Forms.Button
        Me.btn_bcamcfg = New System.Windows.Forms.Button
        Me.btn_ucamcfg = New System.Windows.Forms.Button
        Me.btn_flinedelete = New System.Windows.Forms.Button
        Me.btn_clinedelete = New System.Windows.Forms.Button
        Me.cmb_clineemus = New System.Windows.Forms.ComboBox
        Me.lbl_clinehops = New System.Windows.Forms.Label
        Me.txt_clinehops = New System.Windows.Forms.TextBox
        Me.btn_clineadd = New System.Windows.Forms.Button
        Me.btn_clinenew = New System.Windows.Forms.Button
        Me.chk_clinesort = New System.Windows.Forms.CheckBox
        Me.btn_flineadd = New System.Windows.Forms.Button
        Me.btn_flinenew = New System.Windows.Forms.Button
        Me.chk_flinesort = New System.Windows.Forms.CheckBox
        Me.txt_flinehost = New System.Windows.Forms.TextBox
        Me.lbl_flinehost = New System.Windows.Forms.Label
        Me.lbl_clinefilter = New System.Windows.Forms.Label
        Me.txt_clinefilter = New System.Windows.Forms.TextBox
        Me.lbl_clineemus = New System.Windows.Forms.Label
        Me.txt_flinereshares = New System.Windows.Forms.TextBox
        Me.lbl_flinereshares = New System.Windows.Forms.Label
        Me.lbl_clineport = New System.Windows.Forms.Label
        Me.txt_clineport = New System.Windows.Forms.TextBox
        Me.lbl_clinepass = New System.Windows.Forms.Label
        Me.lbl_clineuser = New System.Windows.Forms.Label
        Me.txt_clinepass = New System.Windows.Forms.TextBox
        Me.txt_clineuser = New System.Windows.Forms.TextBox
        Me.lbl_flinepass = New System.Windows.Forms.Label
        Me.lbl_flineuser = New System.Windows.Forms.Label
        Me.txt_flinepass = New System.Windows.Forms.TextBox
        Me.txt_flineuser = New System.Windows.Forms.TextBox
        Me.txt_flinehops = New System.Windows.Forms.TextBox
        Me.lbl_flinehops = New System.Windows.Forms.Label
        Me.lbl_flines = New System.Windows.Forms.Label
        Me.lst_flines = New System.Windows.Forms.ListBox
        Me.txt_clinehost = New System.Windows.Forms.TextBox
        Me.lbl_clinehost = New System.Windows.Forms.Label
        Me.lbl_clines = New System.Windows.Forms.Label
        Me.lst_clines = New System.Windows.Forms.ListBox
        Me.cmd_getlocal = New System.Windows.Forms.Button
        Me.txt_log = New System.Windows.Forms.TextBox
        Me.btn_get = New System.Windows.Forms.Button
        Me.ssh_exec = New nsoftware.IPWorksSSH.Sexec(Me.components)
        Me.lbl_host = New System.Windows.Forms.Label
        Me.txt_ftpport = New System.Windows.Forms.TextBox
        Me.lbl_credits = New System.Windows.Forms.Label
        Me.cmb_host = New System.Windows.Forms.ComboBox
        Me.btn_deletehost = New System.Windows.Forms.Button
        Me.lbl_ftpport = New System.Windows.Forms.Label
        Me.btn_excludesid = New System.Windows.Forms.Button
        Me.lbl_excludesid = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txt_flineexcludesid = New System.Windows.Forms.TextBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_path
        '
        Me.txt_path.Location = New System.Drawing.Point(197, 33)
        Me.txt_path.Name = "txt_path"
        Me.txt_path.Size = New System.Drawing.Size(95, 20)
        Me.txt_path.TabIndex = 352
        Me.txt_path.Text = "/var/etc/"
        '
        'lbl_path
        '
        Me.lbl_path.AutoSize = True
        Me.lbl_path.Location = New System.Drawing.Point(162, 36)
        Me.lbl_path.Name = "lbl_path"
        Me.lbl_path.Size = New System.Drawing.Size(29, 13)
        Me.lbl_path.TabIndex = 347
        Me.lbl_path.Text = "Path"
        '
        'chk_pasv
        '
        Me.chk_pasv.AutoSize = True
        Me.chk_pasv.Location = New System.Drawing.Point(165, 63)
        Me.chk_pasv.Name = "chk_pasv"
        Me.chk_pasv.Size = New System.Drawing.Size(54, 17)
        Me.chk_pasv.TabIndex = 353
        Me.chk_pasv.Text = "PASV"
        Me.chk_pasv.UseVisualStyleBackColor = True
        '
        'btn_exit
        '
        Me.btn_exit.Location = New System.Drawing.Point(522, 41)
        Me.btn_exit.Name = "btn_exit"
        Me.btn_exit.Size = New System.Drawing.Size(88, 25)
        Me.btn_exit.TabIndex = 345
        Me.btn_exit.Text = "Exit"
        Me.btn_exit.UseVisualStyleBackColor = True
        '
        'btn_scamcfg
        '
        Me.btn_scamcfg.Enabled = False
        Me.btn_scamcfg.Location = New System.Drawing.Point(428, 41)
        Me.btn_scamcfg.Name = "btn_scamcfg"
        Me.btn_scamcfg.Size = New System.Drawing.Size(88, 25)
        Me.btn_scamcfg.TabIndex = 344
        Me.btn_scamcfg.Text = "Save CFG"
        Me.btn_scamcfg.UseVisualStyleBackColor = True
        '
        'btn_ocamcfg
        '
        Me.btn_ocamcfg.Location = New System.Drawing.Point(428, 9)
        Me.btn_ocamcfg.Name = "btn_ocamcfg"
        Me.btn_ocamcfg.Size = New System.Drawing.Size(88, 25)
        Me.btn_ocamcfg.TabIndex = 343
        Me.btn_ocamcfg.Text = "Open CFG"
        Me.btn_ocamcfg.UseVisualStyleBackColor = True
        '
        'btn_exclude
        '
        Me.btn_exclude.Enabled = False
        Me.btn_exclude.Location = New System.Drawing.Point(449, 222)
        Me.btn_exclude.Name = "btn_exclude"
        Me.btn_exclude.Size = New System.Drawing.Size(27, 22)
        Me.btn_exclude.TabIndex = 342
        Me.btn_exclude.Text = "..."
        Me.btn_exclude.UseVisualStyleBackColor = True
        '
        'txt_flineexclude
        '
        Me.txt_flineexclude.Enabled = False
        Me.txt_flineexclude.Location = New System.Drawing.Point(293, 223)
        Me.txt_flineexclude.Name = "txt_flineexclude"
        Me.txt_flineexclude.Size = New System.Drawing.Size(150, 20)
        Me.txt_flineexclude.TabIndex = 267
        '
        'lbl_exclude
        '
        Me.lbl_exclude.AutoSize = True
        Me.lbl_exclude.ForeColor = System.Drawing.Color.Black
        Me.lbl_exclude.Location = New System.Drawing.Point(208, 227)
        Me.lbl_exclude.Name = "lbl_exclude"
        Me.lbl_exclude.Size = New System.Drawing.Size(75, 13)
        Me.lbl_exclude.TabIndex = 341
        Me.lbl_exclude.Text = "Provider Limits"
        '
        'btn_generatepass
        '
        Me.btn_generatepass.Enabled = False
        Me.btn_generatepass.Location = New System.Drawing.Point(409, 143)
        Me.btn_generatepass.Name = "btn_generatepass"
        Me.btn_generatepass.Size = New System.Drawing.Size(67, 21)
        Me.btn_generatepass.TabIndex = 340
        Me.btn_generatepass.Text = "Generate"
        Me.btn_generatepass.UseVisualStyleBackColor = True
        '
        'btn_copydefaultfilter
        '
        Me.btn_copydefaultfilter.Location = New System.Drawing.Point(193, 630)
        Me.btn_copydefaultfilter.Name = "btn_copydefaultfilter"
        Me.btn_copydefaultfilter.Size = New System.Drawing.Size(64, 22)
        Me.btn_copydefaultfilter.TabIndex = 339
        Me.btn_copydefaultfilter.Text = "Copy"
        Me.btn_copydefaultfilter.UseVisualStyleBackColor = True
        '
        'lbl_defaultfilter
        '
        Me.lbl_defaultfilter.AutoSize = True
        Me.lbl_defaultfilter.Location = New System.Drawing.Point(18, 616)
        Me.lbl_defaultfilter.Name = "lbl_defaultfilter"
        Me.lbl_defaultfilter.Size = New System.Drawing.Size(66, 13)
        Me.lbl_defaultfilter.TabIndex = 338
        Me.lbl_defaultfilter.Text = "Default Filter"
        '
        'txt_defaultfilter
        '
        Me.txt_defaultfilter.Location = New System.Drawing.Point(18, 632)
        Me.txt_defaultfilter.Name = "txt_defaultfilter"
        Me.txt_defaultfilter.Size = New System.Drawing.Size(169, 20)
        Me.txt_defaultfilter.TabIndex = 337
        '
        'btn_cdisableall
        '
        Me.btn_cdisableall.Enabled = False
        Me.btn_cdisableall.Location = New System.Drawing.Point(526, 544)
        Me.btn_cdisableall.Name = "btn_cdisableall"
        Me.btn_cdisableall.Size = New System.Drawing.Size(87, 22)
        Me.btn_cdisableall.TabIndex = 336
        Me.btn_cdisableall.Text = "Disable All"
        Me.btn_cdisableall.UseVisualStyleBackColor = True
        '
        'btn_cenableall
        '
        Me.btn_cenableall.Enabled = False
        Me.btn_cenableall.Location = New System.Drawing.Point(526, 516)
        Me.btn_cenableall.Name = "btn_cenableall"
        Me.btn_cenableall.Size = New System.Drawing.Size(87, 22)
        Me.btn_cenableall.TabIndex = 335
        Me.btn_cenableall.Text = "Enable All"
        Me.btn_cenableall.UseVisualStyleBackColor = True
        '
        'chk_clinedisabled
        '
        Me.chk_clinedisabled.AutoSize = True
        Me.chk_clinedisabled.Enabled = False
        Me.chk_clinedisabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_clinedisabled.Location = New System.Drawing.Point(107, 579)
        Me.chk_clinedisabled.Name = "chk_clinedisabled"
        Me.chk_clinedisabled.Size = New System.Drawing.Size(94, 17)
        Me.chk_clinedisabled.TabIndex = 334
        Me.chk_clinedisabled.Text = "Disable C-Line"
        Me.chk_clinedisabled.UseVisualStyleBackColor = True
        '
        'btn_clip1paste
        '
        Me.btn_clip1paste.Enabled = False
        Me.btn_clip1paste.Location = New System.Drawing.Point(460, 356)
        Me.btn_clip1paste.Name = "btn_clip1paste"
        Me.btn_clip1paste.Size = New System.Drawing.Size(149, 22)
        Me.btn_clip1paste.TabIndex = 333
        Me.btn_clip1paste.Text = "Add C-line from Clip"
        Me.btn_clip1paste.UseVisualStyleBackColor = True
        '
        'txt_clip1
        '
        Me.txt_clip1.Location = New System.Drawing.Point(57, 357)
        Me.txt_clip1.Name = "txt_clip1"
        Me.txt_clip1.Size = New System.Drawing.Size(397, 20)
        Me.txt_clip1.TabIndex = 332
        '
        'lbl_clip1
        '
        Me.lbl_clip1.AutoSize = True
        Me.lbl_clip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.lbl_clip1.Location = New System.Drawing.Point(27, 360)
        Me.lbl_clip1.Name = "lbl_clip1"
        Me.lbl_clip1.Size = New System.Drawing.Size(24, 13)
        Me.lbl_clip1.TabIndex = 331
        Me.lbl_clip1.Text = "Clip"
        '
        'btn_fdisableall
        '
        Me.btn_fdisableall.Enabled = False
        Me.btn_fdisableall.Location = New System.Drawing.Point(526, 247)
        Me.btn_fdisableall.Name = "btn_fdisableall"
        Me.btn_fdisableall.Size = New System.Drawing.Size(87, 22)
        Me.btn_fdisableall.TabIndex = 330
        Me.btn_fdisableall.Text = "Disable All"
        Me.btn_fdisableall.UseVisualStyleBackColor = True
        '
        'btn_fenableall
        '
        Me.btn_fenableall.Enabled = False
        Me.btn_fenableall.Location = New System.Drawing.Point(526, 219)
        Me.btn_fenableall.Name = "btn_fenableall"
        Me.btn_fenableall.Size = New System.Drawing.Size(87, 22)
        Me.btn_fenableall.TabIndex = 329
        Me.btn_fenableall.Text = "Enable All"
        Me.btn_fenableall.UseVisualStyleBackColor = True
        '
        'chk_flinedisabled
        '
        Me.chk_flinedisabled.AutoSize = True
        Me.chk_flinedisabled.Enabled = False
        Me.chk_flinedisabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_flinedisabled.Location = New System.Drawing.Point(108, 278)
        Me.chk_flinedisabled.Name = "chk_flinedisabled"
        Me.chk_flinedisabled.Size = New System.Drawing.Size(93, 17)
        Me.chk_flinedisabled.TabIndex = 328
        Me.chk_flinedisabled.Text = "Disable F-Line"
        Me.chk_flinedisabled.UseVisualStyleBackColor = True
        '
        'cmb_flineemm
        '
        Me.cmb_flineemm.Enabled = False
        Me.cmb_flineemm.FormattingEnabled = True
        Me.cmb_flineemm.Items.AddRange(New Object() {"no", "yes"})
        Me.cmb_flineemm.Location = New System.Drawing.Point(293, 196)
        Me.cmb_flineemm.Name = "cmb_flineemm"
        Me.cmb_flineemm.Size = New System.Drawing.Size(42, 21)
        Me.cmb_flineemm.TabIndex = 265
        '
        'lbl_flineemm
        '
        Me.lbl_flineemm.AutoSize = True
        Me.lbl_flineemm.ForeColor = System.Drawing.Color.Black
        Me.lbl_flineemm.Location = New System.Drawing.Point(253, 199)
        Me.lbl_flineemm.Name = "lbl_flineemm"
        Me.lbl_flineemm.Size = New System.Drawing.Size(30, 13)
        Me.lbl_flineemm.TabIndex = 327
        Me.lbl_flineemm.Text = "Emm"
        '
        'cmb_flineemus
        '
        Me.cmb_flineemus.Enabled = False
        Me.cmb_flineemus.FormattingEnabled = True
        Me.cmb_flineemus.Items.AddRange(New Object() {"no", "yes"})
        Me.cmb_flineemus.Location = New System.Drawing.Point(401, 196)
        Me.cmb_flineemus.Name = "cmb_flineemus"
        Me.cmb_flineemus.Size = New System.Drawing.Size(42, 21)
        Me.cmb_flineemus.TabIndex = 266
        '
        'lbl_flineemus
        '
        Me.lbl_flineemus.AutoSize = True
        Me.lbl_flineemus.ForeColor = System.Drawing.Color.Black
        Me.lbl_flineemus.Location = New System.Drawing.Point(360, 199)
        Me.lbl_flineemus.Name = "lbl_flineemus"
        Me.lbl_flineemus.Size = New System.Drawing.Size(33, 13)
        Me.lbl_flineemus.TabIndex = 326
        Me.lbl_flineemus.Text = "Emus"
        '
        'txt_config
        '
        Me.txt_config.Location = New System.Drawing.Point(352, 691)
        Me.txt_config.Multiline = True
        Me.txt_config.Name = "txt_config"
        Me.txt_config.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_config.Size = New System.Drawing.Size(306, 147)
        Me.txt_config.TabIndex = 317
        '
        'lst_config
        '
        Me.lst_config.FormattingEnabled = True
        Me.lst_config.Location = New System.Drawing.Point(17, 691)
        Me.lst_config.Name = "lst_config"
        Me.lst_config.Size = New System.Drawing.Size(306, 147)
        Me.lst_config.TabIndex = 253
        '
        'txt_portoptional
        '
        Me.txt_portoptional.Location = New System.Drawing.Point(57, 326)
        Me.txt_portoptional.MaxLength = 6
        Me.txt_portoptional.Name = "txt_portoptional"
        Me.txt_portoptional.Size = New System.Drawing.Size(70, 20)
        Me.txt_portoptional.TabIndex = 314
        Me.txt_portoptional.Text = "12000"
        '
        'lbl_portoptional
        '
        Me.lbl_portoptional.AutoSize = True
        Me.lbl_portoptional.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.lbl_portoptional.Location = New System.Drawing.Point(25, 330)
        Me.lbl_portoptional.Name = "lbl_portoptional"
        Me.lbl_portoptional.Size = New System.Drawing.Size(26, 13)
        Me.lbl_portoptional.TabIndex = 315
        Me.lbl_portoptional.Text = "Port"
        '
        'txt_ftppass
        '
        Me.txt_ftppass.Location = New System.Drawing.Point(57, 60)
        Me.txt_ftppass.Name = "txt_ftppass"
        Me.txt_ftppass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_ftppass.Size = New System.Drawing.Size(95, 20)
        Me.txt_ftppass.TabIndex = 350
        '
        'lbl_ftppass
        '
        Me.lbl_ftppass.AutoSize = True
        Me.lbl_ftppass.Location = New System.Drawing.Point(21, 62)
        Me.lbl_ftppass.Name = "lbl_ftppass"
        Me.lbl_ftppass.Size = New System.Drawing.Size(30, 13)
        Me.lbl_ftppass.TabIndex = 312
        Me.lbl_ftppass.Text = "Pass"
        '
        'txt_ftpuser
        '
        Me.txt_ftpuser.Location = New System.Drawing.Point(57, 34)
        Me.txt_ftpuser.Name = "txt_ftpuser"
        Me.txt_ftpuser.Size = New System.Drawing.Size(95, 20)
        Me.txt_ftpuser.TabIndex = 349
        '
        'lbl_ftpuser
        '
        Me.lbl_ftpuser.AutoSize = True
        Me.lbl_ftpuser.Location = New System.Drawing.Point(21, 36)
        Me.lbl_ftpuser.Name = "lbl_ftpuser"
        Me.lbl_ftpuser.Size = New System.Drawing.Size(29, 13)
        Me.lbl_ftpuser.TabIndex = 310
        Me.lbl_ftpuser.Text = "User"
        '
        'btn_friendsclinecopy
        '
        Me.btn_friendsclinecopy.Location = New System.Drawing.Point(520, 325)
        Me.btn_friendsclinecopy.Name = "btn_friendsclinecopy"
        Me.btn_friendsclinecopy.Size = New System.Drawing.Size(89, 22)
        Me.btn_friendsclinecopy.TabIndex = 309
        Me.btn_friendsclinecopy.Text = "Copy C-Line"
        Me.btn_friendsclinecopy.UseVisualStyleBackColor = True
        '
        'txt_friendscline
        '
        Me.txt_friendscline.Location = New System.Drawing.Point(220, 326)
        Me.txt_friendscline.Name = "txt_friendscline"
        Me.txt_friendscline.Size = New System.Drawing.Size(294, 20)
        Me.txt_friendscline.TabIndex = 308
        '
        'lbl_friendscline
        '
        Me.lbl_friendscline.AutoSize = True
        Me.lbl_friendscline.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.lbl_friendscline.Location = New System.Drawing.Point(144, 330)
        Me.lbl_friendscline.Name = "lbl_friendscline"
        Me.lbl_friendscline.Size = New System.Drawing.Size(70, 13)
        Me.lbl_friendscline.TabIndex = 307
        Me.lbl_friendscline.Text = "Friends C-line"
        '
        'btn_sddconfig
        '
        Me.btn_sddconfig.Location = New System.Drawing.Point(903, 9)
        Me.btn_sddconfig.Name = "btn_sddconfig"
        Me.btn_sddconfig.Size = New System.Drawing.Size(115, 32)
        Me.btn_sddconfig.TabIndex = 306
        Me.btn_sddconfig.Text = "Backup DDclient"
        Me.btn_sddconfig.UseVisualStyleBackColor = True
        '
        'btn_sshddrestart
        '
        Me.btn_sshddrestart.Location = New System.Drawing.Point(782, 457)
        Me.btn_sshddrestart.Name = "btn_sshddrestart"
        Me.btn_sshddrestart.Size = New System.Drawing.Size(115, 32)
        Me.btn_sshddrestart.TabIndex = 305
        Me.btn_sshddrestart.Text = "DDclient Restart"
        Me.btn_sshddrestart.UseVisualStyleBackColor = True
        '
        'btn_uddconfig
        '
        Me.btn_uddconfig.Location = New System.Drawing.Point(782, 9)
        Me.btn_uddconfig.Name = "btn_uddconfig"
        Me.btn_uddconfig.Size = New System.Drawing.Size(115, 32)
        Me.btn_uddconfig.TabIndex = 303
        Me.btn_uddconfig.Text = "Upload DDclient"
        Me.btn_uddconfig.UseVisualStyleBackColor = True
        '
        'cmd_ddclientgetlocal
        '
        Me.cmd_ddclientgetlocal.Location = New System.Drawing.Point(664, 764)
        Me.cmd_ddclientgetlocal.Name = "cmd_ddclientgetlocal"
        Me.cmd_ddclientgetlocal.Size = New System.Drawing.Size(155, 29)
        Me.cmd_ddclientgetlocal.TabIndex = 302
        Me.cmd_ddclientgetlocal.Text = "DDclient Get local"
        Me.cmd_ddclientgetlocal.UseVisualStyleBackColor = True
        '
        'chk_ddsort
        '
        Me.chk_ddsort.AutoSize = True
        Me.chk_ddsort.Enabled = False
        Me.chk_ddsort.Location = New System.Drawing.Point(932, 110)
        Me.chk_ddsort.Name = "chk_ddsort"
        Me.chk_ddsort.Size = New System.Drawing.Size(95, 17)
        Me.chk_ddsort.TabIndex = 301
        Me.chk_ddsort.Text = "Sort Hosts A-Z"
        Me.chk_ddsort.UseVisualStyleBackColor = True
        '
        'lst_ddhosts
        '
        Me.lst_ddhosts.FormattingEnabled = True
        Me.lst_ddhosts.Location = New System.Drawing.Point(661, 58)
        Me.lst_ddhosts.Name = "lst_ddhosts"
        Me.lst_ddhosts.Size = New System.Drawing.Size(252, 199)
        Me.lst_ddhosts.TabIndex = 300
        '
        'txt_ddconfig
        '
        Me.txt_ddconfig.Location = New System.Drawing.Point(661, 280)
        Me.txt_ddconfig.Multiline = True
        Me.txt_ddconfig.Name = "txt_ddconfig"
        Me.txt_ddconfig.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_ddconfig.Size = New System.Drawing.Size(454, 121)
        Me.txt_ddconfig.TabIndex = 299
        '
        'btn_dddelete
        '
        Me.btn_dddelete.Enabled = False
        Me.btn_dddelete.Location = New System.Drawing.Point(932, 194)
        Me.btn_dddelete.Name = "btn_dddelete"
        Me.btn_dddelete.Size = New System.Drawing.Size(118, 24)
        Me.btn_dddelete.TabIndex = 298
        Me.btn_dddelete.Text = "Delete"
        Me.btn_dddelete.UseVisualStyleBackColor = True
        '
        'btn_ddadd
        '
        Me.btn_ddadd.Enabled = False
        Me.btn_ddadd.Location = New System.Drawing.Point(933, 164)
        Me.btn_ddadd.Name = "btn_ddadd"
        Me.btn_ddadd.Size = New System.Drawing.Size(118, 24)
        Me.btn_ddadd.TabIndex = 297
        Me.btn_ddadd.Text = "Add"
        Me.btn_ddadd.UseVisualStyleBackColor = True
        '
        'btn_ddnew
        '
        Me.btn_ddnew.Enabled = False
        Me.btn_ddnew.Location = New System.Drawing.Point(933, 136)
        Me.btn_ddnew.Name = "btn_ddnew"
        Me.btn_ddnew.Size = New System.Drawing.Size(119, 23)
        Me.btn_ddnew.TabIndex = 296
        Me.btn_ddnew.Text = "New"
        Me.btn_ddnew.UseVisualStyleBackColor = True
        '
        'txt_ddhost
        '
        Me.txt_ddhost.Enabled = False
        Me.txt_ddhost.Location = New System.Drawing.Point(932, 74)
        Me.txt_ddhost.Name = "txt_ddhost"
        Me.txt_ddhost.Size = New System.Drawing.Size(183, 20)
        Me.txt_ddhost.TabIndex = 295
        '
        'lbl_ddhost
        '
        Me.lbl_ddhost.AutoSize = True
        Me.lbl_ddhost.Location = New System.Drawing.Point(929, 58)
        Me.lbl_ddhost.Name = "lbl_ddhost"
        Me.lbl_ddhost.Size = New System.Drawing.Size(29, 13)
        Me.lbl_ddhost.TabIndex = 294
        Me.lbl_ddhost.Text = "Host"
        '
        'lst_ddconfig
        '
        Me.lst_ddconfig.FormattingEnabled = True
        Me.lst_ddconfig.Location = New System.Drawing.Point(903, 716)
        Me.lst_ddconfig.Name = "lst_ddconfig"
        Me.lst_ddconfig.Size = New System.Drawing.Size(176, 56)
        Me.lst_ddconfig.TabIndex = 293
        '
        'cmd_ddclientget
        '
        Me.cmd_ddclientget.Location = New System.Drawing.Point(661, 9)
        Me.cmd_ddclientget.Name = "cmd_ddclientget"
        Me.cmd_ddclientget.Size = New System.Drawing.Size(115, 32)
        Me.cmd_ddclientget.TabIndex = 292
        Me.cmd_ddclientget.Text = "Get DDclient.conf"
        Me.cmd_ddclientget.UseVisualStyleBackColor = True
        '
        'txt_ssh
        '
        Me.txt_ssh.Location = New System.Drawing.Point(894, 521)
        Me.txt_ssh.Multiline = True
        Me.txt_ssh.Name = "txt_ssh"
        Me.txt_ssh.Size = New System.Drawing.Size(221, 135)
        Me.txt_ssh.TabIndex = 291
        '
        'btn_sshccrestart
        '
        Me.btn_sshccrestart.Location = New System.Drawing.Point(661, 457)
        Me.btn_sshccrestart.Name = "btn_sshccrestart"
        Me.btn_sshccrestart.Size = New System.Drawing.Size(115, 32)
        Me.btn_sshccrestart.TabIndex = 290
        Me.btn_sshccrestart.Text = "CCcam Restart"
        Me.btn_sshccrestart.UseVisualStyleBackColor = True
        '
        'btn_bcamcfg
        '
        Me.btn_bcamcfg.Location = New System.Drawing.Point(522, 9)
        Me.btn_bcamcfg.Name = "btn_bcamcfg"
        Me.btn_bcamcfg.Size = New System.Drawing.Size(88, 25)
        Me.btn_bcamcfg.TabIndex = 288
        Me.btn_bcamcfg.Text = "Backup CFG"
        Me.btn_bcamcfg.UseVisualStyleBackColor = True
        '
        'btn_ucamcfg
        '
        Me.btn_ucamcfg.Enabled = False
        Me.btn_ucamcfg.Location = New System.Drawing.Point(334, 41)
        Me.btn_ucamcfg.Name = "btn_ucamcfg"
        Me.btn_ucamcfg.Size = New System.Drawing.Size(88, 25)
        Me.btn_ucamcfg.TabIndex = 287
        Me.btn_ucamcfg.Text = "Upload CFG"
        Me.btn_ucamcfg.UseVisualStyleBackColor = True
        '
        'btn_flinedelete
        '
        Me.btn_flinedelete.Enabled = False
        Me.btn_flinedelete.Location = New System.Drawing.Point(502, 174)
        Me.btn_flinedelete.Name = "btn_flinedelete"
        Me.btn_flinedelete.Size = New System.Drawing.Size(111, 23)
        Me.btn_flinedelete.TabIndex = 286
        Me.btn_flinedelete.Text = "Delete"
        Me.btn_flinedelete.UseVisualStyleBackColor = True
        '
        'btn_clinedelete
        '
        Me.btn_clinedelete.Enabled = False
        Me.btn_clinedelete.Location = New System.Drawing.Point(502, 472)
        Me.btn_clinedelete.Name = "btn_clinedelete"
        Me.btn_clinedelete.Size = New System.Drawing.Size(111, 23)
        Me.btn_clinedelete.TabIndex = 285
        Me.btn_clinedelete.Text = "Delete"
        Me.btn_clinedelete.UseVisualStyleBackColor = True
        '
        'cmb_clineemus
        '
        Me.cmb_clineemus.Enabled = False
        Me.cmb_clineemus.FormattingEnabled = True
        Me.cmb_clineemus.Items.AddRange(New Object() {"no", "yes"})
        Me.cmb_clineemus.Location = New System.Drawing.Point(293, 520)
        Me.cmb_clineemus.Name = "cmb_clineemus"
        Me.cmb_clineemus.Size = New System.Drawing.Size(53, 21)
        Me.cmb_clineemus.TabIndex = 322
        '
        'lbl_clinehops
        '
        Me.lbl_clinehops.AutoSize = True
        Me.lbl_clinehops.ForeColor = System.Drawing.Color.Black
        Me.lbl_clinehops.Location = New System.Drawing.Point(250, 549)
        Me.lbl_clinehops.Name = "lbl_clinehops"
        Me.lbl_clinehops.Size = New System.Drawing.Size(32, 13)
        Me.lbl_clinehops.TabIndex = 284
        Me.lbl_clinehops.Text = "Hops"
        '
        'txt_clinehops
        '
        Me.txt_clinehops.Enabled = False
        Me.txt_clinehops.Location = New System.Drawing.Point(293, 546)
        Me.txt_clinehops.MaxLength = 1
        Me.txt_clinehops.Name = "txt_clinehops"
        Me.txt_clinehops.Size = New System.Drawing.Size(53, 20)
        Me.txt_clinehops.TabIndex = 323
        '
        'btn_clineadd
        '
        Me.btn_clineadd.Enabled = False
        Me.btn_clineadd.Location = New System.Drawing.Point(502, 442)
        Me.btn_clineadd.Name = "btn_clineadd"
        Me.btn_clineadd.Size = New System.Drawing.Size(111, 23)
        Me.btn_clineadd.TabIndex = 283
        Me.btn_clineadd.Text = "Add"
        Me.btn_clineadd.UseVisualStyleBackColor = True
        '
        'btn_clinenew
        '
        Me.btn_clinenew.Enabled = False
        Me.btn_clinenew.Location = New System.Drawing.Point(502, 413)
        Me.btn_clinenew.Name = "btn_clinenew"
        Me.btn_clinenew.Size = New System.Drawing.Size(111, 23)
        Me.btn_clinenew.TabIndex = 282
        Me.btn_clinenew.Text = "New"
        Me.btn_clinenew.UseVisualStyleBackColor = True
        '
        'chk_clinesort
        '
        Me.chk_clinesort.AutoSize = True
        Me.chk_clinesort.Enabled = False
        Me.chk_clinesort.Location = New System.Drawing.Point(21, 579)
        Me.chk_clinesort.Name = "chk_clinesort"
        Me.chk_clinesort.Size = New System.Drawing.Size(65, 17)
        Me.chk_clinesort.TabIndex = 281
        Me.chk_clinesort.Text = "Sort A-Z"
        Me.chk_clinesort.UseVisualStyleBackColor = True
        '
        'btn_flineadd
        '
        Me.btn_flineadd.Enabled = False
        Me.btn_flineadd.Location = New System.Drawing.Point(502, 144)
        Me.btn_flineadd.Name = "btn_flineadd"
        Me.btn_flineadd.Size = New System.Drawing.Size(111, 23)
        Me.btn_flineadd.TabIndex = 280
        Me.btn_flineadd.Text = "Add"
        Me.btn_flineadd.UseVisualStyleBackColor = True
        '
        'btn_flinenew
        '
        Me.btn_flinenew.Enabled = False
        Me.btn_flinenew.Location = New System.Drawing.Point(502, 116)
        Me.btn_flinenew.Name = "btn_flinenew"
        Me.btn_flinenew.Size = New System.Drawing.Size(111, 23)
        Me.btn_flinenew.TabIndex = 279
        Me.btn_flinenew.Text = "New"
        Me.btn_flinenew.UseVisualStyleBackColor = True
        '
        'chk_flinesort
        '
        Me.chk_flinesort.AutoSize = True
        Me.chk_flinesort.Enabled = False
        Me.chk_flinesort.Location = New System.Drawing.Point(21, 279)
        Me.chk_flinesort.Name = "chk_flinesort"
        Me.chk_flinesort.Size = New System.Drawing.Size(65, 17)
        Me.chk_flinesort.TabIndex = 278
        Me.chk_flinesort.Text = "Sort A-Z"
        Me.chk_flinesort.UseVisualStyleBackColor = True
        '
        'txt_flinehost
        '
        Me.txt_flinehost.Enabled = False
        Me.txt_flinehost.Location = New System.Drawing.Point(293, 275)
        Me.txt_flinehost.Name = "txt_flinehost"
        Me.txt_flinehost.Size = New System.Drawing.Size(150, 20)
        Me.txt_flinehost.TabIndex = 269
        '
        'lbl_flinehost
        '
        Me.lbl_flinehost.AutoSize = True
        Me.lbl_flinehost.ForeColor = System.Drawing.Color.Black
        Me.lbl_flinehost.Location = New System.Drawing.Point(254, 278)
        Me.lbl_flinehost.Name = "lbl_flinehost"
        Me.lbl_flinehost.Size = New System.Drawing.Size(29, 13)
        Me.lbl_flinehost.TabIndex = 277
        Me.lbl_flinehost.Text = "Host"
        '
        'lbl_clinefilter
        '
        Me.lbl_clinefilter.AutoSize = True
        Me.lbl_clinefilter.ForeColor = System.Drawing.Color.Black
        Me.lbl_clinefilter.Location = New System.Drawing.Point(254, 579)
        Me.lbl_clinefilter.Name = "lbl_clinefilter"
        Me.lbl_clinefilter.Size = New System.Drawing.Size(29, 13)
        Me.lbl_clinefilter.TabIndex = 276
        Me.lbl_clinefilter.Text = "Filter"
        '
        'txt_clinefilter
        '
        Me.txt_clinefilter.Enabled = False
        Me.txt_clinefilter.Location = New System.Drawing.Point(293, 576)
        Me.txt_clinefilter.Multiline = True
        Me.txt_clinefilter.Name = "txt_clinefilter"
        Me.txt_clinefilter.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_clinefilter.Size = New System.Drawing.Size(320, 86)
        Me.txt_clinefilter.TabIndex = 324
        '
        'lbl_clineemus
        '
        Me.lbl_clineemus.AutoSize = True
        Me.lbl_clineemus.ForeColor = System.Drawing.Color.Black
        Me.lbl_clineemus.Location = New System.Drawing.Point(250, 523)
        Me.lbl_clineemus.Name = "lbl_clineemus"
        Me.lbl_clineemus.Size = New System.Drawing.Size(33, 13)
        Me.lbl_clineemus.TabIndex = 275
        Me.lbl_clineemus.Text = "Emus"
        '
        'txt_flinereshares
        '
        Me.txt_flinereshares.Enabled = False
        Me.txt_flinereshares.Location = New System.Drawing.Point(401, 170)
        Me.txt_flinereshares.MaxLength = 1
        Me.txt_flinereshares.Name = "txt_flinereshares"
        Me.txt_flinereshares.Size = New System.Drawing.Size(42, 20)
        Me.txt_flinereshares.TabIndex = 264
        '
        'lbl_flinereshares
        '
        Me.lbl_flinereshares.AutoSize = True
        Me.lbl_flinereshares.ForeColor = System.Drawing.Color.Black
        Me.lbl_flinereshares.Location = New System.Drawing.Point(346, 173)
        Me.lbl_flinereshares.Name = "lbl_flinereshares"
        Me.lbl_flinereshares.Size = New System.Drawing.Size(47, 13)
        Me.lbl_flinereshares.TabIndex = 274
        Me.lbl_flinereshares.Text = "Reshare"
        '
        'lbl_clineport
        '
        Me.lbl_clineport.AutoSize = True
        Me.lbl_clineport.ForeColor = System.Drawing.Color.Black
        Me.lbl_clineport.Location = New System.Drawing.Point(257, 497)
        Me.lbl_clineport.Name = "lbl_clineport"
        Me.lbl_clineport.Size = New System.Drawing.Size(26, 13)
        Me.lbl_clineport.TabIndex = 273
        Me.lbl_clineport.Text = "Port"
        '
        'txt_clineport
        '
        Me.txt_clineport.Enabled = False
        Me.txt_clineport.Location = New System.Drawing.Point(293, 494)
        Me.txt_clineport.MaxLength = 5
        Me.txt_clineport.Name = "txt_clineport"
        Me.txt_clineport.Size = New System.Drawing.Size(69, 20)
        Me.txt_clineport.TabIndex = 321
        '
        'lbl_clinepass
        '
        Me.lbl_clinepass.AutoSize = True
        Me.lbl_clinepass.ForeColor = System.Drawing.Color.Black
        Me.lbl_clinepass.Location = New System.Drawing.Point(230, 470)
        Me.lbl_clinepass.Name = "lbl_clinepass"
        Me.lbl_clinepass.Size = New System.Drawing.Size(53, 13)
        Me.lbl_clinepass.TabIndex = 271
        Me.lbl_clinepass.Text = "Password"
        '
        'lbl_clineuser
        '
        Me.lbl_clineuser.AutoSize = True
        Me.lbl_clineuser.ForeColor = System.Drawing.Color.Black
        Me.lbl_clineuser.Location = New System.Drawing.Point(228, 444)
        Me.lbl_clineuser.Name = "lbl_clineuser"
        Me.lbl_clineuser.Size = New System.Drawing.Size(55, 13)
        Me.lbl_clineuser.TabIndex = 268
        Me.lbl_clineuser.Text = "Username"
        '
        'txt_clinepass
        '
        Me.txt_clinepass.Enabled = False
        Me.txt_clinepass.Location = New System.Drawing.Point(293, 467)
        Me.txt_clinepass.Name = "txt_clinepass"
        Me.txt_clinepass.Size = New System.Drawing.Size(183, 20)
        Me.txt_clinepass.TabIndex = 320
        '
        'txt_clineuser
        '
        Me.txt_clineuser.Enabled = False
        Me.txt_clineuser.Location = New System.Drawing.Point(293, 441)
        Me.txt_clineuser.Name = "txt_clineuser"
        Me.txt_clineuser.Size = New System.Drawing.Size(183, 20)
        Me.txt_clineuser.TabIndex = 319
        '
        'lbl_flinepass
        '
        Me.lbl_flinepass.AutoSize = True
        Me.lbl_flinepass.ForeColor = System.Drawing.Color.Black
        Me.lbl_flinepass.Location = New System.Drawing.Point(230, 147)
        Me.lbl_flinepass.Name = "lbl_flinepass"
        Me.lbl_flinepass.Size = New System.Drawing.Size(53, 13)
        Me.lbl_flinepass.TabIndex = 265
        Me.lbl_flinepass.Text = "Password"
        '
        'lbl_flineuser
        '
        Me.lbl_flineuser.AutoSize = True
        Me.lbl_flineuser.ForeColor = System.Drawing.Color.Black
        Me.lbl_flineuser.Location = New System.Drawing.Point(227, 121)
        Me.lbl_flineuser.Name = "lbl_flineuser"
        Me.lbl_flineuser.Size = New System.Drawing.Size(55, 13)
        Me.lbl_flineuser.TabIndex = 263
        Me.lbl_flineuser.Text = "Username"
        '
        'txt_flinepass
        '
        Me.txt_flinepass.Enabled = False
        Me.txt_flinepass.Location = New System.Drawing.Point(293, 144)
        Me.txt_flinepass.Name = "txt_flinepass"
        Me.txt_flinepass.Size = New System.Drawing.Size(110, 20)
        Me.txt_flinepass.TabIndex = 262
        '
        'txt_flineuser
        '
        Me.txt_flineuser.Enabled = False
        Me.txt_flineuser.Location = New System.Drawing.Point(293, 118)
        Me.txt_flineuser.Name = "txt_flineuser"
        Me.txt_flineuser.Size = New System.Drawing.Size(110, 20)
        Me.txt_flineuser.TabIndex = 261
        '
        'txt_flinehops
        '
        Me.txt_flinehops.Enabled = False
        Me.txt_flinehops.Location = New System.Drawing.Point(293, 170)
        Me.txt_flinehops.MaxLength = 1
        Me.txt_flinehops.Name = "txt_flinehops"
        Me.txt_flinehops.Size = New System.Drawing.Size(42, 20)
        Me.txt_flinehops.TabIndex = 263
        '
        'lbl_flinehops
        '
        Me.lbl_flinehops.AutoSize = True
        Me.lbl_flinehops.ForeColor = System.Drawing.Color.Black
        Me.lbl_flinehops.Location = New System.Drawing.Point(251, 173)
        Me.lbl_flinehops.Name = "lbl_flinehops"
        Me.lbl_flinehops.Size = New System.Drawing.Size(32, 13)
        Me.lbl_flinehops.TabIndex = 260
        Me.lbl_flinehops.Text = "Hops"
        '
        'lbl_flines
        '
        Me.lbl_flines.AutoSize = True
        Me.lbl_flines.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_flines.ForeColor = System.Drawing.Color.Navy
        Me.lbl_flines.Location = New System.Drawing.Point(19, 108)
        Me.lbl_flines.Name = "lbl_flines"
        Me.lbl_flines.Size = New System.Drawing.Size(138, 18)
        Me.lbl_flines.TabIndex = 259
        Me.lbl_flines.Text = "Friends ( F-Line )"
        '
        'lst_flines
        '
        Me.lst_flines.FormattingEnabled = True
        Me.lst_flines.Location = New System.Drawing.Point(21, 134)
        Me.lst_flines.Name = "lst_flines"
        Me.lst_flines.Size = New System.Drawing.Size(180, 134)
        Me.lst_flines.TabIndex = 258
        '
        'txt_clinehost
        '
        Me.txt_clinehost.Enabled = False
        Me.txt_clinehost.Location = New System.Drawing.Point(293, 415)
        Me.txt_clinehost.Name = "txt_clinehost"
        Me.txt_clinehost.Size = New System.Drawing.Size(183, 20)
        Me.txt_clinehost.TabIndex = 318
        '
        'lbl_clinehost
        '
        Me.lbl_clinehost.AutoSize = True
        Me.lbl_clinehost.ForeColor = System.Drawing.Color.Black
        Me.lbl_clinehost.Location = New System.Drawing.Point(254, 418)
        Me.lbl_clinehost.Name = "lbl_clinehost"
        Me.lbl_clinehost.Size = New System.Drawing.Size(29, 13)
        Me.lbl_clinehost.TabIndex = 257
        Me.lbl_clinehost.Text = "Host"
        '
        'lbl_clines
        '
        Me.lbl_clines.AutoSize = True
        Me.lbl_clines.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_clines.ForeColor = System.Drawing.Color.Navy
        Me.lbl_clines.Location = New System.Drawing.Point(18, 405)
        Me.lbl_clines.Name = "lbl_clines"
        Me.lbl_clines.Size = New System.Drawing.Size(179, 18)
        Me.lbl_clines.TabIndex = 256
        Me.lbl_clines.Text = "Connections ( C-Line )"
        '
        'lst_clines
        '
        Me.lst_clines.FormattingEnabled = True
        Me.lst_clines.Location = New System.Drawing.Point(21, 432)
        Me.lst_clines.Name = "lst_clines"
        Me.lst_clines.Size = New System.Drawing.Size(180, 134)
        Me.lst_clines.TabIndex = 255
        '
        'cmd_getlocal
        '
        Me.cmd_getlocal.Location = New System.Drawing.Point(664, 716)
        Me.cmd_getlocal.Name = "cmd_getlocal"
        Me.cmd_getlocal.Size = New System.Drawing.Size(155, 29)
        Me.cmd_getlocal.TabIndex = 254
        Me.cmd_getlocal.Text = "CCcam Get Local"
        Me.cmd_getlocal.UseVisualStyleBackColor = True
        '
        'txt_log
        '
        Me.txt_log.Location = New System.Drawing.Point(661, 521)
        Me.txt_log.Multiline = True
        Me.txt_log.Name = "txt_log"
        Me.txt_log.ReadOnly = True
        Me.txt_log.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_log.Size = New System.Drawing.Size(217, 135)
        Me.txt_log.TabIndex = 252
        '
        'btn_get
        '
        Me.btn_get.Location = New System.Drawing.Point(334, 9)
        Me.btn_get.Name = "btn_get"
        Me.btn_get.Size = New System.Drawing.Size(88, 25)
        Me.btn_get.TabIndex = 251
        Me.btn_get.Text = "Download CFG"
        Me.btn_get.UseVisualStyleBackColor = True
        '
        'ssh_exec
        '
        Me.ssh_exec.About = "IP*Works! SSH V8 [Build 3477]"
        '
        'lbl_host
        '
        Me.lbl_host.AutoSize = True
        Me.lbl_host.Location = New System.Drawing.Point(13, 10)
        Me.lbl_host.Name = "lbl_host"
        Me.lbl_host.Size = New System.Drawing.Size(38, 13)
        Me.lbl_host.TabIndex = 250
        Me.lbl_host.Text = "Server"
        '
        'txt_ftpport
        '
        Me.txt_ftpport.Location = New System.Drawing.Point(253, 7)
        Me.txt_ftpport.Name = "txt_ftpport"
        Me.txt_ftpport.Size = New System.Drawing.Size(39, 20)
        Me.txt_ftpport.TabIndex = 351
        Me.txt_ftpport.Text = "21"
        '
        'lbl_credits
        '
        Me.lbl_credits.AutoSize = True
        Me.lbl_credits.Location = New System.Drawing.Point(512, 81)
        Me.lbl_credits.Name = "lbl_credits"
        Me.lbl_credits.Size = New System.Drawing.Size(102, 13)
        Me.lbl_credits.TabIndex = 325
        Me.lbl_credits.Text = "author@mail.example"
        '
        'cmb_host
        '
        Me.cmb_host.FormattingEnabled = True
        Me.cmb_host.Location = New System.Drawing.Point(57, 7)
        Me.cmb_host.Name = "cmb_host"
        Me.cmb_host.Size = New System.Drawing.Size(144, 21)
        Me.cmb_host.Sorted = True
        Me.cmb_host.TabIndex = 348
        '
        'btn_deletehost
        '
        Me.btn_deletehost.ForeColor = System.Drawing.Color.DarkRed
        Me.btn_deletehost.Location = New System.Drawing.Point(234, 60)
        Me.btn_deletehost.Name = "btn_deletehost"
        Me.btn_deletehost.Size = New System.Drawing.Size(58, 21)
        Me.btn_deletehost.TabIndex = 354
        Me.btn_deletehost.Text = "X"
        Me.btn_deletehost.UseVisualStyleBackColor = True
        '
        'lbl_ftpport
        '
        Me.lbl_ftpport.AutoSize = True
        Me.lbl_ftpport.Location = New System.Drawing.Point(221, 10)
        Me.lbl_ftpport.Name = "lbl_ftpport"
        Me.lbl_ftpport.Size = New System.Drawing.Size(26, 13)
        Me.lbl_ftpport.TabIndex = 352
        Me.lbl_ftpport.Text = "Port"
        '
        'btn_excludesid
        '
        Me.btn_excludesid.Enabled = False
        Me.btn_excludesid.Location = New System.Drawing.Point(449, 248)
        Me.btn_excludesid.Name = "btn_excludesid"
        Me.btn_excludesid.Size = New System.Drawing.Size(27, 22)
        Me.btn_excludesid.TabIndex = 357
        Me.btn_excludesid.Text = "..."
        Me.btn_excludesid.UseVisualStyleBackColor = True
        '
        'lbl_excludesid
        '
        Me.lbl_excludesid.AutoSize = True
        Me.lbl_excludesid.ForeColor = System.Drawing.Color.Black
        Me.lbl_excludesid.Location = New System.Drawing.Point(208, 252)
        Me.lbl_excludesid.Name = "lbl_excludesid"
        Me.lbl_excludesid.Size = New System.Drawing.Size(75, 13)
        Me.lbl_excludesid.TabIndex = 356
        Me.lbl_excludesid.Text = "Channel Limits"
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PictureBox5.Location = New System.Drawing.Point(-5, 314)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(642, 1)
        Me.PictureBox5.TabIndex = 316
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PictureBox4.Location = New System.Drawing.Point(13, 97)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(600, 1)
        Me.PictureBox4.TabIndex = 313
        Me.PictureBox4.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Location = New System.Drawing.Point(661, 427)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(482, 1)
        Me.PictureBox2.TabIndex = 304
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(645, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1, 640)
        Me.PictureBox1.TabIndex = 289
        Me.PictureBox1.TabStop = False
        '
        'txt_flineexcludesid
        '
        Me.txt_flineexcludesid.Enabled = False
        Me.txt_flineexcludesid.Location = New System.Drawing.Point(293, 249)
        Me.txt_flineexcludesid.Name = "txt_flineexcludesid"
        Me.txt_flineexcludesid.Size = New System.Drawing.Size(150, 20)
        Me.txt_flineexcludesid.TabIndex = 268
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.PictureBox6.Location = New System.Drawing.Point(-9, 316)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(641, 70)
        Me.PictureBox6.TabIndex = 361
        Me.PictureBox6.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PictureBox3.Location = New System.Drawing.Point(-4, 387)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(642, 1)
        Me.PictureBox3.TabIndex = 362
        Me.PictureBox3.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(626, 670)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.txt_flineexcludesid)
        Me.Controls.Add(Me.btn_excludesid)
        Me.Controls.Add(Me.lbl_excludesid)
        Me.Controls.Add(Me.lbl_ftpport)
        Me.Controls.Add(Me.btn_deletehost)
        Me.Controls.Add(Me.cmb_host)
        Me.Controls.Add(Me.txt_ftpport)
        Me.Controls.Add(Me.txt_path)
        Me.Controls.Add(Me.lbl_path)
        Me.Controls.Add(Me.chk_pasv)
        Me.Controls.Add(Me.btn_exit)
        Me.Controls.Add(Me.btn_scamcfg)
        Me.Controls.Add(Me.btn_ocamcfg)
        Me.Controls.Add(Me.btn_exclude)
        Me.Controls.Add(Me.txt_flineexclude)
        Me.Controls.Add(Me.lbl_exclude)
        Me.Controls.Add(Me.btn_generatepass)
        Me.Controls.Add(Me.btn_copydefaultfilter)
        Me.Controls.Add(Me.lbl_defaultfilter)
        Me.Controls.Add(Me.txt_defaultfilter)
        Me.Controls.Add(Me.btn_cdisableall)
        Me.Controls.Add(Me.btn_cenableall)
        Me.Controls.Add(Me.chk_clinedisabled)
        Me.Controls.Add(Me.btn_clip1paste)
        Me.Controls.Add(Me.txt_clip1)
        Me.Controls.Add(Me.lbl_clip1)
        Me.Controls.Add(Me.btn_fdisableall)
        Me.Controls.Add(Me.btn_fenableall)
        Me.Controls.Add(Me.chk_flinedisabled)
        Me.Controls.Add(Me.cmb_flineemm)
        Me.Controls.Add(Me.lbl_flineemm)
        Me.Controls.Add(Me.cmb_flineemus)
        Me.Controls.Add(Me.lbl_flineemus)
        Me.Controls.Add(Me.txt_config)
        Me.Controls.Add(Me.lst_config)
        Me.Controls.Add(Me.lbl_credits)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.txt_portoptional)
        Me.Controls.Add(Me.lbl_portoptional)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.txt_ftppass)
        Me.Controls.Add(Me.lbl_ftppass)
        Me.Controls.Add(Me.txt_ftpuser)
        Me.Controls.Add(Me.lbl_ftpuser)
        Me.Controls.Add(Me.btn_friendsclinecopy)
        Me.Controls.Add(Me.txt_friendscline)
        Me.Controls.Add(Me.lbl_friendscline)
        Me.Controls.Add(Me.btn_sddconfig)
        Me.Controls.Add(Me.btn_sshddrestart)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.btn_uddconfig)
        Me.Controls.Add(Me.cmd_ddclientgetlocal)
        Me.Controls.Add(Me.chk_ddsort)
        Me.Controls.Add(Me.lst_ddhosts)
        Me.Controls.Add(Me.txt_ddconfig)
        Me.Controls.Add(Me.btn_dddelete)
        Me.Controls.Add(Me.btn_ddadd)
        Me.Controls.Add(Me.btn_ddnew)
        Me.Controls.Add(Me.txt_ddhost)
        Me.Controls.Add(Me.lbl_ddhost)
        Me.Controls.Add(Me.lst_ddconfig)
        Me.Controls.Add(Me.cmd_ddclientget)
        Me.Controls.Add(Me.txt_ssh)
        Me.Controls.Add(Me.btn_sshccrestart)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btn_bcamcfg)
        Me.Controls.Add(Me.btn_ucamcfg)
        Me.Controls.Add(Me.btn_flinedelete)
        Me.Controls.Add(Me.btn_clinedelete)
        Me.Controls.Add(Me.cmb_clineemus)
        Me.Controls.Add(Me.lbl_clinehops)
        Me.Controls.Add(Me.txt_clinehops)
        Me.Controls.Add(Me.btn_clineadd)
        Me.Controls.Add(Me.btn_clinenew)
        Me.Controls.Add(Me.chk_clinesort)
        Me.Controls.Add(Me.btn_flineadd)
        Me.Controls.Add(Me.btn_flinenew)
        Me.Controls.Add(Me.chk_flinesort)
        Me.Controls.Add(Me.txt_flinehost)
        Me.Controls.Add(Me.lbl_flinehost)
        Me.Controls.Add(Me.lbl_clinefilter)
        Me.Controls.Add(Me.txt_clinefilter)
        Me.Controls.Add(Me.lbl_clineemus)
        Me.Controls.Add(Me.txt_flinereshares)
        Me.Controls.Add(Me.lbl_flinereshares)
        Me.Controls.Add(Me.lbl_clineport)
        Me.Controls.Add(Me.txt_clineport)
        Me.Controls.Add(Me.lbl_clinepass)
        Me.Controls.Add(Me.lbl_clineuser)
        Me.Controls.Add(Me.txt_clinepass)
        Me.Controls.Add(Me.txt_clineuser)
        Me.Controls.Add(Me.lbl_flinepass)
        Me.Controls.Add(Me.lbl_flineuser)
        Me.Controls.Add(Me.txt_flinepass)
        Me.Controls.Add(Me.txt_flineuser)
        Me.Controls.Add(Me.txt_flinehops)
        Me.Controls.Add(Me.lbl_flinehops)
        Me.Controls.Add(Me.lbl_flines)
        Me.Controls.Add(Me.lst_flines)
        Me.Controls.Add(Me.txt_clinehost)
        Me.Controls.Add(Me.lbl_clinehost)
        Me.Controls.Add(Me.lbl_clines)
        Me.Controls.Add(Me.lst_clines)
        Me.Controls.Add(Me.cmd_getlocal)
        Me.Controls.Add(Me.txt_log)
        Me.Controls.Add(Me.btn_get)
        Me.Controls.Add(Me.lbl_host)
        Me.Controls.Add(Me.PictureBox6)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(642, 708)
        Me.MinimumSize = New System.Drawing.Size(642, 708)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Easy CCconfig v1.6"
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
