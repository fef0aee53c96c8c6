Imports System.IO.Ports
Imports System.Threading

Imports System.Net.Sockets
Imports Chilkat
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "configload"

    Private Delegate Sub NoParams()

    Private Sub btn_deletehost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_deletehost.Click
        Dim hl As Integer, trimmed As String = Trim(Me.cmb_host.Text)
        For i = 0 To Me.cmb_host.Items.Count - 1
            If Me.cmb_host.Items(i) = trimmed Then
                Me.cmb_host.Items.RemoveAt(i)
                hl = i
                Exit For
            End If
        Next
        For i = 0 To My.Settings.host.Count - 1
            If trimmed = Trim(My.Settings.host(i)) Then
                If i <> 0 Then
                    My.Settings.host.RemoveAt(i)
                    My.Settings.ftpuser.RemoveAt(i)
                    My.Settings.ftppass.RemoveAt(i)
                    My.Settings.ftpport.RemoveAt(i)
                    My.Settings.ftppath.RemoveAt(i)
                    My.Settings.ftppasv.RemoveAt(i)
                    My.Settings.Save()
                    Exit For
                Else
                    My.Settings.host.RemoveAt(0)
                    My.Settings.ftpuser.RemoveAt(0)
                    My.Settings.ftppass.RemoveAt(0)
                    My.Settings.ftpport.RemoveAt(0)
                    My.Settings.ftppath.RemoveAt(0)
                    My.Settings.ftppasv.RemoveAt(0)
                    My.Settings.Save()
                    If My.Settings.host.Count <= 0 Then
                        Me.cmb_host.Text = ""
                        Me.txt_ftpuser.Text = ""
                        Me.txt_ftppass.Text = ""
                        Me.txt_ftpport.Text = "21"
                        Me.txt_path.Text = "/var/etc/"
                        Me.chk_pasv.Checked = False
                    End If

                    If Me.cmb_host.Items.Count = 0 Then
                        Me.cmb_host.Focus()
                    End If
                    Exit For
                End If
            End If
        Next
        If Me.cmb_host.Items.Count = 0 Then
            Me.cmb_host.Focus()
        Else
            If hl > 0 Then
                Me.cmb_host.Text = Me.cmb_host.Items(hl - 1)
            Else
                Me.cmb_host.Text = Me.cmb_host.Items(0)
            End If
            My.Settings.lasthost = Me.cmb_host.Items.IndexOf(Me.cmb_host.Text)
            My.Settings.Save()
        End If
    End Sub

    Private Sub btn_excludesid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_excludesid.Click
        tThread1.Join()
        My.Forms.excludesid.Visible = True
    End Sub

    Private Sub txt_flineexcludesid_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_flineexcludesid.LostFocus

        spacecutter = Me.txt_flineexcludesid.Text
        Me.txt_flineexcludesid.Text = Trim(Me.txt_flineexcludesid.Text)
        If Me.lst_flines.Items.Count > 0 And Me.btn_flinenew.Enabled = True Then
            fcurrentitemedit = Me.txt_flineexcludesid.Text
            If Me.txt_flineexcludesid.Text <> "" Then
                fcurrentitemedit = Me.txt_flineexcludesid.Text
            Else
                fcurrentitemedit = "None"
            End If
            If flinesorted = True Then
                Me.fexcludesidsort.Item(fcurrentitem) = fcurrentitemedit
                Me.fexcludesid.Item(Me.fline_sortlink.Item(fcurrentitem)) = fcurrentitemedit
            End If
            If flinesorted = False Then
                Me.fexcludesid.Item(fcurrentitem) = fcurrentitemedit
            End If
        End If
    End Sub
    Private Sub chk_flinesort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_flinesort.CheckedChanged

    End Sub
#End Region
End Class
