Imports System.IO
Imports System.Drawing
Imports System.Drawing.Image
Imports Chilkat
Imports nsoftware.IPWorksSSH
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "DD CONF"
    Private Sub dd_sort()
        Dim i As Integer
        Dim count As Integer
        Dim matchd As Integer = 0
        Dim l As Integer
        ddhostsort.Clear()
        count = lst_ddhosts.Items.Count
        For i = 0 To count - 1
            l = 0
            ' The list box holds hosts in display order. This finds each row's position in ddhost
            ' by text, so a duplicate host always maps to its first equal entry.
            Do Until lst_ddhosts.Items.Item(i) = ddhost.Item(l)
                If l <> count - 1 Then
                    l = l + 1
                End If
            Loop
            ' Converts the remembered selection from a ddhost index to a display row, once only,
            ' so a later duplicate cannot move it again.
            If ddremembersel = l And matchd = 0 Then
                matchd = 1
                ddremembersel = i
            End If
            ' After this, ddhostsort(i) is the text of display row i and ddsortlink(i) is that
            ' row's index in ddhost.
            ddhostsort.Insert(i, ddhost.Item(l))
            ddsortlink.Insert(i, l)
        Next
    End Sub
    Private Sub chk_ddsort_Click(sender As System.Object, e As System.EventArgs) Handles chk_ddsort.Click
        Dim i As Integer
        Dim matchd As Integer = 0
        ddremembersel = lst_ddhosts.SelectedIndex
        ddcount = lst_ddhosts.Items.Count

        If chk_ddsort.Checked = True Then
            ' Sorted must be set before dd_sort, because setting it reorders the existing items
            ' and dd_sort reads that sorted order.
            lst_ddhosts.Sorted = True
            Call dd_sort()
            lst_ddhosts.Items.Clear()
            For i = 0 To ddcount - 1
                ' With Sorted set, Insert places each item alphabetically, so the index passed
                ' here does not decide its position.
                lst_ddhosts.Items.Insert(i, ddhost.Item(i))
            Next
            ddsorted = True
            If ddcount <> 0 Then
                ' ddremembersel was turned into a sorted row by dd_sort. It is skipped on an empty
                ' list, where the saved index is -1.
                lst_ddhosts.SetSelected(ddremembersel, True)
            End If
        End If

        If chk_ddsort.Checked = False Then
            lst_ddhosts.Sorted = False
            lst_ddhosts.Items.Clear()
            For i = 0 To ddcount - 1
                lst_ddhosts.Items.Insert(i, ddhost.Item(i))
            Next
            ddsorted = False
            If ddcount <> 0 Then
                ' Maps the sorted row back to its ddhost index, because the list is now in ddhost
                ' order again.
                lst_ddhosts.SetSelected(ddsortlink.Item(ddremembersel), True)
            End If
    
        End If

    End Sub
    Private Sub txt_ddhost_LostFocus(sender As Object, e As System.EventArgs) Handles txt_ddhost.LostFocus
        ' Only edits an existing host. While btn_ddnew is disabled the box holds a pending new
        ' entry, which btn_ddadd adds instead.
        If lst_ddhosts.Items.Count > 0 AndAlso (lst_ddhosts.Items.Item(0) <> "" And btn_ddnew.Enabled = True) Then

            ddcurrentitemedit = txt_ddhost.Text
            If ddsorted = True Then
                ' In sorted mode the edit goes into both arrays, using ddcurrentitem as a display
                ' row and ddsortlink to reach ddhost.
                ddhostsort.Item(ddcurrentitem) = ddcurrentitemedit
                ddhost.Item(ddsortlink.Item(ddcurrentitem)) = ddcurrentitemedit
            End If

            If ddsorted <> True Then
                ddhost.Item(ddcurrentitem) = ddcurrentitemedit
            End If
            lst_ddhosts.Items.Item(ddcurrentitem) = ddcurrentitemedit

        End If
    End Sub


    Private Sub btn_ddadd_Click(sender As System.Object, e As System.EventArgs) Handles btn_ddadd.Click
        If txt_ddhost.Text <> "" Then

            ' ddhost always grows at the end. In sorted mode the list box places the new row
            ' alphabetically, and dd_sort rebuilds the mapping.
            ddhost.Add(txt_ddhost.Text)
            lst_ddhosts.Items.Add(txt_ddhost.Text)
            ddcount = ddcount + 1
            If chk_ddsort.Checked = True Then
                dd_sort()
            End If
            ' Selects row 0 rather than the new host, because in sorted mode the new host's row is
            ' not known here.
            lst_ddhosts.SetSelected(0, True)
            ddcurrentitem = lst_ddhosts.SelectedIndex
            ddline_populate()

            btn_dddelete.Enabled = True
            btn_ddadd.Enabled = False
            btn_ddnew.Enabled = True
            chk_ddsort.Enabled = True
        End If
    End Sub

    Private Sub btn_ddnew_Click(sender As System.Object, e As System.EventArgs) Handles btn_ddnew.Click
        ' Enters new-entry mode. Disabling btn_ddnew stops txt_ddhost_LostFocus from writing the
        ' typed text over the selected host.
        btn_ddnew.Enabled = False
        btn_dddelete.Enabled = False
        btn_ddadd.Enabled = True
        chk_ddsort.Enabled = False
        lst_ddhosts.ClearSelected()
        txt_ddhost.Text = ""
        txt_ddhost.Focus()
    End Sub

    Private Sub btn_dddelete_Click(sender As System.Object, e As System.EventArgs) Handles btn_dddelete.Click
        Dim tdelete As Integer = ddcurrentitem
        If ddcount <> 0 Then
            dddeletecount = dddeletecount + 1
            lst_ddhosts.Items.RemoveAt(tdelete)
            ' ddcount still holds the old count here, so this tests whether the last row was
            ' removed. The previous row is selected if any remain.
            If tdelete = ddcount - 1 Then
                If ddcount > 1 Then
                    lst_ddhosts.SetSelected(tdelete - 1, True)
                End If

            Else
                ' After RemoveAt, the same index holds the following row.
                lst_ddhosts.SetSelected(tdelete, True)
            End If
            If ddsorted = True Then
                ' A display row maps to ddhost only through ddsortlink, so this must run before
                ' dd_sort rebuilds the link.
                ddhost.RemoveAt(ddsortlink.Item(tdelete))
            Else
                ddhost.RemoveAt(tdelete)
            End If
            ddcount = ddcount - 1
            dd_sort()
            If ddcount <> 0 Then
                ddline_populate()
            Else
                txt_ddhost.Text = ""
            End If
        End If

    End Sub


    Private Sub btn_uddconfig_Click(sender As System.Object, e As System.EventArgs) Handles btn_uddconfig.Click
        Dim ttempd As String = ""
        Dim tempd2 As Integer
        ' The line at ddlinestartpos is replaced by every host joined with commas, in the order
        ' currently shown. For example, hosts a and b become "a,b". With no hosts an empty line is
        ' inserted.
        lst_ddconfig.Items.RemoveAt(ddlinestartpos)
        If ddsorted = True Then
            If ddcount > 0 Then
                For tempd2 = 0 To ddcount - 1
                    If tempd2 = 0 Then
                        ttempd = ddhostsort.Item(tempd2)
                    Else
                        ttempd = ttempd + "," + ddhostsort.Item(tempd2)
                    End If
                Next
            End If
            lst_ddconfig.Items.Insert(ddlinestartpos, ttempd)
        Else
            If ddcount > 0 Then
                For tempd2 = 0 To ddcount - 1
                    If tempd2 = 0 Then
                        ttempd = ddhost.Item(tempd2)
                    Else
                        ttempd = ttempd + "," + ddhost.Item(tempd2)
                    End If
                Next
            End If
            lst_ddconfig.Items.Insert(ddlinestartpos, ttempd)
        End If
        Dim pstart As Integer
        Dim upload As String = ""
        For pstart = 0 To lst_ddconfig.Items.Count - 1
            ' Lines are joined with CRLF and no line break follows the last one, so three lines
            ' give "l1\r\nl2\r\nl3".
            If pstart = lst_ddconfig.Items.Count - 1 Then
                upload = upload + lst_ddconfig.Items.Item(pstart)
            Else
                upload = upload + lst_ddconfig.Items.Item(pstart) & vbCrLf
            End If
        Next


        '____Chilkat Code to upload to server dd.conf file
        Dim tft As New Chilkat.Ftp2
        Dim success As Boolean
        success = tft.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
        If success = False Then
            MsgBox("Connection Failed")
            Exit Sub
        End If
        '  Hostname may be an IP address or hostname:
        tft.Hostname = cmb_host.Text
        tft.Username = txt_ftpuser.Text
        tft.Password = txt_ftppass.Text
        ' Port gets the number in txt_ftpport; Val reads an empty or non-numeric box as 0.
        tft.Port = Val(txt_ftpport.Text)
        If chk_pasv.Checked = False Then
            tft.Passive = False
        Else
            tft.Passive = True
        End If

        tft.KeepSessionLog = True
        tft.SetTypeAscii()
        success = tft.Connect()
        ' Logs the session right after connecting, so the log also shows handshakes that later
        ' steps abandon.
        txt_log.AppendText(tft.SessionLog + vbCrLf)
        If (success = False) Then
            tft.Disconnect()
            MsgBox("Connection Failed")
            Exit Sub
        End If
        success = tft.ChangeRemoteDir("/etc")
        If (success = False) Then
            tft.Disconnect()
            MsgBox("Connection Failed")
            Exit Sub
        End If
        Dim remoteFilename As String
        remoteFilename = "ddclient.conf"
        ' Overwrites /etc/ddclient.conf with the text encoded as windows-1252.
        success = tft.PutFileFromTextData(remoteFilename, upload, "windows-1252")
        ' Disconnects before testing the result, so the session is closed on both success and
        ' failure.
        tft.Disconnect()
        If (success = False) Then
            MsgBox("Connection Failed")
            Exit Sub
        End If
        MsgBox("DDclient Config Uploaded !!")

        Dim slog As String
        slog = tft.SessionLog
        txt_log.AppendText(tft.SessionLog + vbCrLf)
    End Sub

    Private Sub btn_sddconfig_Click(sender As System.Object, e As System.EventArgs) Handles btn_sddconfig.Click
        Dim dialog As New SaveFileDialog
        Dim save As String
        dialog.Filter = "conf files (*.conf)|*.conf|All files (*.*)|*.*"
        dialog.FileName = "ddclient.conf"
        dialog.InitialDirectory = "C:\"

        If dialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        save = dialog.FileName

        '____Chilkat Code to download from server dd.conf file
        Dim ftpd As New Chilkat.Ftp2
        Dim success As Boolean
        Dim slog As String
        success = ftpd.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
        If success = False Then
            MsgBox("Connection Failed")
            Exit Sub
        End If
        '  Hostname may be an IP address or hostname:
        ftpd.Hostname = cmb_host.Text
        ftpd.Username = txt_ftpuser.Text
        ftpd.Password = txt_ftppass.Text
        ftpd.Port = Val(txt_ftpport.Text)
        If chk_pasv.Checked = False Then
            ftpd.Passive = False
        Else
            ftpd.Passive = True
        End If

        ftpd.KeepSessionLog = True
        ftpd.SetTypeAscii()
        success = ftpd.Connect()
        If (success = False) Then
            ftpd.Disconnect()
            MsgBox("Connection Failed")
            Exit Sub
        End If
        success = ftpd.ChangeRemoteDir("/etc")
        If (success = False) Then
            ftpd.Disconnect()
            MsgBox("Connection Failed")
            Exit Sub
        End If
        Dim remoteFilename As String
        remoteFilename = "ddclient.conf"
        ' Saves to whatever path the dialog holds when it closes, with ddclient.conf as the
        ' default name.
        success = ftpd.GetFile(remoteFilename, save)
        ftpd.Disconnect()
        If (success = False) Then
            MsgBox("Connection Failed")
            Exit Sub
        End If
        slog = ftpd.SessionLog
        txt_log.AppendText(ftpd.SessionLog + vbCrLf)
        MsgBox("DDclient.conf Saved")
    End Sub
    Private Sub btn_sshddrestart_Click(sender As System.Object, e As System.EventArgs) Handles btn_sshddrestart.Click
        If ssh_exec.Connected = False Then
            ' InvokeThrough = Me raises the component's events on the form's UI thread.
            ssh_exec.InvokeThrough = Me
            ' The credentials and host are set only while disconnected. A changed cmb_host has no
            ' effect on a session that is still open.
            ssh_exec.SSHUser = "root"
            ssh_exec.SSHPassword = "YOUR_SSH_PASSWORD"
            ssh_exec.SSHHost = cmb_host.Text
        End If
        Try
            ssh_exec.Execute("ddclient -force")
            MsgBox("DDclient Restarted")
        Catch ex As IPWorksSSHException
            MessageBox.Show(ex.Message)
        End Try
        ' Runs after the Try, so the session is closed on both success and an IPWorksSSH error.
        ssh_exec.SSHLogoff()

    End Sub

    Private Sub txt_config_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        ' Suppressing every key keeps the box read-only for typing.
        e.SuppressKeyPress = True
    End Sub
