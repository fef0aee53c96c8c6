Imports Easy_CCconfig

Public Class StartTests
    <Fact>
    Public Sub WindowOpensWithTheStoredProfile()
        Ui.Run(Sub()
                   Dim s = Easy_CCconfig.My.MySettings.Default
                   s.host = New ArrayList From {"a.example", "box.example"}
                   s.ftpuser = New ArrayList From {"u1", "root"}
                   s.ftppass = New ArrayList From {"p1", "secret"}
                   s.ftpport = New ArrayList From {"21", "2121"}
                   s.ftppath = New ArrayList From {"/var/etc/", "/etc/"}
                   s.ftppasv = New ArrayList From {"no", "yes"}
                   s.lasthost = "1"
                   s.Save()
               End Sub)
        Dim f = Ui.NewForm()
        Ui.Run(Sub()
                   Assert.True(f.Visible)
                   Assert.Equal("box.example", f.cmb_host.Text)
                   Assert.Equal(2, f.cmb_host.Items.Count)
                   Assert.Equal("root", f.txt_ftpuser.Text)
                   Assert.Equal("secret", f.txt_ftppass.Text)
                   Assert.Equal("2121", f.txt_ftpport.Text)
                   Assert.Equal("/etc/", f.txt_path.Text)
                   Assert.True(f.chk_pasv.Checked)
               End Sub)
    End Sub
End Class
