<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class exclude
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
        Me.txt_showtime = New System.Windows.Forms.TextBox()
        Me.chk_showtime = New System.Windows.Forms.CheckBox()
        Me.txt_ART = New System.Windows.Forms.TextBox()
        Me.chk_ART = New System.Windows.Forms.CheckBox()
        Me.txt_digitv = New System.Windows.Forms.TextBox()
        Me.chk_digitv = New System.Windows.Forms.CheckBox()
        Me.txt_cyfra = New System.Windows.Forms.TextBox()
        Me.chk_cyfra = New System.Windows.Forms.CheckBox()
        Me.txt_canaldigitaal = New System.Windows.Forms.TextBox()
        Me.chk_canaldigitaal = New System.Windows.Forms.CheckBox()
        Me.txt_upcdirect = New System.Windows.Forms.TextBox()
        Me.chk_upcdirect = New System.Windows.Forms.CheckBox()
        Me.txt_polsat = New System.Windows.Forms.TextBox()
        Me.chk_polsat = New System.Windows.Forms.CheckBox()
        Me.txt_itvpartner = New System.Windows.Forms.TextBox()
        Me.chk_itvpartner = New System.Windows.Forms.CheckBox()
        Me.txt_totaltv = New System.Windows.Forms.TextBox()
        Me.chk_totaltv = New System.Windows.Forms.CheckBox()
        Me.txt_canalnl = New System.Windows.Forms.TextBox()
        Me.chk_canalnl = New System.Windows.Forms.CheckBox()
        Me.txt_digiturk = New System.Windows.Forms.TextBox()
        Me.chk_digiturk = New System.Windows.Forms.CheckBox()
        Me.txt_canalsat = New System.Windows.Forms.TextBox()
        Me.chk_canalsat = New System.Windows.Forms.CheckBox()
        Me.txt_jscsport = New System.Windows.Forms.TextBox()
        Me.chk_jscsport = New System.Windows.Forms.CheckBox()
        Me.txt_skygermany = New System.Windows.Forms.TextBox()
        Me.chk_skygermany = New System.Windows.Forms.CheckBox()
        Me.txt_skyitaly = New System.Windows.Forms.TextBox()
        Me.chk_skyitaly = New System.Windows.Forms.CheckBox()
        Me.txt_skyuk = New System.Windows.Forms.TextBox()
        Me.txt_canalnordic = New System.Windows.Forms.TextBox()
        Me.chk_skyuk = New System.Windows.Forms.CheckBox()
        Me.chk_canalnordic = New System.Windows.Forms.CheckBox()
        Me.btn_excludeok = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txt_showtime
        '
        Me.txt_showtime.Location = New System.Drawing.Point(370, 295)
        Me.txt_showtime.Name = "txt_showtime"
        Me.txt_showtime.Size = New System.Drawing.Size(319, 20)
        Me.txt_showtime.TabIndex = 103
        '
        'chk_showtime
        '
        Me.chk_showtime.AutoSize = True
        Me.chk_showtime.Location = New System.Drawing.Point(12, 298)
        Me.chk_showtime.Name = "chk_showtime"
        Me.chk_showtime.Size = New System.Drawing.Size(130, 17)
        Me.chk_showtime.TabIndex = 121
        Me.chk_showtime.Text = "Showtime  (7w/25.5e)"
        Me.chk_showtime.UseVisualStyleBackColor = True
        '
        'txt_ART
        '
        Me.txt_ART.Location = New System.Drawing.Point(370, 9)
        Me.txt_ART.Name = "txt_ART"
        Me.txt_ART.Size = New System.Drawing.Size(319, 20)
        Me.txt_ART.TabIndex = 92
        '
        'chk_ART
        '
        Me.chk_ART.AutoSize = True
        Me.chk_ART.Location = New System.Drawing.Point(12, 12)
        Me.chk_ART.Name = "chk_ART"
        Me.chk_ART.Size = New System.Drawing.Size(97, 17)
        Me.chk_ART.TabIndex = 110
        Me.chk_ART.Text = "ART  (13e/7w)"
        Me.chk_ART.UseVisualStyleBackColor = True
        '
        'txt_digitv
        '
        Me.txt_digitv.Location = New System.Drawing.Point(370, 165)
        Me.txt_digitv.Name = "txt_digitv"
        Me.txt_digitv.Size = New System.Drawing.Size(319, 20)
        Me.txt_digitv.TabIndex = 98
        '
        'chk_digitv
        '
        Me.chk_digitv.AutoSize = True
        Me.chk_digitv.Location = New System.Drawing.Point(12, 168)
        Me.chk_digitv.Name = "chk_digitv"
        Me.chk_digitv.Size = New System.Drawing.Size(87, 17)
        Me.chk_digitv.TabIndex = 116
        Me.chk_digitv.Text = "Digi TV  (1w)"
        Me.chk_digitv.UseVisualStyleBackColor = True
        '
        'txt_cyfra
        '
        Me.txt_cyfra.Location = New System.Drawing.Point(370, 139)
        Me.txt_cyfra.Name = "txt_cyfra"
        Me.txt_cyfra.Size = New System.Drawing.Size(319, 20)
        Me.txt_cyfra.TabIndex = 97
        '
        'chk_cyfra
        '
        Me.chk_cyfra.AutoSize = True
        Me.chk_cyfra.Location = New System.Drawing.Point(12, 142)
        Me.chk_cyfra.Name = "chk_cyfra"
        Me.chk_cyfra.Size = New System.Drawing.Size(80, 17)
        Me.chk_cyfra.TabIndex = 115
        Me.chk_cyfra.Text = "Cyfra  (13e)"
        Me.chk_cyfra.UseVisualStyleBackColor = True
        '
        'txt_canaldigitaal
        '
        Me.txt_canaldigitaal.Location = New System.Drawing.Point(370, 35)
        Me.txt_canaldigitaal.Name = "txt_canaldigitaal"
        Me.txt_canaldigitaal.Size = New System.Drawing.Size(319, 20)
        Me.txt_canaldigitaal.TabIndex = 93
        '
        'chk_canaldigitaal
        '
        Me.chk_canaldigitaal.AutoSize = True
        Me.chk_canaldigitaal.Location = New System.Drawing.Point(12, 38)
        Me.chk_canaldigitaal.Name = "chk_canaldigitaal"
        Me.chk_canaldigitaal.Size = New System.Drawing.Size(202, 17)
        Me.chk_canaldigitaal.TabIndex = 111
        Me.chk_canaldigitaal.Text = "Canal+ Digitaal Nederland  (19e/23e)"
        Me.chk_canaldigitaal.UseVisualStyleBackColor = True
        '
        'txt_upcdirect
        '
        Me.txt_upcdirect.Location = New System.Drawing.Point(370, 425)
        Me.txt_upcdirect.Name = "txt_upcdirect"
        Me.txt_upcdirect.Size = New System.Drawing.Size(319, 20)
        Me.txt_upcdirect.TabIndex = 108
        '
        'chk_upcdirect
        '
        Me.chk_upcdirect.AutoSize = True
        Me.chk_upcdirect.Location = New System.Drawing.Point(12, 428)
        Me.chk_upcdirect.Name = "chk_upcdirect"
        Me.chk_upcdirect.Size = New System.Drawing.Size(109, 17)
        Me.chk_upcdirect.TabIndex = 126
        Me.chk_upcdirect.Text = "UPC Direct  (19e)"
        Me.chk_upcdirect.UseVisualStyleBackColor = True
        '
        'txt_polsat
        '
        Me.txt_polsat.Location = New System.Drawing.Point(370, 269)
        Me.txt_polsat.Name = "txt_polsat"
        Me.txt_polsat.Size = New System.Drawing.Size(319, 20)
        Me.txt_polsat.TabIndex = 102
        '
        'chk_polsat
        '
        Me.chk_polsat.AutoSize = True
        Me.chk_polsat.Location = New System.Drawing.Point(12, 272)
        Me.chk_polsat.Name = "chk_polsat"
        Me.chk_polsat.Size = New System.Drawing.Size(85, 17)
        Me.chk_polsat.TabIndex = 120
        Me.chk_polsat.Text = "Polsat  (13e)"
        Me.chk_polsat.UseVisualStyleBackColor = True
        '
        'txt_itvpartner
        '
        Me.txt_itvpartner.Location = New System.Drawing.Point(370, 217)
        Me.txt_itvpartner.Name = "txt_itvpartner"
        Me.txt_itvpartner.Size = New System.Drawing.Size(319, 20)
        Me.txt_itvpartner.TabIndex = 100
        '
        'chk_itvpartner
        '
        Me.chk_itvpartner.AutoSize = True
        Me.chk_itvpartner.Location = New System.Drawing.Point(12, 220)
        Me.chk_itvpartner.Name = "chk_itvpartner"
        Me.chk_itvpartner.Size = New System.Drawing.Size(156, 17)
        Me.chk_itvpartner.TabIndex = 118
        Me.chk_itvpartner.Text = "ITV Partner  (13e/16e/39e)"
        Me.chk_itvpartner.UseVisualStyleBackColor = True
        '
        'txt_totaltv
        '
        Me.txt_totaltv.Location = New System.Drawing.Point(370, 399)
        Me.txt_totaltv.Name = "txt_totaltv"
        Me.txt_totaltv.Size = New System.Drawing.Size(319, 20)
        Me.txt_totaltv.TabIndex = 107
        '
        'chk_totaltv
        '
        Me.chk_totaltv.AutoSize = True
        Me.chk_totaltv.Location = New System.Drawing.Point(12, 402)
        Me.chk_totaltv.Name = "chk_totaltv"
        Me.chk_totaltv.Size = New System.Drawing.Size(94, 17)
        Me.chk_totaltv.TabIndex = 125
        Me.chk_totaltv.Text = "Total TV (16e)"
        Me.chk_totaltv.UseVisualStyleBackColor = True
        '
        'txt_canalnl
        '
        Me.txt_canalnl.Location = New System.Drawing.Point(370, 61)
        Me.txt_canalnl.Name = "txt_canalnl"
        Me.txt_canalnl.Size = New System.Drawing.Size(319, 20)
        Me.txt_canalnl.TabIndex = 94
        '
        'chk_canalnl
        '
        Me.chk_canalnl.AutoSize = True
        Me.chk_canalnl.Location = New System.Drawing.Point(12, 64)
        Me.chk_canalnl.Name = "chk_canalnl"
        Me.chk_canalnl.Size = New System.Drawing.Size(146, 17)
        Me.chk_canalnl.TabIndex = 112
        Me.chk_canalnl.Text = "Canal+ NL  (7e/19e/23e)"
        Me.chk_canalnl.UseVisualStyleBackColor = True
        '
        'txt_digiturk
        '
        Me.txt_digiturk.Location = New System.Drawing.Point(370, 191)
        Me.txt_digiturk.Name = "txt_digiturk"
        Me.txt_digiturk.Size = New System.Drawing.Size(319, 20)
        Me.txt_digiturk.TabIndex = 99
        '
        'chk_digiturk
        '
        Me.chk_digiturk.AutoSize = True
        Me.chk_digiturk.Location = New System.Drawing.Point(12, 194)
        Me.chk_digiturk.Name = "chk_digiturk"
        Me.chk_digiturk.Size = New System.Drawing.Size(109, 17)
        Me.chk_digiturk.TabIndex = 117
        Me.chk_digiturk.Text = "Digiturk  (7e/42e)"
        Me.chk_digiturk.UseVisualStyleBackColor = True
        '
        'txt_canalsat
        '
        Me.txt_canalsat.Location = New System.Drawing.Point(370, 113)
        Me.txt_canalsat.Name = "txt_canalsat"
        Me.txt_canalsat.Size = New System.Drawing.Size(319, 20)
        Me.txt_canalsat.TabIndex = 96
        '
        'chk_canalsat
        '
        Me.chk_canalsat.AutoSize = True
        Me.chk_canalsat.Location = New System.Drawing.Point(12, 116)
        Me.chk_canalsat.Name = "chk_canalsat"
        Me.chk_canalsat.Size = New System.Drawing.Size(135, 17)
        Me.chk_canalsat.TabIndex = 114
        Me.chk_canalsat.Text = "CanalSat France  (19e)"
        Me.chk_canalsat.UseVisualStyleBackColor = True
        '
        'txt_jscsport
        '
        Me.txt_jscsport.Location = New System.Drawing.Point(370, 243)
        Me.txt_jscsport.Name = "txt_jscsport"
        Me.txt_jscsport.Size = New System.Drawing.Size(319, 20)
        Me.txt_jscsport.TabIndex = 101
        '
        'chk_jscsport
        '
        Me.chk_jscsport.AutoSize = True
        Me.chk_jscsport.Location = New System.Drawing.Point(12, 246)
        Me.chk_jscsport.Name = "chk_jscsport"
        Me.chk_jscsport.Size = New System.Drawing.Size(266, 17)
        Me.chk_jscsport.TabIndex = 119
        Me.chk_jscsport.Text = "JSC Sport / AlJazeera / Telespazio  (13e, 26e, 7w)"
        Me.chk_jscsport.UseVisualStyleBackColor = True
        '
        'txt_skygermany
        '
        Me.txt_skygermany.Location = New System.Drawing.Point(370, 321)
        Me.txt_skygermany.Name = "txt_skygermany"
        Me.txt_skygermany.Size = New System.Drawing.Size(319, 20)
        Me.txt_skygermany.TabIndex = 104
        '
        'chk_skygermany
        '
        Me.chk_skygermany.AutoSize = True
        Me.chk_skygermany.Location = New System.Drawing.Point(12, 324)
        Me.chk_skygermany.Name = "chk_skygermany"
        Me.chk_skygermany.Size = New System.Drawing.Size(119, 17)
        Me.chk_skygermany.TabIndex = 122
        Me.chk_skygermany.Text = "Sky Germany  (13e)"
        Me.chk_skygermany.UseVisualStyleBackColor = True
        '
        'txt_skyitaly
        '
        Me.txt_skyitaly.Location = New System.Drawing.Point(370, 347)
        Me.txt_skyitaly.Name = "txt_skyitaly"
        Me.txt_skyitaly.Size = New System.Drawing.Size(319, 20)
        Me.txt_skyitaly.TabIndex = 105
        '
        'chk_skyitaly
        '
        Me.chk_skyitaly.AutoSize = True
        Me.chk_skyitaly.Location = New System.Drawing.Point(12, 350)
        Me.chk_skyitaly.Name = "chk_skyitaly"
        Me.chk_skyitaly.Size = New System.Drawing.Size(99, 17)
        Me.chk_skyitaly.TabIndex = 123
        Me.chk_skyitaly.Text = "Sky Italia  (13e)"
        Me.chk_skyitaly.UseVisualStyleBackColor = True
        '
        'txt_skyuk
        '
        Me.txt_skyuk.Location = New System.Drawing.Point(370, 373)
        Me.txt_skyuk.Name = "txt_skyuk"
        Me.txt_skyuk.Size = New System.Drawing.Size(319, 20)
        Me.txt_skyuk.TabIndex = 106
        '
        'txt_canalnordic
        '
        Me.txt_canalnordic.Location = New System.Drawing.Point(370, 87)
        Me.txt_canalnordic.Name = "txt_canalnordic"
        Me.txt_canalnordic.Size = New System.Drawing.Size(319, 20)
        Me.txt_canalnordic.TabIndex = 95
        '
        'chk_skyuk
        '
        Me.chk_skyuk.AutoSize = True
        Me.chk_skyuk.Location = New System.Drawing.Point(12, 375)
        Me.chk_skyuk.Name = "chk_skyuk"
        Me.chk_skyuk.Size = New System.Drawing.Size(101, 17)
        Me.chk_skyuk.TabIndex = 124
        Me.chk_skyuk.Text = "Sky UK  (28.5e)"
        Me.chk_skyuk.UseVisualStyleBackColor = True
        '
        'chk_canalnordic
        '
        Me.chk_canalnordic.AutoSize = True
        Me.chk_canalnordic.Location = New System.Drawing.Point(12, 90)
        Me.chk_canalnordic.Name = "chk_canalnordic"
        Me.chk_canalnordic.Size = New System.Drawing.Size(349, 17)
        Me.chk_canalnordic.TabIndex = 113
        Me.chk_canalnordic.Text = "Canal+ Nordic  (1w) / Digitalb  (16e) / TVN  (13e) / Kabelkiosk  (9E) "
        Me.chk_canalnordic.UseVisualStyleBackColor = True
        '
        'btn_excludeok
        '
        Me.btn_excludeok.Location = New System.Drawing.Point(370, 457)
        Me.btn_excludeok.Name = "btn_excludeok"
        Me.btn_excludeok.Size = New System.Drawing.Size(176, 36)
        Me.btn_excludeok.TabIndex = 109
        Me.btn_excludeok.Text = "OK"
        Me.btn_excludeok.UseVisualStyleBackColor = True
        '
        'exclude
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(702, 503)
        Me.Controls.Add(Me.txt_showtime)
        Me.Controls.Add(Me.chk_showtime)
        Me.Controls.Add(Me.txt_ART)
        Me.Controls.Add(Me.chk_ART)
        Me.Controls.Add(Me.txt_digitv)
        Me.Controls.Add(Me.chk_digitv)
        Me.Controls.Add(Me.txt_cyfra)
        Me.Controls.Add(Me.chk_cyfra)
        Me.Controls.Add(Me.txt_canaldigitaal)
        Me.Controls.Add(Me.chk_canaldigitaal)
        Me.Controls.Add(Me.txt_upcdirect)
        Me.Controls.Add(Me.chk_upcdirect)
        Me.Controls.Add(Me.txt_polsat)
        Me.Controls.Add(Me.chk_polsat)
        Me.Controls.Add(Me.txt_itvpartner)
        Me.Controls.Add(Me.chk_itvpartner)
        Me.Controls.Add(Me.txt_totaltv)
        Me.Controls.Add(Me.chk_totaltv)
        Me.Controls.Add(Me.txt_canalnl)
        Me.Controls.Add(Me.chk_canalnl)
        Me.Controls.Add(Me.txt_digiturk)
        Me.Controls.Add(Me.chk_digiturk)
        Me.Controls.Add(Me.txt_canalsat)
        Me.Controls.Add(Me.chk_canalsat)
        Me.Controls.Add(Me.txt_jscsport)
        Me.Controls.Add(Me.chk_jscsport)
        Me.Controls.Add(Me.txt_skygermany)
        Me.Controls.Add(Me.chk_skygermany)
        Me.Controls.Add(Me.txt_skyitaly)
        Me.Controls.Add(Me.chk_skyitaly)
        Me.Controls.Add(Me.txt_skyuk)
        Me.Controls.Add(Me.txt_canalnordic)
        Me.Controls.Add(Me.chk_skyuk)
        Me.Controls.Add(Me.chk_canalnordic)
        Me.Controls.Add(Me.btn_excludeok)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(718, 541)
        Me.MinimumSize = New System.Drawing.Size(718, 541)
        Me.Name = "exclude"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exclude Providers"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_showtime As System.Windows.Forms.TextBox
    Friend WithEvents chk_showtime As System.Windows.Forms.CheckBox
    Friend WithEvents txt_ART As System.Windows.Forms.TextBox
    Friend WithEvents chk_ART As System.Windows.Forms.CheckBox
    Friend WithEvents txt_digitv As System.Windows.Forms.TextBox
    Friend WithEvents chk_digitv As System.Windows.Forms.CheckBox
    Friend WithEvents txt_cyfra As System.Windows.Forms.TextBox
    Friend WithEvents chk_cyfra As System.Windows.Forms.CheckBox
    Friend WithEvents txt_canaldigitaal As System.Windows.Forms.TextBox
    Friend WithEvents chk_canaldigitaal As System.Windows.Forms.CheckBox
    Friend WithEvents txt_upcdirect As System.Windows.Forms.TextBox
    Friend WithEvents chk_upcdirect As System.Windows.Forms.CheckBox
    Friend WithEvents txt_polsat As System.Windows.Forms.TextBox
    Friend WithEvents chk_polsat As System.Windows.Forms.CheckBox
    Friend WithEvents txt_itvpartner As System.Windows.Forms.TextBox
    Friend WithEvents chk_itvpartner As System.Windows.Forms.CheckBox
    Friend WithEvents txt_totaltv As System.Windows.Forms.TextBox
    Friend WithEvents chk_totaltv As System.Windows.Forms.CheckBox
    Friend WithEvents txt_canalnl As System.Windows.Forms.TextBox
    Friend WithEvents chk_canalnl As System.Windows.Forms.CheckBox
    Friend WithEvents txt_digiturk As System.Windows.Forms.TextBox
    Friend WithEvents chk_digiturk As System.Windows.Forms.CheckBox
    Friend WithEvents txt_canalsat As System.Windows.Forms.TextBox
    Friend WithEvents chk_canalsat As System.Windows.Forms.CheckBox
    Friend WithEvents txt_jscsport As System.Windows.Forms.TextBox
    Friend WithEvents chk_jscsport As System.Windows.Forms.CheckBox
    Friend WithEvents txt_skygermany As System.Windows.Forms.TextBox
    Friend WithEvents chk_skygermany As System.Windows.Forms.CheckBox
    Friend WithEvents txt_skyitaly As System.Windows.Forms.TextBox
    Friend WithEvents chk_skyitaly As System.Windows.Forms.CheckBox
    Friend WithEvents txt_skyuk As System.Windows.Forms.TextBox
    Friend WithEvents txt_canalnordic As System.Windows.Forms.TextBox
    Friend WithEvents chk_skyuk As System.Windows.Forms.CheckBox
    Friend WithEvents chk_canalnordic As System.Windows.Forms.CheckBox
    Friend WithEvents btn_excludeok As System.Windows.Forms.Button
End Class