#End Region

    Private Sub btn_friendsclinecopy_Click(sender As System.Object, e As System.EventArgs) Handles btn_friendsclinecopy.Click
        If txt_friendscline.Text <> "" Then
            ' Clipboard.SetText rejects an empty string, so an empty box clears the clipboard
            ' instead.
            Clipboard.SetText(txt_friendscline.Text)
        Else
            Clipboard.Clear()
        End If
    End Sub

    Private Sub txt_friendscline_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_friendscline.KeyDown
        e.SuppressKeyPress = True
    End Sub

    Private Sub txt_ftpuser_GotFocus(sender As Object, e As System.EventArgs) Handles txt_ftpuser.GotFocus
        txt_ftpuser.SelectAll()
    End Sub

    Private Sub txt_ftpuser_LostFocus(sender As Object, e As System.EventArgs) Handles txt_ftpuser.LostFocus
        Call host_update()
    End Sub
    Private Sub txt_ftppass_GotFocus(sender As Object, e As System.EventArgs) Handles txt_ftppass.GotFocus
        txt_ftppass.SelectAll()
    End Sub

    Private Sub txt_ftppass_LostFocus(sender As Object, e As System.EventArgs) Handles txt_ftppass.LostFocus
        Call host_update()
    End Sub

    Private Sub txt_portoptional_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_portoptional.KeyPress
        ' Only digits are kept. Backspace (8) and NUL (0) are re-allowed afterwards, so editing
        ' still works.
        If Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(8) Then
            e.Handled = False
        End If
        If e.KeyChar = ChrW(0) Then
            e.Handled = False
        End If
    End Sub

    Private Sub txt_config_KeyDown1(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_config.KeyDown
        e.SuppressKeyPress = True
    End Sub
    Private Sub txt_portoptional_LostFocus(sender As Object, e As System.EventArgs) Handles txt_portoptional.LostFocus
        Call host_update()
    End Sub
    Private Sub txt_portoptional_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_portoptional.TextChanged
        ' Rebuilds the friend line as "C: host port user pass". For example, host h, port 12000,
        ' user u, pass p gives "C: h 12000 u p".
        If Me.lst_flines.Items.Count > 0 Then
            ' fcurrentitem is a display row, so the sorted arrays are read when the list is
            ' sorted.
            If flinesorted = True Then
                txt_friendscline.Text = ("C: " + cmb_host.Text + " " + txt_portoptional.Text + " " + fusersort.Item(fcurrentitem) + " " + fpasssort.Item(fcurrentitem))
            Else
                txt_friendscline.Text = ("C: " + cmb_host.Text + " " + txt_portoptional.Text + " " + fuser.Item(fcurrentitem) + " " + fpass.Item(fcurrentitem))
            End If
        End If
    End Sub
    Private Sub cmb_flineemus_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmb_flineemus.KeyDown
        ' Blocks typing, so only items picked from the list are stored.
        e.SuppressKeyPress = True
    End Sub
    Private Sub cmb_flineemus_LostFocus(sender As Object, e As System.EventArgs) Handles cmb_flineemus.LostFocus
        If Me.lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then

            ' A missing selection compares equal to "" and is stored as "no".
            If cmb_flineemus.SelectedItem = "" Then
                fcurrentitemedit = "no"
            Else
                fcurrentitemedit = CStr(cmb_flineemus.SelectedItem)
            End If
            If flinesorted = True Then
                femussort.Item(fcurrentitem) = fcurrentitemedit
                ' fline_sortlink maps the display row to the unsorted index, keeping femus in step
                ' with femussort.
                femus.Item(fline_sortlink.Item(fcurrentitem)) = fcurrentitemedit
            End If

            If flinesorted <> True Then
                femus.Item(fcurrentitem) = fcurrentitemedit
            End If
        End If
    End Sub
    Private Sub cmb_flineemm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmb_flineemm.KeyDown
        e.SuppressKeyPress = True
    End Sub
    Private Sub cmb_flineemm_LostFocus(sender As Object, e As System.EventArgs) Handles cmb_flineemm.LostFocus
        If Me.lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            If cmb_flineemm.SelectedItem = "" Then
                fcurrentitemedit = "no"
            Else
                fcurrentitemedit = CStr(cmb_flineemm.SelectedItem)
            End If
            If flinesorted = True Then
                femmsort.Item(fcurrentitem) = fcurrentitemedit
                femm.Item(fline_sortlink.Item(fcurrentitem)) = fcurrentitemedit
            End If

            If flinesorted <> True Then
                femm.Item(fcurrentitem) = fcurrentitemedit
            End If
        End If
    End Sub
    Private Sub btn_fenableall_Click(sender As System.Object, e As System.EventArgs) Handles btn_fenableall.Click
        If Me.lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            Dim i As Integer
            Dim c As Integer
            If flinesorted = True Then

                For i = 0 To Me.lst_flines.Items.Count - 1
                    ' Enabled flags are the strings "1" and "0", and both the sorted and unsorted
                    ' arrays are kept equal.
                    fenabledsort.Item(i) = "1"
                    fenabled.Item(fline_sortlink.Item(i)) = "1"
                Next
            End If
            If flinesorted <> True Then
                For c = 0 To Me.lst_flines.Items.Count - 1
                    fenabled.Item(c) = "1"
                Next
            End If
            ' Setting the box fires chk_flinedisabled_CheckedChanged, which writes the same flag
            ' to the current line again.
            chk_flinedisabled.Checked = False
        End If
    End Sub
    Private Sub chk_flinedisabled_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_flinedisabled.CheckedChanged
        If Me.lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            If flinesorted = True Then
                If chk_flinedisabled.Checked = False Then
                    ' An unchecked box means enabled ("1"). In sorted mode both arrays are
                    ' written, the unsorted one through fline_sortlink.
                    fenabledsort.Item(fcurrentitem) = "1"
                    fenabled.Item(fline_sortlink.Item(fcurrentitem)) = "1"
                Else
                    fenabledsort.Item(fcurrentitem) = "0"
                    fenabled.Item(fline_sortlink.Item(fcurrentitem)) = "0"
                End If
            End If
            If flinesorted <> True Then
                If chk_flinedisabled.Checked = False Then
                    fenabled.Item(fcurrentitem) = "1"
                Else
                    fenabled.Item(fcurrentitem) = "0"
                End If
            End If
        End If
    End Sub

    Private Sub btn_fdisableall_Click(sender As System.Object, e As System.EventArgs) Handles btn_fdisableall.Click
        If Me.lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            Dim i As Integer
            Dim c As Integer
            If flinesorted = True Then

                For i = 0 To Me.lst_flines.Items.Count - 1
                    fenabledsort.Item(i) = "0"
                    fenabled.Item(fline_sortlink.Item(i)) = "0"
                Next
            End If
            If flinesorted <> True Then
                For c = 0 To Me.lst_flines.Items.Count - 1
                    fenabled.Item(c) = "0"
                Next
            End If
            chk_flinedisabled.Checked = True
        End If
    End Sub

    Private Sub chk_clinedisabled_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_clinedisabled.CheckedChanged
        If Me.lst_clines.Items.Count > 0 And btn_clinenew.Enabled = True Then
            If clinesorted = True Then
                If chk_clinedisabled.Checked = False Then
                    cenabledsort.Item(ccurrentitem) = "1"
                    ' cline_sortlink maps the display row ccurrentitem to its index in cenabled.
                    cenabled.Item(cline_sortlink.Item(ccurrentitem)) = "1"
                Else
                    cenabledsort.Item(ccurrentitem) = "0"
                    cenabled.Item(cline_sortlink.Item(ccurrentitem)) = "0"
                End If
            End If
            If clinesorted <> True Then
                If chk_clinedisabled.Checked = False Then
                    cenabled.Item(ccurrentitem) = "1"
                Else
                    cenabled.Item(ccurrentitem) = "0"
                End If
            End If
        End If
    End Sub

    Private Sub btn_cdisableall_Click(sender As System.Object, e As System.EventArgs) Handles btn_cdisableall.Click
        If Me.lst_clines.Items.Count > 0 And btn_clinenew.Enabled = True Then
            Dim i As Integer
            Dim c As Integer
            If clinesorted = True Then

                For i = 0 To Me.lst_clines.Items.Count - 1
                    cenabledsort.Item(i) = "0"
                    cenabled.Item(cline_sortlink.Item(i)) = "0"
                Next
            End If
            If clinesorted <> True Then
                For c = 0 To Me.lst_clines.Items.Count - 1
                    cenabled.Item(c) = "0"
                Next
            End If
            ' Fires chk_clinedisabled_CheckedChanged, which writes "0" to the current line again.
            chk_clinedisabled.Checked = True
        End If
    End Sub

    Private Sub btn_cenableall_Click(sender As System.Object, e As System.EventArgs) Handles btn_cenableall.Click
        If Me.lst_clines.Items.Count > 0 And btn_clinenew.Enabled = True Then
            Dim i As Integer
            Dim c As Integer
            If clinesorted = True Then

                For i = 0 To Me.lst_clines.Items.Count - 1
                    cenabledsort.Item(i) = "1"
                    cenabled.Item(cline_sortlink.Item(i)) = "1"
                Next
            End If
            If clinesorted <> True Then
                For c = 0 To Me.lst_clines.Items.Count - 1
                    cenabled.Item(c) = "1"
                Next
            End If
            chk_clinedisabled.Checked = False
        End If
    End Sub

    Private Sub btn_copydefaultfilter_Click(sender As System.Object, e As System.EventArgs) Handles btn_copydefaultfilter.Click
        If txt_defaultfilter.Text <> "" Then
            Clipboard.SetText(txt_defaultfilter.Text)
        Else
            Clipboard.Clear()
        End If
    End Sub

    Private Sub txt_defaultfilter_LostFocus(sender As Object, e As System.EventArgs) Handles txt_defaultfilter.LostFocus
        ' Saved on each focus loss, so the filter text persists across runs.
        My.Settings.defaultfilter = txt_defaultfilter.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_clip1_LostFocus(sender As Object, e As System.EventArgs) Handles txt_clip1.LostFocus
        My.Settings.clip1 = txt_clip1.Text
        My.Settings.Save()
    End Sub
End Class
