<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class excludesid
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lst_channels = New System.Windows.Forms.ListBox
        Me.lbl_channelpath = New System.Windows.Forms.Label
        Me.btn_loadsid = New System.Windows.Forms.Button
        Me.txt_search = New System.Windows.Forms.TextBox
        Me.lbl_multiselecthint = New System.Windows.Forms.Label
        Me.btn_confirm = New System.Windows.Forms.Button
        Me.btn_transfersid = New System.Windows.Forms.Button
        Me.lst_excludelist = New System.Windows.Forms.ListBox
        Me.lbl_search = New System.Windows.Forms.Label
        Me.lbl_pressenter = New System.Windows.Forms.Label
        Me.txt_excludesidcustom = New System.Windows.Forms.TextBox
        Me.btn_excludesidcustom = New System.Windows.Forms.Button
        Me.btn_customhelp = New System.Windows.Forms.Button
        Me.btn_deleteall = New System.Windows.Forms.Button
        Me.btn_deleteselected = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lst_channels
        '
        Me.lst_channels.FormattingEnabled = True
        Me.lst_channels.Location = New System.Drawing.Point(12, 68)
        Me.lst_channels.Name = "lst_channels"
        Me.lst_channels.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst_channels.Size = New System.Drawing.Size(424, 459)
        Me.lst_channels.TabIndex = 0
        '
        'lbl_channelpath
        '
        Me.lbl_channelpath.AutoSize = True
        Me.lbl_channelpath.Location = New System.Drawing.Point(727, 17)
        Me.lbl_channelpath.Name = "lbl_channelpath"
        Me.lbl_channelpath.Size = New System.Drawing.Size(102, 13)
        Me.lbl_channelpath.TabIndex = 2
        Me.lbl_channelpath.Text = "CCcam.channelinfo:"
        Me.lbl_channelpath.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btn_loadsid
        '
        Me.btn_loadsid.Location = New System.Drawing.Point(835, 13)
        Me.btn_loadsid.Name = "btn_loadsid"
        Me.btn_loadsid.Size = New System.Drawing.Size(102, 21)
        Me.btn_loadsid.TabIndex = 3
        Me.btn_loadsid.Text = "Load New"
        Me.btn_loadsid.UseVisualStyleBackColor = True
        '
        'txt_search
        '
        Me.txt_search.Location = New System.Drawing.Point(212, 41)
        Me.txt_search.Name = "txt_search"
        Me.txt_search.Size = New System.Drawing.Size(224, 20)
        Me.txt_search.TabIndex = 4
        '
        'lbl_multiselecthint
        '
        Me.lbl_multiselecthint.AutoSize = True
        Me.lbl_multiselecthint.ForeColor = System.Drawing.Color.Firebrick
        Me.lbl_multiselecthint.Location = New System.Drawing.Point(221, 532)
        Me.lbl_multiselecthint.Name = "lbl_multiselecthint"
        Me.lbl_multiselecthint.Size = New System.Drawing.Size(214, 13)
        Me.lbl_multiselecthint.TabIndex = 6
        Me.lbl_multiselecthint.Text = "Hold SHIFT or CTRL to select multiple items"
        '
        'btn_confirm
        '
        Me.btn_confirm.Location = New System.Drawing.Point(819, 512)
        Me.btn_confirm.Name = "btn_confirm"
        Me.btn_confirm.Size = New System.Drawing.Size(118, 33)
        Me.btn_confirm.TabIndex = 10
        Me.btn_confirm.Text = "Exclude SID's"
        Me.btn_confirm.UseVisualStyleBackColor = True
        '
        'btn_transfersid
        '
        Me.btn_transfersid.Location = New System.Drawing.Point(454, 220)
        Me.btn_transfersid.Name = "btn_transfersid"
        Me.btn_transfersid.Size = New System.Drawing.Size(43, 58)
        Me.btn_transfersid.TabIndex = 11
        Me.btn_transfersid.Text = "-->"
        Me.btn_transfersid.UseVisualStyleBackColor = True
        '
        'lst_excludelist
        '
        Me.lst_excludelist.FormattingEnabled = True
        Me.lst_excludelist.Location = New System.Drawing.Point(513, 70)
        Me.lst_excludelist.Name = "lst_excludelist"
        Me.lst_excludelist.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst_excludelist.Size = New System.Drawing.Size(424, 433)
        Me.lst_excludelist.TabIndex = 12
        '
        'lbl_search
        '
        Me.lbl_search.AutoSize = True
        Me.lbl_search.Location = New System.Drawing.Point(162, 44)
        Me.lbl_search.Name = "lbl_search"
        Me.lbl_search.Size = New System.Drawing.Size(44, 13)
        Me.lbl_search.TabIndex = 13
        Me.lbl_search.Text = "Search:"
        '
        'lbl_pressenter
        '
        Me.lbl_pressenter.AutoSize = True
        Me.lbl_pressenter.ForeColor = System.Drawing.Color.Firebrick
        Me.lbl_pressenter.Location = New System.Drawing.Point(364, 23)
        Me.lbl_pressenter.Name = "lbl_pressenter"
        Me.lbl_pressenter.Size = New System.Drawing.Size(73, 13)
        Me.lbl_pressenter.TabIndex = 14
        Me.lbl_pressenter.Text = "Press ENTER"
        '
        'txt_excludesidcustom
        '
        Me.txt_excludesidcustom.Location = New System.Drawing.Point(513, 42)
        Me.txt_excludesidcustom.Name = "txt_excludesidcustom"
        Me.txt_excludesidcustom.Size = New System.Drawing.Size(278, 20)
        Me.txt_excludesidcustom.TabIndex = 15
        '
        'btn_excludesidcustom
        '
        Me.btn_excludesidcustom.Location = New System.Drawing.Point(835, 41)
        Me.btn_excludesidcustom.Name = "btn_excludesidcustom"
        Me.btn_excludesidcustom.Size = New System.Drawing.Size(102, 21)
        Me.btn_excludesidcustom.TabIndex = 16
        Me.btn_excludesidcustom.Text = "Add Custom"
        Me.btn_excludesidcustom.UseVisualStyleBackColor = True
        '
        'btn_customhelp
        '
        Me.btn_customhelp.ForeColor = System.Drawing.Color.Firebrick
        Me.btn_customhelp.Location = New System.Drawing.Point(797, 41)
        Me.btn_customhelp.Name = "btn_customhelp"
        Me.btn_customhelp.Size = New System.Drawing.Size(32, 21)
        Me.btn_customhelp.TabIndex = 17
        Me.btn_customhelp.Text = "?"
        Me.btn_customhelp.UseVisualStyleBackColor = True
        '
        'btn_deleteall
        '
        Me.btn_deleteall.Location = New System.Drawing.Point(612, 512)
        Me.btn_deleteall.Name = "btn_deleteall"
        Me.btn_deleteall.Size = New System.Drawing.Size(93, 21)
        Me.btn_deleteall.TabIndex = 18
        Me.btn_deleteall.Text = "Delete All"
        Me.btn_deleteall.UseVisualStyleBackColor = True
        '
        'btn_deleteselected
        '
        Me.btn_deleteselected.Location = New System.Drawing.Point(513, 512)
        Me.btn_deleteselected.Name = "btn_deleteselected"
        Me.btn_deleteselected.Size = New System.Drawing.Size(93, 21)
        Me.btn_deleteselected.TabIndex = 19
        Me.btn_deleteselected.Text = "Delete Selected"
        Me.btn_deleteselected.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(711, 512)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(93, 21)
        Me.btn_cancel.TabIndex = 20
        Me.btn_cancel.Text = "Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'excludesid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(954, 560)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_deleteselected)
        Me.Controls.Add(Me.btn_deleteall)
        Me.Controls.Add(Me.btn_customhelp)
        Me.Controls.Add(Me.btn_excludesidcustom)
        Me.Controls.Add(Me.txt_excludesidcustom)
        Me.Controls.Add(Me.lbl_pressenter)
        Me.Controls.Add(Me.lbl_search)
        Me.Controls.Add(Me.lst_excludelist)
        Me.Controls.Add(Me.btn_transfersid)
        Me.Controls.Add(Me.btn_confirm)
        Me.Controls.Add(Me.lbl_multiselecthint)
        Me.Controls.Add(Me.txt_search)
        Me.Controls.Add(Me.btn_loadsid)
        Me.Controls.Add(Me.lbl_channelpath)
        Me.Controls.Add(Me.lst_channels)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(970, 598)
        Me.MinimumSize = New System.Drawing.Size(970, 598)
        Me.Name = "excludesid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Channel Limits ( SID )"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lst_channels As System.Windows.Forms.ListBox
    Friend WithEvents lbl_channelpath As System.Windows.Forms.Label
    Friend WithEvents btn_loadsid As System.Windows.Forms.Button
    Friend WithEvents txt_search As System.Windows.Forms.TextBox
    Friend WithEvents lbl_multiselecthint As System.Windows.Forms.Label
    Friend WithEvents btn_confirm As System.Windows.Forms.Button
    Friend WithEvents btn_transfersid As System.Windows.Forms.Button
    Friend WithEvents lst_excludelist As System.Windows.Forms.ListBox
    Friend WithEvents lbl_search As System.Windows.Forms.Label
    Friend WithEvents lbl_pressenter As System.Windows.Forms.Label
    Friend WithEvents txt_excludesidcustom As System.Windows.Forms.TextBox
    Friend WithEvents btn_excludesidcustom As System.Windows.Forms.Button
    Friend WithEvents btn_customhelp As System.Windows.Forms.Button
    Friend WithEvents btn_deleteall As System.Windows.Forms.Button
    Friend WithEvents btn_deleteselected As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
End Class
