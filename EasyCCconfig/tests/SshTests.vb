Imports Easy_CCconfig

Public Class SshTests
    Private ReadOnly f As Form1 = Ui.NewForm()

    Public Sub New()
        ' Each start of the stand-in makes a new host key, so each test starts with none known.
        Ui.Run(Sub()
                   f.cmb_host.Text = "127.0.0.1"
                   Easy_CCconfig.My.MySettings.Default.sshhostkeys = Nothing
               End Sub)
        Ui.TakeMessages()
    End Sub

    <Theory>
    <InlineData("btn_sshccrestart", "cccam restart", "CCcam Restarted")>
    <InlineData("btn_sshddrestart", "ddclient -force", "DDclient Restarted")>
    Public Sub RestartRunsTheCommandAsRootAndShowsItsAnswer(button As String, command As String, said As String)
        Using server = ReceiverServer.Ssh("root", "YOUR_SSH_PASSWORD")
            Ui.Run(Sub() Restart(button))
            Assert.Equal("root" & vbTab & command & vbLf, server.SshCommands())
        End Using
        Assert.Equal({said}, Ui.TakeMessages())
        Assert.Equal("stand-in ran: " & command & Environment.NewLine, Ui.Run(Function() f.txt_ssh.Text))
    End Sub

    <Fact>
    Public Sub RefusedLoginShowsTheErrorAndNoAnswer()
        Using server = ReceiverServer.Ssh("root", "another")
            Ui.Run(Sub()
                       Restart("btn_sshccrestart")
                       Restart("btn_sshddrestart")
                   End Sub)
            Assert.Equal("", server.SshCommands())
        End Using
        Dim said = Ui.TakeMessages()
        Assert.Equal(2, said.Count)
        Assert.All(said, Sub(m) Assert.StartsWith("SSH login failed", m))
        Assert.Equal("", Ui.Run(Function() f.txt_ssh.Text))
    End Sub

    <Fact>
    Public Sub AnotherHostKeyForAKnownHostIsRejected()
        Using server = ReceiverServer.Ssh("root", "YOUR_SSH_PASSWORD")
            Ui.Run(Sub() Restart("btn_sshccrestart"))
        End Using
        Using impostor = ReceiverServer.Ssh("root", "YOUR_SSH_PASSWORD")
            Ui.Run(Sub() Restart("btn_sshddrestart"))
            Assert.Equal("", impostor.SshCommands())
        End Using
        Dim said = Ui.TakeMessages()
        Assert.Equal("CCcam Restarted", said(0))
        Assert.StartsWith("Server host key rejected", said(1))
        Assert.Equal("stand-in ran: cccam restart" & Environment.NewLine, Ui.Run(Function() f.txt_ssh.Text))
    End Sub

    Private Sub Restart(button As String)
        CType(f.Controls.Find(button, True).Single(), Button).PerformClick()
    End Sub
End Class
