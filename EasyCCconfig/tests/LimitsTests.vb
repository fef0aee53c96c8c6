Imports Easy_CCconfig

Public Class LimitsTests
    Private Const Config As String = "# friends" & vbCrLf & vbCrLf &
        "F: alice apass 1 0 0 { 0:0:2, 0963:0:0 }" & vbCrLf & "F: bob bpass 1 0 0 { 0:0:2 } { 0963:000000:0dcc }" & vbCrLf & vbCrLf &
        "# connections" & vbCrLf & vbCrLf & "C: one.example 12000 u1 p1 no { 0:0:2 }" & vbCrLf

    Private ReadOnly f As Form1 = Ui.NewForm()

    Public Sub New()
        Ui.Open(f, Config)
    End Sub

    Private Function SavedFriend(index As Integer) As String
        Return Ui.Save(f).Split({vbCrLf}, StringSplitOptions.None).Where(Function(l) l.StartsWith("F: "))(index)
    End Function

    Private Function ChannelLimits() As excludesid
        Return Ui.Run(Function()
                          f.btn_excludesid.PerformClick()
                          Return Easy_CCconfig.My.MyProject.Forms.excludesid
                      End Function)
    End Function

    <Fact>
    Public Sub ProviderLimitsChosenInTheDialogReachTheFriend()
        Ui.Run(Sub()
                   f.btn_exclude.PerformClick()
                   Dim d = Easy_CCconfig.My.MyProject.Forms.exclude
                   Assert.True(d.chk_skyuk.Checked)
                   Assert.False(d.chk_canalnl.Checked)
                   d.chk_canalnl.Checked = True
                   Ui.Enter(d.txt_canalnl, "0622:0:0, 0622:000001:0")
                   d.btn_excludeok.PerformClick()
                   Assert.Equal("0622:0:0, 0622:000001:0, 0963:0:0, 0961:0:0", f.txt_flineexclude.Text)
                   Assert.Equal("0622:0:0, 0622:000001:0", Easy_CCconfig.My.MySettings.Default.exclude_canalnl)
               End Sub)
        Assert.Equal("F: alice apass 1 0 0 { 0:0:2, 0622:0:0, 0622:000001:0, 0963:0:0, 0961:0:0 }", SavedFriend(0))
    End Sub

    <Fact>
    Public Sub ProviderWithoutCodesTicksNoOtherOnReopen()
        Ui.Run(Sub()
                   f.btn_exclude.PerformClick()
                   Dim d = Easy_CCconfig.My.MyProject.Forms.exclude
                   d.chk_canalnl.Checked = True
                   d.txt_canalnl.Text = ""
                   d.btn_excludeok.PerformClick()
                   f.btn_exclude.PerformClick()
                   d = Easy_CCconfig.My.MyProject.Forms.exclude
                   Assert.True(d.chk_skyuk.Checked)
                   Assert.False(d.chk_ART.Checked)
                   d.btn_excludeok.PerformClick()
               End Sub)
        Assert.Equal("F: alice apass 1 0 0 { 0:0:2, 0963:0:0, 0961:0:0 }", SavedFriend(0))
    End Sub

    <Fact>
    Public Sub ChannelLimitsChosenInTheDialogReachTheFriend()
        Dim d = ChannelLimits()
        Ui.Run(Sub()
                   Assert.Equal(20, d.lst_channels.Items.Count)
                   Assert.Equal("0963:000000:0dc5 - Channel One", d.lst_channels.Items(0))
                   d.txt_search.Text = "channel t"
                   Ui.Key(d.txt_search, Keys.Enter)
                   Assert.Equal({"Two", "Three", "Ten", "Twelve", "Thirteen", "Twenty"}, d.lst_channels.Items.Cast(Of String)().Select(Function(c) c.Split(" "c).Last()))
                   d.lst_channels.SetSelected(0, True)
                   d.lst_channels.SetSelected(5, True)
                   d.btn_transfersid.PerformClick()
                   d.txt_excludesidcustom.Text = "0500:030700:0df0, 1234:000000:0001"
                   d.btn_excludesidcustom.PerformClick()
                   Assert.Equal(4, d.lst_excludelist.Items.Count)
                   d.lst_excludelist.SetSelected(3, True)
                   d.btn_deleteselected.PerformClick()
                   d.btn_confirm.PerformClick()
                   Assert.Equal("0963:000000:0dcc, 1702:000000:0e4a, 0500:030700:0df0", f.txt_flineexcludesid.Text)
               End Sub)
        Assert.Equal("F: alice apass 1 0 0 { 0:0:2, 0963:0:0 } { 0963:000000:0dcc, 1702:000000:0e4a, 0500:030700:0df0 }", SavedFriend(0))
    End Sub

    <Fact>
    Public Sub StoredChannelLimitsComeBackAndCancelWritesNothing()
        Ui.Run(Sub() Ui.Pick(f.lst_flines, 1))
        Dim d = ChannelLimits()
        Ui.Run(Sub()
                   Assert.Equal({"0963:000000:0dcc - Channel Two"}, d.lst_excludelist.Items.Cast(Of String)())
                   d.btn_customhelp.PerformClick()
                   d.btn_deleteall.PerformClick()
                   d.btn_cancel.PerformClick()
                   Assert.False(d.Visible)
                   Assert.Equal("0963:000000:0dcc", f.txt_flineexcludesid.Text)
               End Sub)
        Assert.Contains("Enter SID's comma separated: 4AE0:000000:69d2, 4AE0:000000:794a", Ui.TakeMessages())
        Assert.Equal("F: bob bpass 1 0 0 { 0:0:2 } { 0963:000000:0dcc }", SavedFriend(1))
    End Sub

    <Fact>
    Public Sub LoadNewListsTheChannelsOfAnotherFile()
        Dim other = ChannelFile(9)
        Ui.Run(Sub() Ui.Pick(f.lst_flines, 1))
        Dim d = ChannelLimits()
        Ui.FileAnswers.Enqueue(other)
        Ui.Run(Sub()
                   d.btn_loadsid.PerformClick()
                   Assert.Equal(9, d.lst_channels.Items.Count)
                   Assert.Equal("0D02:0000A0:0001 - Other 1", d.lst_channels.Items(0))
                   Assert.Equal({"0963:000000:0dcc"}, d.lst_excludelist.Items.Cast(Of String)())
               End Sub)
        Assert.Equal(other, Easy_CCconfig.My.MySettings.Default.custom_channelinfo)
        ' The eight workers share any length of list, none included. (A worker reading past the
        ' end would end the program; the test host's legacy exception policy hides that here.)
        For Each lines In {14, 0}
            Ui.FileAnswers.Enqueue(ChannelFile(lines))
            Ui.Run(Sub()
                       d.btn_loadsid.PerformClick()
                       Assert.Equal(lines, d.lst_channels.Items.Count)
                       Assert.Equal({"0963:000000:0dcc"}, d.lst_excludelist.Items.Cast(Of String)())
                   End Sub)
        Next
        Easy_CCconfig.My.MySettings.Default.custom_channelinfo = ""
    End Sub

    Private Function ChannelFile(lines As Integer) As String
        Dim file = Path.Combine(Ui.NewFolder(), "other.channelinfo")
        IO.File.WriteAllText(file, String.Join(vbCrLf, Enumerable.Range(1, lines).Select(Function(i) $"0D02:0000A0:{i:x4} ""Other {i}""")) & vbCrLf)
        Return file
    End Function
End Class
