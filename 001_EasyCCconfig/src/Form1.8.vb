Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'subscripts
    'public vars
    'ftps
    'cams

    Friend WithEvents txt_host As System.Windows.Forms.TextBox

#Region "SSH stuff"
    'http://www.chilkatsoft.com/upload_ftp_vbnet.asp
    Private Sub btn_sddconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_sddconfig.Click
        'none server specific
        dim dialog as new SaveFileDialog 
        dialog.Filter = "conf files (*.conf)|*.conf|All files (*.*)|*.*" 
        dialog.FileName = "ddclient.conf" 
        dialog.InitialDirectory = "C:\"
        If dialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        Dim perm as string = dialog.FileName

        Dim ftp As New Chilkat.Ftp2
        'unlock
        Dim success As Boolean
        Dim remoteFilename As String
        Dim localFilename As string
        success = ftp.UnlockComponent("CHILKAT_UNLOCK_CODE")
        If (success = False) Then
            MsgBox("Connection Failed")
            Exit Sub
        End If
        'connect
        ftp.Hostname = txt_host.Text
        ftp.Username = txt_ftpuser.Text
        ftp.Password = txt_ftppass.Text

        ' Passive mode follows the checkbox, which chk_pasv_Click stores in the settings as "1" or
        ' "0".
        If chk_pasv.Checked = False Then
            ftp.Passive = false
        Else 
            ftp.Passive = true 
        End If 

        ftp.KeepSessionLog = True
        ' ASCII mode is set before Connect, so line endings in the text file are converted on
        ' download.
        ftp.SetTypeAscii()
        success = ftp.Connect()
        ' Every failed step shows the same message and returns at once.
        If (success = False) Then
            MsgBox("Connection Failed")
            Exit Sub
        End If
        ' ddclient.conf is fetched from the remote /etc directory.
        success = ftp.ChangeRemoteDir("/etc")
        If (success = False) Then
            MsgBox("Connection Failed")
            Exit Sub
        End If

        'download

        remoteFilename = "ddclient.conf"
        localFilename = perm

        success = ftp.GetFile(remoteFilename,localFilename)
        If (success = False) Then
            MsgBox("Connection Failed")
            Exit Sub
        End If
        'disconnect 
        ftp.Disconnect()
        
        ' The session log is read after Disconnect, so it also covers the download.
        Dim sessionLogFilename As string = ftp.SessionLog

        txt_log.AppendText(ftp.SessionLog + vbcrlf )
        MsgBox("DDclient.conf Saved")
    End Sub
    
    Private Sub btn_sshddrestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_sshddrestart.Click
        ' Credentials and host are set only when there is no open session. An open session keeps
        ' its earlier host.
        If ssh_exec.Connected = false Then
            ' Makes the component raise its events through the form.
            ssh_exec.InvokeThrough = Me
            ssh_exec.SSHUser = "root"
            ssh_exec.SSHPassword = "SSH_PASSWORD_PLACEHOLDER"
            ssh_exec.SSHHost = txt_host.Text
        End If
        Try
            ssh_exec.Execute("ddclient -force")
            MsgBox ("DDclient Restarted")
        Catch ex as nsoftware.IPWorksSSH.IPWorksSSHException
            MessageBox.Show(ex.Message)
        End Try
        ' Runs after success and after an IPWorksSSHException. Any other exception type skips it.
        ssh_exec.SSHLogoff
    End Sub

