Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The receiver's services for the tests: Debian's pyftpdlib as its FTP server, and the SSH
''' stand-in in stubs/ on 127.0.0.1:22. Each is stopped when disposed.
''' </summary>
Public Class ReceiverServer
    Implements IDisposable

    Public ReadOnly Root As String
    Public ReadOnly Port As Integer
    Public ReadOnly SshLog As String
    Private ReadOnly server As Process

    Private Sub New(p As Process, root As String, port As Integer, sshLog As String)
        server = p
        Me.Root = root
        Me.Port = port
        Me.SshLog = sshLog
    End Sub

    ''' <summary>An FTP server on 127.0.0.1 rooted at a new folder, for user/pass.</summary>
    Public Shared Function Ftp(user As String, pass As String) As ReceiverServer
        Dim root = Ui.NewFolder()
        Dim port = FreePort()
        Dim p = Start("/usr/bin/python3", $"-m pyftpdlib -i 127.0.0.1 -p {port} -d {root} -u {user} -P {pass} -w")
        WaitFor(port)
        Return New ReceiverServer(p, root, port, Nothing)
    End Function

    ''' <summary>The SSH stand-in on 127.0.0.1:22, taking user/pass.</summary>
    Public Shared Function Ssh(user As String, pass As String) As ReceiverServer
        Dim log = Path.Combine(Ui.NewFolder(), "ssh.log")
        Dim script = Path.Combine(RepoRoot(), "stubs", "ssh_standin.py")
        Dim p = Start("/usr/bin/python3", $"{script} --host 127.0.0.1 --port 22 --user {user} --password {pass} --log {log}")
        WaitFor(22)
        Return New ReceiverServer(p, Nothing, 22, log)
    End Function

    ''' <summary>Writes a file under the server's root, e.g. "var/etc/CCcam.cfg".</summary>
    Public Sub Put(relative As String, text As String)
        Dim full = Path.Combine(Root, relative)
        Directory.CreateDirectory(Path.GetDirectoryName(full))
        File.WriteAllText(full, text)
    End Sub

    Public Function Read(relative As String) As String
        Return File.ReadAllText(Path.Combine(Root, relative))
    End Function

    Public Function SshCommands() As String
        Return If(File.Exists(SshLog), File.ReadAllText(SshLog), "")
    End Function

    Private Shared Function Start(exe As String, args As String) As Process
        Dim info As New ProcessStartInfo(exe, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Dim p = Process.Start(info)
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Private Shared Sub WaitFor(port As Integer)
        For i = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New Exception("server on port " & port & " did not start")
    End Sub

    Private Shared Function RepoRoot() As String
        Dim d = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(d, "stubs"))
            d = Path.GetDirectoryName(d.TrimEnd("/"c))
        Loop
        Return d
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not server.HasExited Then server.Kill()
        server.WaitForExit()
    End Sub
End Class

''' <summary>
''' A shown Form1 whose profile points at a new FTP server holding one file, with the FTP
''' component unlocked by the test's own call, and locked again at the end.
''' </summary>
Public MustInherit Class FtpFormTests
    Implements IDisposable

    Protected ReadOnly server As ReceiverServer = ReceiverServer.Ftp("box", "boxpass")
    Protected ReadOnly f As Easy_CCconfig.Form1

    Protected Sub New(relative As String, text As String)
        Chilkat.Ftp2.TestUnlock = True
        server.Put(relative, text)
        f = Ui.NewForm()
        Ui.Run(Sub()
                   f.cmb_host.Text = "127.0.0.1"
                   f.txt_ftpuser.Text = "box"
                   f.txt_ftppass.Text = "boxpass"
                   f.txt_ftpport.Text = CStr(server.Port)
                   f.txt_path.Text = "/var/etc/"
                   f.chk_pasv.Checked = True
               End Sub)
        Ui.TakeMessages()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Chilkat.Ftp2.TestUnlock = False
        server.Dispose()
    End Sub
End Class
