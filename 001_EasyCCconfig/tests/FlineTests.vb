Imports Easy_CCconfig

Public Class FlineTests
    Public Const Config As String = "# CCcam.cfg" & vbCrLf & "# friends" & vbCrLf & vbCrLf &
        "F: alice apass 1 0 0 { 0:0:2, 0100:000080 } { 0963:000000:0dc5, 0963:000000:0dcc } { } alice.example" & vbCrLf &
        "#F!!!# F: bob bpass 2 1 1 { 0:0:1 }" & vbCrLf & vbCrLf &
        "# connections" & vbCrLf & vbCrLf & "C: one.example 12000 u1 p1 no { 0:0:2 }" & vbCrLf

    Private ReadOnly f As Form1 = Ui.NewForm()

    Private Function SaveAndRead() As String
        Dim file = Path.Combine(Ui.NewFolder(), "CCcam.cfg")
        Ui.FileAnswers.Enqueue(file)
        Ui.Run(Sub() f.btn_scamcfg.PerformClick())
        Return IO.File.ReadAllText(file)
    End Function

    <Fact>
    Public Sub OpenFillsTheLists()
        Dim file = Path.Combine(Ui.NewFolder(), "CCcam.cfg")
        IO.File.WriteAllText(file, Config)
        Ui.FileAnswers.Enqueue(file)
        Ui.Run(Sub() f.btn_ocamcfg.PerformClick())
        Ui.Run(Sub()
                   Assert.Equal({"alice", "bob"}, f.lst_flines.Items.Cast(Of String)())
                   Assert.Equal({"one.example"}, f.lst_clines.Items.Cast(Of String)())
                   Assert.Equal("0100:000080", f.txt_flineexclude.Text)
                   Assert.Equal("0963:000000:0dc5, 0963:000000:0dcc", f.txt_flineexcludesid.Text)
                   Assert.Equal("alice.example", f.txt_flinehost.Text)
               End Sub)
        Dim saved = SaveAndRead()
        Assert.Contains("F: alice apass 1 0 0 { 0:0:2, 0100:000080 } { 0963:000000:0dc5, 0963:000000:0dcc } { } alice.example", saved)
        Assert.Contains("#F!!!# F: bob bpass 2 1 1 { 0:0:1 }", saved)
    End Sub
End Class
