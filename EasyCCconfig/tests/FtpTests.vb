Imports Chilkat
Imports Easy_CCconfig

Public Class FtpTests
    Inherits FtpFormTests

    Public Const Config As String = "# CCcam.cfg" & vbCrLf & "# friends" & vbCrLf & vbCrLf &
        "F: alice apass 1 0 0 { 0:0:2 }" & vbCrLf & "F: bob bpass 2 1 1 { 0:0:1 }" & vbCrLf & vbCrLf &
        "# connections" & vbCrLf & vbCrLf & "C: one.example 12000 u1 p1 no { 0:0:2 }" & vbCrLf &
        "C: two.example 13000 u2 p2 yes { 0:0:1 }" & vbCrLf

    Public Sub New()
        MyBase.New("var/etc/CCcam.cfg", Config)
    End Sub

    <Fact>
    Public Sub DownloadFillsTheLists()
        Ui.Run(Sub() f.btn_get.PerformClick())
        Ui.Run(Sub()
                   Assert.Equal({"alice", "bob"}, f.lst_flines.Items.Cast(Of String)())
                   Assert.Equal({"one.example", "two.example"}, f.lst_clines.Items.Cast(Of String)())
                   Assert.Equal("alice", f.txt_flineuser.Text)
               End Sub)
        Assert.Empty(Ui.TakeMessages())
    End Sub

    <Fact>
    Public Sub UploadPutsTheEditedConfigBack()
        Ui.Run(Sub()
                   f.btn_get.PerformClick()
                   Ui.Enter(f.txt_flinepass, "newpass")
                   f.btn_ucamcfg.PerformClick()
               End Sub)
        Assert.Equal({"CCcam Config Uploaded !!"}, Ui.TakeMessages())
        ' The server stores an ASCII upload with its own line ends.
        Dim lines = server.Read("var/etc/CCcam.cfg").Split(CChar(vbLf)).Select(Function(l) l.TrimEnd(CChar(vbCr)))
        Assert.Equal({"F: alice newpass 1 0 0 { 0:0:2 }", "F: bob bpass 2 1 1 { 0:0:1 }"}, lines.Where(Function(l) l.StartsWith("F:")))
        Assert.Equal({"C: one.example 12000 u1 p1 no { 0:0:2 }", "C: two.example 13000 u2 p2 yes { 0:0:1 }"}, lines.Where(Function(l) l.StartsWith("C:")))
    End Sub

    <Fact>
    Public Sub BackupWritesTheServerFileToTheChosenFile()
        Dim local = Path.Combine(Ui.NewFolder(), "backup.cfg")
        Ui.FileAnswers.Enqueue(local)
        Ui.Run(Sub() f.btn_bcamcfg.PerformClick())
        Assert.Equal({"CCcam.cfg Saved"}, Ui.TakeMessages())
        Assert.Equal(Config, File.ReadAllText(local))
    End Sub

    <Fact>
    Public Sub WrongPasswordSaysIncorrectLogin()
        Ui.FileAnswers.Enqueue(Path.Combine(Ui.NewFolder(), "backup.cfg"))
        Ui.Run(Sub()
                   f.btn_get.PerformClick()
                   f.txt_ftppass.Text = "wrong"
                   f.btn_get.PerformClick()
                   f.btn_ucamcfg.PerformClick()
                   f.btn_bcamcfg.PerformClick()
               End Sub)
        Assert.Equal({"Incorrect Login", "Incorrect Login", "Incorrect Login"}, Ui.TakeMessages())
        Assert.Equal(Config, server.Read("var/etc/CCcam.cfg"))
    End Sub

    <Fact>
    Public Sub EmptyPortSaysConnectionFailed()
        Ui.Run(Sub()
                   f.txt_ftpport.Text = ""
                   f.btn_get.PerformClick()
               End Sub)
        Assert.Equal({"Connection Failed"}, Ui.TakeMessages())
    End Sub

    <Fact>
    Public Sub LockedComponentSaysConnectionFailedAndMovesNothing()
        Ui.Run(Sub() f.btn_get.PerformClick())
        Ftp2.TestUnlock = False
        Dim local = Path.Combine(Ui.NewFolder(), "backup.cfg")
        Ui.FileAnswers.Enqueue(local)
        Ui.Run(Sub()
                   Ui.Enter(f.txt_flinepass, "newpass")
                   f.btn_get.PerformClick()
                   f.btn_ucamcfg.PerformClick()
                   f.btn_bcamcfg.PerformClick()
               End Sub)
        Assert.Equal({"Connection Failed", "Connection Failed", "Connection Failed"}, Ui.TakeMessages())
        Assert.Equal(Config, server.Read("var/etc/CCcam.cfg"))
        Assert.False(File.Exists(local))
        Assert.Equal({"alice", "bob"}, Ui.Run(Function() f.lst_flines.Items.Cast(Of String)().ToArray()))
    End Sub
End Class
