Imports Easy_CCconfig

Public Class HostProfileTests
    Private ReadOnly s As Easy_CCconfig.My.MySettings = Easy_CCconfig.My.MySettings.Default
    Private ReadOnly f As Form1

    Public Sub New()
        Ui.Run(Sub() s.Reset())
        f = Ui.NewForm()
    End Sub

    ''' <summary>Types a new server, then its fields, leaving each box as the user does.</summary>
    Private Sub Store(host As String, user As String, port As String, pasv As Boolean)
        Ui.Run(Sub()
                   Ui.Enter(f.cmb_host, host)
                   Ui.Enter(f.txt_ftpuser, user)
                   Ui.Enter(f.txt_ftppass, user & "pw")
                   Ui.Enter(f.txt_ftpport, port)
                   Ui.Enter(f.txt_path, "/" & user & "/")
                   If pasv Then Ui.Click(f.chk_pasv)
               End Sub)
    End Sub

    Private Function Stored() As String()
        Return Ui.Run(Function() Enumerable.Range(0, s.host.Count).Select(Function(i) String.Join(" ", s.host(i), s.ftpuser(i), s.ftppass(i), s.ftpport(i), s.ftppath(i), s.ftppasv(i))).ToArray())
    End Function

    Private Shared Function Shown(g As Form1) As String
        Return Ui.Run(Function() String.Join(" ", g.cmb_host.Text, g.txt_ftpuser.Text, g.txt_ftppass.Text, g.txt_ftpport.Text, g.txt_path.Text, If(g.chk_pasv.Checked, "yes", "no")))
    End Function

    ''' <summary>Exit and start again: a new Form1 on what was saved.</summary>
    Private Function Restart() As Form1
        Ui.Run(Sub() s.Reload())
        Return Ui.NewForm()
    End Function

    <Fact>
    Public Sub NewServerIsStoredWithTheFieldsEditedAfterIt()
        Store("a.example", "ua", "2121", True)
        Store("b.example", "ub", "21", False)
        Assert.Equal({"a.example ua uapw 2121 /ua/ yes", "b.example ub ubpw 21 /ub/ no"}, Stored())
        Assert.Equal("1", s.lasthost)
        Assert.Equal({"a.example", "b.example"}, Ui.Run(Function() f.cmb_host.Items.Cast(Of String)().ToArray()))
    End Sub

    <Fact>
    Public Sub PickingAStoredServerBringsItBackAndTheNextStartShowsIt()
        Store("a.example", "ua", "2121", True)
        Store("b.example", "ub", "21", False)
        Ui.Run(Sub()
                   f.cmb_host.SelectedIndex = 0
                   Ui.Leave(f.cmb_host)
               End Sub)
        Assert.Equal("a.example ua uapw 2121 /ua/ yes", Shown(f))
        Assert.Equal("a.example ua uapw 2121 /ua/ yes", Shown(Restart()))
    End Sub

    <Fact>
    Public Sub XDeletesTheShownProfileAndTheNextStartShowsTheOneLeftShown()
        Store("a.example", "ua", "21", False)
        Store("b.example", "ub", "2121", True)
        Store("c.example", "uc", "21", False)
        Ui.Run(Sub() f.btn_deletehost.PerformClick())
        Assert.Equal("b.example ub ubpw 2121 /ub/ yes", Shown(f))
        Assert.Equal({"a.example ua uapw 21 /ua/ no", "b.example ub ubpw 2121 /ub/ yes"}, Stored())
        Assert.Equal("b.example ub ubpw 2121 /ub/ yes", Shown(Restart()))
    End Sub

    <Fact>
    Public Sub XOnTheFirstProfileThenOnTheLastLeavesNone()
        Store("a.example", "ua", "21", False)
        Store("b.example", "ub", "2121", True)
        Ui.Run(Sub() f.cmb_host.SelectedIndex = 0)
        Ui.Run(Sub() f.btn_deletehost.PerformClick())
        Assert.Equal({"b.example ub ubpw 2121 /ub/ yes"}, Stored())
        Assert.Equal("b.example ub ubpw 2121 /ub/ yes", Shown(f))
        Ui.Run(Sub() f.btn_deletehost.PerformClick())
        Assert.Empty(Stored())
        Assert.Equal("   21 /var/etc/ no", Shown(f))
        Assert.Equal(0, Ui.Run(Function() Restart().cmb_host.Items.Count))
    End Sub

    <Fact>
    Public Sub FieldsLeftWithoutAStoredServerStoreNothing()
        Ui.Run(Sub() Ui.Enter(f.txt_ftpuser, "nobody"))
        Assert.Empty(Stored())
        Store("a.example", "ua", "2121", True)
        Ui.Run(Sub() Ui.Enter(f.cmb_host, ""))
        Assert.Equal({"a.example ua uapw 2121 /ua/ yes"}, Stored())
        Assert.Empty(Ui.TakeMessages())
    End Sub
End Class
