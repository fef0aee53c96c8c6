Imports Easy_CCconfig

Public Class ConnectionTests
    Private Const Config As String = "# CCcam.cfg" & vbCrLf & "# friends" & vbCrLf & vbCrLf &
        "F: alice apass 1 0 0 { 0:0:2 }" & vbCrLf & vbCrLf & "# connections" & vbCrLf & vbCrLf &
        "C: zed.example 12000 u1 p1 no { 0:0:2 }" & vbCrLf &
        "C: abc.example 13000 u2 p2 yes { 0:0:1, 0500:030700 }" & vbCrLf &
        "#C!!!# C: mid.example 14000 u3 p3 no" & vbCrLf & vbCrLf & "# end" & vbCrLf

    Private ReadOnly f As Form1 = Ui.NewForm()

    ''' <summary>Save CFG to a new file; its C-lines.</summary>
    Private Function SavedClines() As String()
        Return Ui.Save(f).Split({vbCrLf}, StringSplitOptions.None).Where(Function(l) l.Contains("C: ")).ToArray()
    End Function

    Private Function Rows() As String()
        Return Ui.Run(Function() f.lst_clines.Items.Cast(Of String)().ToArray())
    End Function

    ''' <summary>The selected C-line's fields as the form shows them.</summary>
    Private Function Shown() As String
        Return Ui.Run(Function() String.Join(" ", f.txt_clinehost.Text, f.txt_clineport.Text, f.txt_clineuser.Text, f.txt_clinepass.Text,
                                             f.cmb_clineemus.Text, f.txt_clinehops.Text, f.txt_clinefilter.Text, If(f.chk_clinedisabled.Checked, "disabled", "enabled")))
    End Function

    Private Sub Pick(i As Integer)
        Ui.Run(Sub() Ui.Pick(f.lst_clines, i))
    End Sub

    Private Sub Type(host As String, port As String, user As String, pass As String, emus As String, hops As String, filter As String)
        Ui.Run(Sub()
                   Ui.Enter(f.txt_clinehost, host)
                   Ui.Enter(f.txt_clineport, port)
                   Ui.Enter(f.txt_clineuser, user)
                   Ui.Enter(f.txt_clinepass, pass)
                   f.cmb_clineemus.SelectedItem = emus
                   Ui.Leave(f.cmb_clineemus)
                   Ui.Enter(f.txt_clinehops, hops)
                   Ui.Enter(f.txt_clinefilter, filter)
               End Sub)
    End Sub

    <Fact>
    Public Sub SelectingShowsTheLine()
        Ui.Open(f, Config)
        Pick(1)
        Assert.Equal("abc.example 13000 u2 p2 yes 1 0500:030700 enabled", Shown())
        Pick(2)
        Assert.Equal("mid.example 14000 u3 p3 no 0 None disabled", Shown())
    End Sub

    <Fact>
    Public Sub LeavingAnEditedFieldStoresIt()
        Ui.Open(f, Config)
        Pick(1)
        Type("new.example", "15000", "nu", "np", "no", "3", "0100:000080")
        Pick(0)
        Pick(1)
        Assert.Equal("new.example 15000 nu np no 3 0100:000080 enabled", Shown())
        Assert.Equal({"zed.example", "new.example", "mid.example"}, Rows())
    End Sub

    <Fact>
    Public Sub NewThenAddAppendsALineAndAddWithoutAllFieldsAddsNone()
        Ui.Open(f, Config)
        Ui.Run(Sub() f.btn_clinenew.PerformClick())
        Type("add.example", "16000", "au", "ap", "yes", "1", "")
        Ui.Run(Sub() f.btn_clineadd.PerformClick())
        Ui.Run(Sub() f.btn_clinenew.PerformClick())
        Ui.Run(Sub() Ui.Enter(f.txt_clinehost, "half.example"))
        Ui.Run(Sub() f.btn_clineadd.PerformClick())
        Assert.Equal({"zed.example", "abc.example", "mid.example", "add.example"}, Rows())
        Pick(3)
        Assert.Equal("add.example 16000 au ap yes 1 None enabled", Shown())
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedLine()
        Ui.Open(f, Config)
        Pick(1)
        Ui.Run(Sub() f.btn_clinedelete.PerformClick())
        Assert.Equal({"zed.example", "mid.example"}, Rows())
        Assert.Equal("mid.example 14000 u3 p3 no 0 None disabled", Shown())
        Assert.Equal({"C: zed.example 12000 u1 p1 no { 0:0:2 }", "#C!!!# C: mid.example 14000 u3 p3 no"}, SavedClines())
    End Sub

    <Fact>
    Public Sub SortAToZAndBackKeepTheSelectedLineAndEditsReachIt()
        Ui.Open(f, Config)
        Ui.Run(Sub() Ui.Click(f.chk_clinesort))
        Assert.Equal({"abc.example", "mid.example", "zed.example"}, Rows())
        Assert.Equal(2, Ui.Run(Function() f.lst_clines.SelectedIndex))
        Pick(1)
        Ui.Run(Sub() Ui.Enter(f.txt_clineuser, "sorted"))
        Ui.Run(Sub() Ui.Click(f.chk_clinesort))
        Assert.Equal({"zed.example", "abc.example", "mid.example"}, Rows())
        Assert.Equal("mid.example 14000 sorted p3 no 0 None disabled", Shown())
    End Sub

    <Fact>
    Public Sub SortKeepsApartLinesThatShareAHost()
        Ui.Open(f, Config.Replace("mid.example", "zed.example"))
        Ui.Run(Sub() Ui.Click(f.chk_clinesort))
        Pick(2)
        Assert.Equal("zed.example 14000 u3 p3 no 0 None disabled", Shown())
        Assert.Equal({"C: abc.example 13000 u2 p2 yes { 0:0:1, 0500:030700 }", "C: zed.example 12000 u1 p1 no { 0:0:2 }",
                      "#C!!!# C: zed.example 14000 u3 p3 no"}, SavedClines())
    End Sub

    <Fact>
    Public Sub DisableCLineIsWrittenCommentedOut()
        Ui.Open(f, Config)
        Pick(0)
        Ui.Run(Sub() Ui.Click(f.chk_clinedisabled))
        Assert.Equal("#C!!!# C: zed.example 12000 u1 p1 no { 0:0:2 }", SavedClines()(0))
    End Sub

    <Fact>
    Public Sub DisableAllThenEnableAll()
        Ui.Open(f, Config)
        Ui.Run(Sub() f.btn_cdisableall.PerformClick())
        Assert.All(SavedClines(), Sub(l) Assert.StartsWith("#C!!!# C: ", l))
        Ui.Run(Sub() f.btn_cenableall.PerformClick())
        Assert.All(SavedClines(), Sub(l) Assert.StartsWith("C: ", l))
        Assert.Equal("zed.example 12000 u1 p1 no 2 None enabled", Shown())
    End Sub

    <Fact>
    Public Sub DefaultFilterIsKeptAndCopyPutsItOnTheClipboard()
        Ui.Run(Sub()
                   Ui.Enter(f.txt_defaultfilter, "0100:000080, 0500:030700")
                   f.btn_copydefaultfilter.PerformClick()
                   Assert.Equal("0100:000080, 0500:030700", Clipboard.GetText())
                   Ui.Enter(f.txt_defaultfilter, "")
                   f.btn_copydefaultfilter.PerformClick()
                   Assert.False(Clipboard.ContainsText())
                   Ui.Enter(f.txt_defaultfilter, "0100:000080")
                   Easy_CCconfig.My.MySettings.Default.Reload()
               End Sub)
        Dim restarted = Ui.NewForm()
        Assert.Equal("0100:000080", Ui.Run(Function() restarted.txt_defaultfilter.Text))
    End Sub

    <Fact>
    Public Sub AddCLineFromClipParsesTheClipText()
        Ui.Open(f, Config)
        Ui.Run(Sub()
                   Ui.Enter(f.txt_clip1, "C: host.example 12000 user pass yes { 0:0:3 }")
                   f.btn_clip1paste.PerformClick()
               End Sub)
        Assert.Equal({"zed.example", "abc.example", "mid.example", "host.example"}, Rows())
        Assert.Equal("host.example 12000 user pass yes 3 None enabled", Shown())
        Assert.Equal("C: host.example 12000 user pass yes { 0:0:3 }", SavedClines()(3))
        Ui.Run(Sub()
                   Ui.Enter(f.txt_clip1, "C: glued.example 12000 user pass no{0:0:1}")
                   f.btn_clip1paste.PerformClick()
               End Sub)
        Assert.Equal("glued.example 12000 user pass no 2 None enabled", Shown())
    End Sub

    <Fact>
    Public Sub ClipWithoutPasswordAddsNothingAndKeepsTheSelection()
        Ui.Open(f, Config)
        Pick(1)
        Ui.TakeMessages()
        Ui.Run(Sub()
                   Ui.Enter(f.txt_clip1, "C: host.example 12000 user")
                   f.btn_clip1paste.PerformClick()
               End Sub)
        Assert.Equal({"Invalid C-line Syntax"}, Ui.TakeMessages())
        Assert.Equal({"zed.example", "abc.example", "mid.example"}, Rows())
        Assert.Equal(1, Ui.Run(Function() f.lst_clines.SelectedIndex))
    End Sub

    <Fact>
    Public Sub SaveWritesTheEditedLinesAndOpeningGivesThemBack()
        Ui.Open(f, Config)
        Pick(1)
        Type("new.example", "15000", "nu", "np", "no", "3", "0100:000080")
        Ui.Run(Sub() f.btn_clinenew.PerformClick())
        Type("add.example", "16000", "au", "ap", "yes", "0", "")
        Ui.Run(Sub() f.btn_clineadd.PerformClick())
        Dim file = Path.Combine(Ui.NewFolder(), "CCcam.cfg")
        Ui.FileAnswers.Enqueue(file)
        Ui.Run(Sub() f.btn_scamcfg.PerformClick())
        Dim text = IO.File.ReadAllText(file)
        Assert.Equal("# CCcam.cfg|# friends||F: alice apass 1 0 0 { 0:0:2 }||# connections||C: zed.example 12000 u1 p1 no { 0:0:2 }|" &
                     "C: new.example 15000 nu np no { 0:0:3, 0100:000080 }|#C!!!# C: mid.example 14000 u3 p3 no|C: add.example 16000 au ap yes||# end|",
                     text.Replace(vbCrLf, "|"))
        Ui.Open(f, text)
        Assert.Equal({"zed.example", "new.example", "mid.example", "add.example"}, Rows())
        Pick(1)
        Assert.Equal("new.example 15000 nu np no 3 0100:000080 enabled", Shown())
    End Sub
End Class