#End Region
    Private Sub txt_config_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    Private Sub btn_friendsclinecopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_friendsclinecopy.Click
        ' Clipboard.SetText throws on an empty string, so the clipboard is cleared instead.
        If txt_friendscline.Text <> "" Then
            Clipboard.SetText(txt_friendscline.Text)
        Else
            Clipboard.Clear()
        End If
    End Sub

    Private Sub txt_friendscline_KeyDown(ByVal sender as system.object, ByVal e as system.windows.forms.keyeventargs) Handles txt_friendscline.KeyDown
        ' Suppressing every key blocks typed edits, so the line only changes through code.
        e.SuppressKeyPress = true
    End Sub

    Private Sub txt_ftpuser_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ftpuser.LostFocus
        ' Each settings field is saved as soon as its box loses focus, not when the form closes.
        My.Settings.ftpuser = txt_ftpuser.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_ftppass_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ftppass.LostFocus
        My.Settings.ftppass = txt_ftppass.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_ftppass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ftppass.TextChanged

    End Sub

    Private Sub txt_portoptional_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_portoptional.KeyPress

        ' Blocks every non-digit, then lets Backspace and Chr(0) through again. The later checks
        ' must stay after this one, or they would be overridden.
        If Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If

        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = False
        End If
        If e.KeyChar = Chr(0) Then
            e.Handled = False
        End If

    End Sub

    Private Sub txt_config_KeyDown1(ByVal sender as system.object, ByVal e as system.windows.forms.keyeventargs) Handles txt_config.KeyDown
        ' Blocks typed edits. txt_config is rebuilt from lst_config when saving.
        e.SuppressKeyPress = true
    End Sub

    Private Sub txt_portoptional_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_portoptional.LostFocus
        My.Settings.portoptional = txt_portoptional.Text
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Rebuilds the shared connection line as "C: host port user pass" on every keystroke. With
    ''' host "myhost", port "12000", user "bob" and password "abc", it gives "C: myhost 12000 bob
    ''' abc". fcurrentitem must be a valid index into whichever array set matches flinesorted.
    ''' </summary>
    Private Sub txt_portoptional_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_portoptional.TextChanged
        'dynamic C line gen
        If lst_flines.Items.Count > 0 Then
            ' flinesorted holds "True" or "False" as text (written with CStr), so CBool turns it
            ' back into a flag. When it is true, the *sort arrays follow list order and the plain
            ' arrays do not.
            If CBool(flinesorted) Then
                txt_friendscline.text = "C: " + txt_host.Text+" "+txt_portoptional.Text+" "+fusersort(fcurrentitem)+ " " +fpasssort(fcurrentitem)
            Else
                txt_friendscline.text = "C: " + txt_host.Text+" "+txt_portoptional.Text+" "+fuser(fcurrentitem)+ " " +fpass(fcurrentitem)
            End If
        End If
    End Sub

    Private Sub cmb_flineemus_KeyDown(ByVal sender as system.object, ByVal e as system.windows.forms.keyeventargs) Handles cmb_flineemus.KeyDown
        e.SuppressKeyPress = true
    End Sub

    Private Sub cmb_flineemus_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_flineemus.LostFocus
        ' Edits apply only when lines are loaded and btn_flinenew is enabled. Otherwise
        ' fcurrentitem may not point at a real line.
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled Then
            ' An empty choice is stored as "no", so the field always has a value when it is
            ' written back.
            If cmb_flineemus.SelectedItem = "" Then
                fcurrentitemedit = "no"
            Else
                fcurrentitemedit = cmb_flineemus.SelectedItem
            End If
            ' In sorted mode an edit must land in two places: the sorted array at the list
            ' position, and the original array at the index fline_sortlink maps it to. Writing
            ' only one would let the next sort or save bring back the old value.
            If CBool(flinesorted) Then
                femussort.Item(fcurrentitem) = fcurrentitemedit
                femus.Item(fline_sortlink.Item(fcurrentitem))= fcurrentitemedit
            End If
            If Not CBool(flinesorted) Then
                femus.Item(fcurrentitem) = fcurrentitemedit
            End If
        End If
    End Sub

    Private Sub cmb_flineemm_KeyDown(ByVal sender as system.object, ByVal e as system.windows.forms.keyeventargs) Handles cmb_flineemm.KeyDown
        e.SuppressKeyPress = true
    End Sub

    Private Sub cmb_flineemm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_flineemm.LostFocus
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled Then
            If cmb_flineemm.SelectedItem = "" Then
                fcurrentitemedit = "no"
            Else
                fcurrentitemedit = cmb_flineemm.SelectedItem
            End If
            If CBool(flinesorted) Then
                femmsort.Item(fcurrentitem) = fcurrentitemedit
                femm.Item(fline_sortlink.Item(fcurrentitem))= fcurrentitemedit
            End If
            If Not CBool(flinesorted) Then
                femm.Item(fcurrentitem) = fcurrentitemedit
            End If
        End If
    End Sub

    Private Sub btn_fenableall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_fenableall.Click
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled Then

            If CBool(flinesorted) Then
                ' Loops over the list count, so the sorted and original arrays must be at least
                ' that long.
                For i As Integer = 0 To lst_flines.Items.Count - 1
                    fenabledsort(i)= "1"
                    fenabled(fline_sortlink(i)) = "1"
                Next
            End If

            If Not CBool(flinesorted) Then
                For i As Integer = 0 To lst_flines.Items.Count - 1
                    fenabled(i)= "1"
                Next
            End If

            ' Setting the box raises chk_flinedisabled_CheckedChanged, which writes the current
            ' item again with the same "1". If the box was already clear, no event fires.
            chk_flinedisabled.Checked = False

        End If
    End Sub

    Private Sub chk_flinedisabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_flinedisabled.CheckedChanged

        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled Then

            If CBool(flinesorted) Then
                If chk_flinedisabled.Checked = False Then
                    fenabledsort(fcurrentitem)= "1"
                    fenabled(fline_sortlink(fcurrentitem)) = "1"
                Else
                    fenabledsort(fcurrentitem)= "0"
                    fenabled(fline_sortlink(fcurrentitem))= "0"
                End If
            End If

            If Not CBool(flinesorted) Then
                If chk_flinedisabled.Checked = False Then
                    fenabled(fcurrentitem) = "1"
                Else
                    fenabled(fcurrentitem)= "0"
                End If
            End If

        End If
    End Sub

    Private Sub btn_fdisableall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_fdisableall.Click
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled Then

            If CBool(flinesorted) Then
                For i As Integer = 0 To lst_flines.Items.Count - 1
                    fenabledsort(i)= "0"
                    fenabled(fline_sortlink(i)) = "0"
                Next
            End If

            If Not CBool(flinesorted) Then
                For i As Integer = 0 To lst_flines.Items.Count - 1
                    fenabled(i)= "0"
                Next
            End If

            ' Setting the box raises chk_flinedisabled_CheckedChanged, which rewrites the current
            ' item as "0".
            chk_flinedisabled.Checked = True

        End If
    End Sub

    Private Sub chk_clinedisabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_clinedisabled.CheckedChanged

        If lst_clines.Items.Count > 0 And btn_clinenew.Enabled Then

            If CBool(clinesorted) Then
                If chk_clinedisabled.Checked = False Then
                    cenabledsort(ccurrentitem)= "1"
                    cenabled(cline_sortlink(ccurrentitem)) = "1"
                Else
                    cenabledsort(ccurrentitem)= "0"
                    cenabled(cline_sortlink(ccurrentitem))= "0"
                End If
            End If

            If Not CBool(clinesorted) Then
                If chk_clinedisabled.Checked = False Then
                    cenabled(ccurrentitem) = "1"
                Else
                    cenabled(ccurrentitem)= "0"
                End If
            End If

        End If
    End Sub

    Private Sub chk_cdisableall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_cdisableall.Click
        If lst_clines.Items.Count > 0 And btn_clinenew.Enabled Then

            If CBool(clinesorted) Then
                For i As Integer = 0 To lst_clines.Items.Count - 1
                    cenabledsort(i)= "0"
                    cenabled(cline_sortlink(i)) = "0"
                Next
            End If

            If Not CBool(clinesorted) Then
                For i As Integer = 0 To lst_clines.Items.Count - 1
                    cenabled(i)= "0"
                Next
            End If

            chk_clinedisabled.Checked = True

        End If
    End Sub

    Private Sub btn_cenableall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_cenableall.Click
        If lst_clines.Items.Count > 0 And btn_clinenew.Enabled Then

            If CBool(clinesorted) Then
                For i As Integer = 0 To lst_clines.Items.Count - 1
                    cenabledsort(i)= "1"
                    cenabled(cline_sortlink(i)) = "1"
                Next
            End If

            If Not CBool(clinesorted) Then
                For i As Integer = 0 To lst_clines.Items.Count - 1
                    cenabled(i)= "1"
                Next
            End If

            chk_clinedisabled.Checked = False

        End If
    End Sub

    Private Sub btn_copydefaultfilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_copydefaultfilter.Click
        ' Same empty-string guard as the connection-line copy.
        If txt_defaultfilter.Text <> "" Then
            Clipboard.SetText(txt_defaultfilter.Text)
        Else
            Clipboard.Clear()
        End If
    End Sub

    Private Sub txt_defaultfilter_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_defaultfilter.LostFocus
        My.Settings.defaultfilter = txt_defaultfilter.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_clip1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_clip1.LostFocus
        My.Settings.clip1 = txt_clip1.Text
        My.Settings.Save()
    End Sub

    Private Sub btn_clip1paste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_clip1paste.Click
        txt_clip1.Text = Clipboard.GetText
    End Sub

    Private Sub btn_generatepass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_generatepass.Click
        txt_flinepass.Text = GeneratePassword(8)
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled Then
            fcurrentitemedit = txt_flinepass.Text
            ' Spaces are stripped because the C line and the config line are split on spaces.
            fcurrentitemedit = fcurrentitemedit.replace(" ", "")
            txt_flinepass.Text = fcurrentitemedit
            If CBool(flinesorted) Then
                fpasssort.Item(fcurrentitem) = fcurrentitemedit
                fpass.Item(fline_sortlink.Item(fcurrentitem))= fcurrentitemedit
                ' This check always holds here, since the outer If already requires
                ' btn_flinenew.Enabled.
                If btn_flinenew.Enabled Then
                    txt_friendscline.text = "C: " + txt_host.Text+" "+txt_portoptional.Text+" "+fusersort(fcurrentitem)+ " " +fpasssort(fcurrentitem)
                End If
            End If
            If Not CBool(flinesorted) Then
                fpass.Item(fcurrentitem) = fcurrentitemedit
                If btn_flinenew.Enabled Then
                    txt_friendscline.text = "C: " + txt_host.Text+" "+txt_portoptional.Text+" "+fuser(fcurrentitem)+ " " +fpass(fcurrentitem)
                End If
            End If
        End If
    End Sub

    Private Sub txt_flineexclude_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_flineexclude.LostFocus
        ' Keeps the untrimmed text before the box is trimmed.
        spacecutter = txt_flineexclude.Text
        txt_flineexclude.Text = Trim(txt_flineexclude.Text)
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled Then
            fcurrentitemedit = txt_flineexclude.Text
            If txt_flineexclude.Text <> "" Then
                fcurrentitemedit = txt_flineexclude.Text
            Else
                ' An empty exclude field is stored as "None" rather than as an empty string.
                fcurrentitemedit = "None"
            End If
            If CBool(flinesorted) Then
                fexcludesort.Item(fcurrentitem) = fcurrentitemedit
                fexclude.Item(fline_sortlink.Item(fcurrentitem))= fcurrentitemedit
            End If
            If Not CBool(flinesorted) Then
                fexclude.Item(fcurrentitem) = fcurrentitemedit
            End If
        End If
    End Sub

    Private Sub btn_exclude_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_exclude.Click
        exclude.Visible = True
    End Sub

    Private Sub btn_ocamcfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ocamcfg.Click
        dim dialog as new OpenFileDialog 
        dialog.Filter = "CFG files (*.cfg)|*.cfg|All files (*.*)|*.*" 
        dialog.FileName = "CCcam.cfg" 
        dialog.InitialDirectory = "C:\"
        DialogResult = dialog.ShowDialog()
        Dim perm as string = dialog.FileName
        If DialogResult <> Windows.Forms.DialogResult.Cancel Then
            ' Sort state is cleared before fullreset and text_to_listbox, so the file is parsed
            ' into unsorted arrays and the lists keep file order.
            flinesorted = CStr(False)
            clinesorted = CStr(False)
            chk_flinesort.Checked = False
            chk_clinesort.Checked = False
            lst_flines.Sorted = False
            lst_clines.Sorted = False
            chk_flinedisabled.Checked = False
            chk_clinedisabled.Checked = False

            fullreset

            ' Reads the whole file at once. The parse below works from txt_config, not from the
            ' file.
            fileReader = My.Computer.FileSystem.ReadAllText(perm)
            lst_flines.Items.Clear
            lst_clines.Items.Clear
            lst_config.Items.Clear
            txt_config.Clear
            txt_config.AppendText(txt_config.Text + fileReader)
            text_to_listbox
            ' Marks that a config has been loaded.
            getcfgsuccess = 1
        End If
    End Sub

    Private Sub btn_scamcfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_scamcfg.Click
        dim dialog as new SaveFileDialog 
        dialog.Filter = "CFG files (*.cfg)|*.cfg|All files (*.*)|*.*" 
        dialog.FileName = "CCcam.cfg" 
        dialog.InitialDirectory = "C:\"
        DialogResult = dialog.ShowDialog()
        Dim perm as string = dialog.FileName
        If DialogResult <> DialogResult.Cancel Then
            Me.SuspendLayout

            ' Saves the selected indexes before flinesave and text_to_listbox rebuild the lists,
            ' which clears the selection. They are restored after the reparse.
            If lst_flines.SelectedIndex <> "-1" And lst_flines.Items.Count > 0 Then
                fcurrentitem = lst_flines.SelectedIndex
                flineremembersel = lst_flines.SelectedIndex
                fuploadremembersel = lst_flines.SelectedIndex
            End If
            If lst_clines.SelectedIndex <> "-1" And lst_clines.Items.Count > 0 Then
                ccurrentitem = lst_clines.SelectedIndex
                clineremembersel = lst_clines.SelectedIndex
                cuploadremembersel = lst_clines.SelectedIndex
            End If

            lst_flines.BeginUpdate
            lst_clines.BeginUpdate

            ' Pushes the edited line arrays back into lst_config before the text is rebuilt from
            ' it.
            flinesave

            ' Parsing must run unsorted, so sorting is turned off here and turned back on below
            ' from the checkboxes.
            flinesorted = CStr(False)
            clinesorted = CStr(False)

            ''''''''''''''''''''''
            'this dumps all listbox lines into individual lines in a var and reapplies the modified one back to the var without heaving an extra bracket at the end
            Dim writebuffer As String = ""
            txt_config.Clear()
            For i As Integer = 0 To lst_config.Items.Count - 1
                ' Lines are joined with CRLF, and no line break follows the last one. With two
                ' lines "a" and "b", the result is "a" + CRLF + "b".
                If i = lst_config.Items.Count - 1 Then
                    writebuffer += lst_config.Items(i)
                Else
                    writebuffer = writebuffer + lst_config.Items(i) & vbcrlf
                End If
            Next
            txt_config.Text = writebuffer
            ''''''''''''''''''''''

            text_to_listbox

            If chk_flinesort.Checked Then
                flinesorted = CStr(True)
                flinesorton
            Else
                flinesorted = CStr(False)
            End If
            If chk_clinesort.Checked Then
                clinesorted = CStr(True)
                clinesorton
            Else
                clinesorted = CStr(False)
            End If

            If lst_flines.SelectedIndex <> "-1" And lst_flines.Items.Count > 0 Then 
                ' Restores the saved index. This assumes the reparse produced the same number of
                ' lines in the same order.
                lst_flines.SelectedIndex = fuploadremembersel
            End If
            If lst_clines.SelectedIndex <> "-1" And lst_clines.Items.Count > 0 Then
                lst_clines.SelectedIndex = cuploadremembersel
            End If

            If lst_flines.SelectedIndex <> "-1" And lst_flines.Items.Count > 0 Then
                line_populate("F")
            End If
            If lst_clines.SelectedIndex <> "-1" And lst_clines.Items.Count > 0 Then
                line_populate("C")
            End If

            ' The file is written only after the reparse, from txt_config, and any existing file
            ' at that path is replaced.
            My.Computer.FileSystem.WriteAllText(perm, txt_config.Text, False)

            ' A SelectedIndex of -1 is copied as is when nothing is selected.
            fcurrentitem = lst_flines.SelectedIndex
            ccurrentitem = lst_clines.SelectedIndex
            lst_flines.EndUpdate
            lst_clines.EndUpdate
            Me.ResumeLayout
        End If
    End Sub

    Private Sub btn_exit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_exit.Click
        End
    End Sub

    Private Sub txt_host_TextChanged(ByVal sender as system.object, ByVal e as system.eventargs) Handles txt_host.TextChanged

    End Sub

    Private Sub txt_path_LostFocus(ByVal sender as system.object, ByVal e as system.eventargs) Handles txt_path.LostFocus
        my.settings.ftppath = txt_path.text
        my.settings.save
    End Sub

    Private Sub chk_pasv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_pasv.Click
        If chk_pasv.Checked Then
            my.settings.ftppasv = "1"
            my.settings.save
        Else
            my.settings.ftppasv = "0"
            my.settings.save
        End If
    End Sub

End Class
