Imports Easy_CCconfig

Public Class FlineTests
    Public Const Config As String = "# CCcam.cfg" & vbCrLf & "# friends" & vbCrLf & vbCrLf &
        "F: alice apass 1 0 0 { 0:0:2, 0100:000080 } { 0963:000000:0dc5, 0963:000000:0dcc } { } alice.example" & vbCrLf &
        "#F!!!# F: bob bpass 2 1 1 { 0:0:1 }" & vbCrLf & vbCrLf &
        "# connections" & vbCrLf & vbCrLf & "C: one.example 12000 u1 p1 no { 0:0:2 }" & vbCrLf

    Private ReadOnly f As Form1 = Ui.NewForm()

    Private Function Friends(saved As String) As String()
        Return saved.Split({vbCrLf}, StringSplitOptions.None).Where(Function(l) l.Contains("F: ")).ToArray()
    End Function

    <Fact>
    Public Sub GetLocalFillsTheListsFromTheConfigBox()
        Ui.Run(Sub()
                   f.txt_config.Text = Config
                   f.cmd_getlocal.PerformClick()
                   Assert.Equal({"alice", "bob"}, f.lst_flines.Items.Cast(Of String)())
                   Assert.Equal({"one.example"}, f.lst_clines.Items.Cast(Of String)())
                   Assert.Equal("apass", f.txt_flinepass.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ShortLinesWithoutHeadersLoadAndSave()
        Ui.Open(f, "F: carl cpass 1 0 0" & vbCrLf & "F: dora dpass 1 0 0 { 0100:000080, 0:0:1, 0500:000000 }" & vbCrLf &
                "C: short.example 12000 u1 p1" & vbCrLf & "C: tight.example 13000 u2 p2 yes { 0:0:1, 0500:030700}" & vbCrLf)
        Ui.Run(Sub()
                   Assert.Equal({"carl", "dora"}, f.lst_flines.Items.Cast(Of String)())
                   Ui.Pick(f.lst_flines, 1)
                   Assert.Equal("0100:000080,0500:000000", f.txt_flineexclude.Text)
                   Assert.Equal("1", f.txt_flinereshares.Text)
                   Assert.Equal({"short.example", "tight.example"}, f.lst_clines.Items.Cast(Of String)())
                   Ui.Pick(f.lst_clines, 1)
                   Assert.Equal("0500:030700", f.txt_clinefilter.Text)
               End Sub)
        Dim saved = Ui.Save(f)
        Assert.Equal({"F: carl cpass 1 0 0 { 0:0:2 }", "F: dora dpass 1 0 0 { 0:0:1, 0100:000080,0500:000000 }"}, Friends(saved))
        Assert.Contains("C: short.example 12000 u1 p1 no" & vbCrLf, saved)
        Assert.Contains("C: tight.example 13000 u2 p2 yes { 0:0:1, 0500:030700 }", saved)
    End Sub

    <Fact>
    Public Sub OpenThenSaveKeepsEveryField()
        Ui.Open(f, Config)
        Ui.Run(Sub()
                   Assert.Equal({"alice", "bob"}, f.lst_flines.Items.Cast(Of String)())
                   Assert.Equal({"one.example"}, f.lst_clines.Items.Cast(Of String)())
                   Assert.Equal("0100:000080", f.txt_flineexclude.Text)
                   Assert.Equal("0963:000000:0dc5, 0963:000000:0dcc", f.txt_flineexcludesid.Text)
                   Assert.Equal("alice.example", f.txt_flinehost.Text)
               End Sub)
        Dim saved = Ui.Save(f)
        Assert.Equal({"F: alice apass 1 0 0 { 0:0:2, 0100:000080 } { 0963:000000:0dc5, 0963:000000:0dcc } { } alice.example",
                      "#F!!!# F: bob bpass 2 1 1 { 0:0:1 }"}, Friends(saved))
        Assert.Contains("C: one.example 12000 u1 p1 no { 0:0:2 }", saved)
        Assert.Equal(saved, Ui.Save(f))
    End Sub

    <Fact>
    Public Sub SelectShowsTheFriendAndEditsAreStored()
        Ui.Open(f, Config)
        Ui.Run(Sub()
                   Ui.Pick(f.lst_flines, 1)
                   Assert.Equal("bpass", f.txt_flinepass.Text)
                   Assert.Equal("yes", f.cmb_flineemus.Text)
                   Assert.True(f.chk_flinedisabled.Checked)
                   Assert.Equal("", f.txt_flineexcludesid.Text)
                   Ui.Enter(f.txt_flinepass, "new pass")
                   Ui.Enter(f.txt_flinehops, "3")
                   Ui.Enter(f.txt_flinehost, "bob.example")
                   Ui.Enter(f.txt_flineexcludesid, "0963:000000:0dc5")
                   Ui.Click(f.chk_flinedisabled)
                   Assert.Equal("C: " & f.cmb_host.Text & " 12000 bob newpass", f.txt_friendscline.Text)
               End Sub)
        Assert.Equal("F: bob newpass 3 1 1 { 0:0:1 } { 0963:000000:0dc5 } { } bob.example", Friends(Ui.Save(f))(1))
    End Sub

    <Fact>
    Public Sub GenerateGivesAnEightCharacterPassword()
        Ui.Open(f, Config)
        Dim pass = Ui.Run(Function()
                              f.btn_flinenew.PerformClick()
                              f.btn_generatepass.PerformClick()
                              Return f.txt_flinepass.Text
                          End Function)
        Assert.Matches("^[0-9A-Za-z]{8}$", pass)
    End Sub

    <Fact>
    Public Sub NewThenAddAppendsAFriendWithItsOwnLimits()
        Ui.Open(f, Config)
        Ui.Run(Sub()
                   f.btn_flinenew.PerformClick()
                   Assert.False(f.btn_get.Enabled)
                   f.txt_flineuser.Text = "carol"
                   f.txt_flinepass.Text = "cpass"
                   f.txt_flinehops.Text = "1"
                   f.txt_flinereshares.Text = "0"
                   f.txt_flineexcludesid.Text = "09C4:000000:0df0"
                   f.btn_flineadd.PerformClick()
                   Assert.True(f.btn_get.Enabled AndAlso f.btn_ocamcfg.Enabled AndAlso f.btn_bcamcfg.Enabled)
                   Assert.True(f.btn_fenableall.Enabled AndAlso f.btn_fdisableall.Enabled AndAlso f.btn_clip1paste.Enabled)
                   Assert.Equal({"alice", "bob", "carol"}, f.lst_flines.Items.Cast(Of String)())
                   Ui.Pick(f.lst_flines, 2)
                   Assert.Equal("09C4:000000:0df0", f.txt_flineexcludesid.Text)
                   Ui.Pick(f.lst_flines, 1)
                   Assert.Equal("", f.txt_flineexcludesid.Text)
               End Sub)
        Assert.Equal("F: carol cpass 1 0 0 { 0:0:0 } { 09C4:000000:0df0 }", Friends(Ui.Save(f))(2))
    End Sub

    <Fact>
    Public Sub AddWithoutTheRequiredFieldsAddsNothing()
        Ui.Open(f, Config)
        Ui.Run(Sub()
                   f.btn_flinenew.PerformClick()
                   f.txt_flineuser.Text = "carol"
                   f.btn_flineadd.PerformClick()
                   Assert.Equal(2, f.lst_flines.Items.Count)
                   Assert.Equal("alice", f.txt_flineuser.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedFriendAndItsLimits()
        Ui.Open(f, Config)
        Ui.Run(Sub()
                   Ui.Pick(f.lst_flines, 0)
                   f.btn_flinedelete.PerformClick()
                   Assert.Equal({"bob"}, f.lst_flines.Items.Cast(Of String)())
                   Ui.Pick(f.lst_flines, 0)
                   Assert.Equal("", f.txt_flineexcludesid.Text)
               End Sub)
        Assert.Equal({"#F!!!# F: bob bpass 2 1 1 { 0:0:1 }"}, Friends(Ui.Save(f)))
    End Sub

    <Fact>
    Public Sub SortAndBackKeepEachFriendsFields()
        Ui.Open(f, Config.Replace("alice", "zed"))
        Ui.Run(Sub()
                   Ui.Click(f.chk_flinesort)
                   Assert.Equal({"bob", "zed"}, f.lst_flines.Items.Cast(Of String)())
                   Ui.Pick(f.lst_flines, 1)
                   Assert.Equal("apass", f.txt_flinepass.Text)
                   Ui.Enter(f.txt_flinehops, "4")
                   Ui.Click(f.chk_flinesort)
                   Assert.Equal({"zed", "bob"}, f.lst_flines.Items.Cast(Of String)())
                   Ui.Pick(f.lst_flines, 0)
                   Assert.Equal("4", f.txt_flinehops.Text)
                   Assert.Equal("0963:000000:0dc5, 0963:000000:0dcc", f.txt_flineexcludesid.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub DisableAllAndEnableAll()
        Ui.Open(f, Config)
        Ui.Run(Sub() f.btn_fdisableall.PerformClick())
        Assert.All(Friends(Ui.Save(f)), Sub(l) Assert.StartsWith("#F!!!# F: ", l))
        Ui.Run(Sub() f.btn_fenableall.PerformClick())
        Assert.All(Friends(Ui.Save(f)), Sub(l) Assert.StartsWith("F: ", l))
    End Sub

    <Fact>
    Public Sub FriendsClineIsCopied()
        Ui.Open(f, Config)
        Ui.Run(Sub()
                   f.cmb_host.Text = "box.example"
                   f.txt_portoptional.Text = "15000"
                   Assert.Equal("C: box.example 15000 alice apass", f.txt_friendscline.Text)
                   f.btn_friendsclinecopy.PerformClick()
                   Assert.Equal("C: box.example 15000 alice apass", Clipboard.GetText())
               End Sub)
    End Sub
End Class
