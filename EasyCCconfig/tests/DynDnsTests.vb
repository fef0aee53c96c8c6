Imports System.Reflection
Imports Chilkat
Imports Easy_CCconfig

Public Class DynDnsTests
    Inherits FtpFormTests

    Public Const Conf As String = "# ddclient.conf" & vbCrLf & "protocol=dyndns2" & vbCrLf & "login=me" & vbCrLf &
        "password='secret'" & vbCrLf & "a.example,x.example,b.example" & vbCrLf & "# end"

    Public Sub New()
        MyBase.New("etc/ddclient.conf", Conf)
    End Sub

    Private Function Hosts() As String()
        Return Ui.Run(Function() f.lst_ddhosts.Items.Cast(Of String)().ToArray())
    End Function

    ''' <summary>Uploads and gives the host line of the server's file (the line after password=).</summary>
    Private Function UploadedHostLine() As String
        Ui.Run(Sub() f.btn_uddconfig.PerformClick())
        Assert.Equal({"DDclient Config Uploaded !!"}, Ui.TakeMessages())
        Dim lines = server.Read("etc/ddclient.conf").Split(CChar(vbLf)).Select(Function(l) l.TrimEnd(CChar(vbCr))).ToList()
        Assert.Equal("# end", lines.Last())
        Return lines(lines.IndexOf("password='secret'") + 1)
    End Function

    ''' <summary>Clicks the check box as the user does (it toggles, then Click runs).</summary>
    Private Sub ClickSort()
        GetType(CheckBox).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.chk_ddsort, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub GetFillsTheHostList()
        Ui.Run(Sub() f.cmd_ddclientget.PerformClick())
        Assert.Equal({"a.example", "x.example", "b.example"}, Hosts())
        Ui.Run(Sub()
                   Assert.Equal("a.example", f.txt_ddhost.Text)
                   Assert.True(f.btn_ddnew.Enabled AndAlso f.btn_dddelete.Enabled AndAlso f.chk_ddsort.Enabled)
               End Sub)
        Assert.Empty(Ui.TakeMessages())
    End Sub

    <Fact>
    Public Sub AddDeleteAndUploadRebuildTheHostLine()
        Ui.Run(Sub()
                   f.cmd_ddclientget.PerformClick()
                   f.btn_ddnew.PerformClick()
                   ' Leaving the box while a new host is pending must not overwrite a listed one.
                   Ui.Enter(f.txt_ddhost, "c.example")
                   f.btn_ddadd.PerformClick()
                   Ui.Pick(f.lst_ddhosts, 1)
                   f.btn_dddelete.PerformClick()
               End Sub)
        Assert.Equal({"a.example", "b.example", "c.example"}, Hosts())
        Assert.Equal("a.example,b.example,c.example", UploadedHostLine())
    End Sub

    <Fact>
    Public Sub EditingAHostRenamesIt()
        Ui.Run(Sub()
                   f.cmd_ddclientget.PerformClick()
                   Ui.Pick(f.lst_ddhosts, 1)
                   Ui.Enter(f.txt_ddhost, "y.example")
               End Sub)
        Assert.Equal({"a.example", "y.example", "b.example"}, Hosts())
        Assert.Equal("a.example,y.example,b.example", UploadedHostLine())
    End Sub

    <Fact>
    Public Sub SortOrdersTheListAndBackKeepingTheSelectedHost()
        Ui.Run(Sub()
                   f.cmd_ddclientget.PerformClick()
                   Ui.Pick(f.lst_ddhosts, 1)
                   ClickSort()
               End Sub)
        Assert.Equal({"a.example", "b.example", "x.example"}, Hosts())
        Assert.Equal("x.example", Ui.Run(Function() f.lst_ddhosts.SelectedItem))
        Ui.Run(Sub() ClickSort())
        Assert.Equal({"a.example", "x.example", "b.example"}, Hosts())
        Assert.Equal("x.example", Ui.Run(Function() f.lst_ddhosts.SelectedItem))
    End Sub

    <Fact>
    Public Sub SortedDeleteAndEditReachTheShownHost()
        Ui.Run(Sub()
                   f.cmd_ddclientget.PerformClick()
                   ClickSort()
                   Ui.Pick(f.lst_ddhosts, 1)
                   f.btn_dddelete.PerformClick()
                   Ui.Pick(f.lst_ddhosts, 1)
                   Ui.Enter(f.txt_ddhost, "z.example")
               End Sub)
        Assert.Equal({"a.example", "z.example"}, Hosts())
        Assert.Equal("a.example,z.example", UploadedHostLine())
        Ui.Run(Sub() ClickSort())
        Assert.Equal({"a.example", "z.example"}, Hosts())
    End Sub

    <Fact>
    Public Sub GetAfterSortShowsTheFileOrder()
        Ui.Run(Sub()
                   f.cmd_ddclientget.PerformClick()
                   ClickSort()
                   f.cmd_ddclientget.PerformClick()
                   Ui.Pick(f.lst_ddhosts, 1)
                   f.btn_dddelete.PerformClick()
               End Sub)
        Assert.Equal({"a.example", "b.example"}, Hosts())
        Assert.Equal("a.example,b.example", UploadedHostLine())
    End Sub

    <Fact>
    Public Sub SaveGetsTheFileIntoTheChosenFileAndCancelSavesNothing()
        Dim local = Path.Combine(Ui.NewFolder(), "dd.conf")
        Ui.FileAnswers.Enqueue(local)
        Ui.Run(Sub() f.btn_sddconfig.PerformClick())
        Assert.Equal({"DDclient.conf Saved"}, Ui.TakeMessages())
        Assert.Equal(Conf, File.ReadAllText(local))
        Dim dflt = Path.Combine(Environment.CurrentDirectory, "ddclient.conf")
        File.Delete(dflt)
        Ui.Run(Sub() f.btn_sddconfig.PerformClick())
        Assert.Empty(Ui.TakeMessages())
        Assert.False(File.Exists(dflt))
    End Sub

    <Fact>
    Public Sub GetLocalParsesTheConfigBox()
        Ui.Run(Sub()
                   f.txt_ddconfig.Text = Conf.Replace("a.example,x.example,b.example", "p.example,q.example")
                   f.cmd_ddclientgetlocal.PerformClick()
               End Sub)
        Assert.Equal({"p.example", "q.example"}, Hosts())
    End Sub

    <Fact>
    Public Sub GetWithoutTheEtcFolderSaysConnectionFailed()
        Directory.Delete(Path.Combine(server.Root, "etc"), True)
        Ui.Run(Sub() f.cmd_ddclientget.PerformClick())
        Assert.Equal({"Connection Failed"}, Ui.TakeMessages())
        Assert.Empty(Hosts())
    End Sub
End Class
