Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub btn_ucamcfg_Click(sender As System.Object, e As System.EventArgs) Handles btn_ucamcfg.Click
        txt_log.Clear()
        txt_ssh.Clear()
        If (lst_flines.SelectedIndex <> "-1") And (lst_flines.Items.Count > 0) Then
            fcurrentitem = lst_flines.SelectedIndex
            flineremembersel = lst_flines.SelectedIndex
            fuploadremembersel = lst_flines.SelectedIndex
        End If
        If (lst_clines.SelectedIndex <> "-1") And (lst_clines.Items.Count > 0) Then
            ccurrentitem = lst_clines.SelectedIndex
            clineremembersel = lst_clines.SelectedIndex
            cuploadremembersel = lst_clines.SelectedIndex

        End If

        lst_flines.BeginUpdate()
        lst_clines.BeginUpdate()
        flinesave()
        flinesorted = False
        clinesorted = False

        Dim pconfig As String = ""
        Dim xtmp As Integer
        txt_config.Clear()
        For xtmp = 0 To lst_config.Items.Count - 1
            If xtmp = lst_config.Items.Count - 1 Then
                pconfig += lst_config.Items(xtmp)
            Else
                pconfig = pconfig + lst_config.Items(xtmp) & vbCrLf
            End If
        Next

        Application.DoEvents()

        txt_config.Text = pconfig
        text_to_listbox()
        If chk_flinesort.Checked = True Then
            flinesorted = True
            flinesorton()
        Else
            flinesorted = False
        End If
        If chk_clinesort.Checked = True Then
            clinesorted = True
            clinesorton()
        Else
            clinesorted = False
        End If

        If (lst_flines.SelectedIndex <> "-1") And (lst_flines.Items.Count > 0) Then
            lst_flines.SelectedIndex = fuploadremembersel
        End If
        If (lst_clines.SelectedIndex <> "-1") And (lst_clines.Items.Count > 0) Then
            lst_clines.SelectedIndex = cuploadremembersel
        End If
        If (lst_flines.SelectedIndex <> "-1") And (lst_flines.Items.Count > 0) Then
            line_populate("F")
        End If
        If (lst_clines.SelectedIndex <> "-1") And (lst_clines.Items.Count > 0) Then
            line_populate("C")
        End If
        lst_flines.EndUpdate()
        lst_clines.EndUpdate()

        Dim wdbool As Boolean
        Dim wdlong As Long
        Dim wdstr As String

        Dim ftp As New Chilkat.Ftp2()

        'check validity 
        Dim success As Boolean = ftp.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
        If (success = False) Then
            MsgBox("Connection Failed")
            wdlong = "0"
            Exit Sub
        Else
            'The number of milliseconds to wait for a response to a request.
            '(A value of 5000 milliseconds indicates 5 seconds.
            '(The default IdleTimeoutMs is 10000 (10 seconds)).

            ftp.IdleTimeoutMs = 5000

            ftp.ConnectTimeout = 4
            'Connect and login to the FTP server.
            ftp.Hostname = cmb_host.Text
            ftp.Username = txt_ftpuser.Text
            ftp.Password = txt_ftppass.Text
            ftp.Port = Val(txt_ftpport.Text)

            If chk_pasv.Checked = False Then
                ftp.Passive = False
            Else
                ftp.Passive = True
            End If
        End If

        ftp.KeepSessionLog = True
        'The remote file is a text file, so set the transfer mode
        'to ASCII text. (FTP supports ASCII and binary)
        ftp.SetTypeAscii()

        wdbool = ftp.Connect()
        '  Append to the log string
        txt_log.AppendText(ftp.SessionLog + vbCrLf)
        If (wdbool = False) Then
            wdlong = ftp.ConnectFailReason
            If (wdlong = "301") Then
                MsgBox("Incorrect Login")
                ftp.Disconnect()
                wdlong = "0"
                wdstr = ftp.SessionLog
                '  Append to the log string
                txt_log.AppendText(ftp.SessionLog + vbCrLf)
                fcurrentitem = lst_flines.SelectedIndex
                ccurrentitem = lst_clines.SelectedIndex

                Exit Sub
            Else
                MsgBox("Connection Failed")
                wdlong = "0"
                wdstr = ftp.SessionLog
                '  Append to the log string
                txt_log.AppendText(ftp.SessionLog + vbCrLf)
                fcurrentitem = lst_flines.SelectedIndex
                ccurrentitem = lst_clines.SelectedIndex
                Exit Sub
            End If
        End If
        wdbool = ftp.ChangeRemoteDir(txt_path.Text)
        If (wdbool = False) Then
            ftp.Disconnect()
            MsgBox("Connection Failed")
            wdlong = "0"
            Exit Sub
        End If
        'Upload the file.
        Dim remoteFilename As String
        remoteFilename = "CCcam.cfg"

        wdbool = ftp.PutFileFromTextData(remoteFilename, pconfig, "windows-1252")
        wdlong = ftp.ConnectFailReason

        If (wdbool = False) Then
            ftp.Disconnect()
            MsgBox("Upload Failed - possible permissions issue")
            wdlong = "0"
            Exit Sub
        Else
            MsgBox("CCcam Config Uploaded !!")

        End If
        ftp.Disconnect()

        If InStr(txt_config.Text, "ChilkatLog:") <> 0 Then
            MsgBox("Connection Failed")
        End If

        wdstr = ftp.SessionLog
        '  Append to the log string
        txt_log.AppendText(ftp.SessionLog + vbCrLf)
        fcurrentitem = lst_flines.SelectedIndex
        ccurrentitem = lst_clines.SelectedIndex
    End Sub
    Private Sub btn_bcamcfg_Click(sender As System.Object, e As System.EventArgs) Handles btn_bcamcfg.Click
        Dim dialog As New SaveFileDialog

        Dim wdbool As Boolean
        Dim wdlong As Long
        Dim wdstr As String
        'set the dialog options
        dialog.Filter = "CFG files (*.cfg)|*.cfg|All files (*.*)|*.*"
        dialog.FileName = "CCcam.cfg"
        dialog.InitialDirectory = "C:\"
        'display the save dialog
        DialogResult = dialog.ShowDialog()

        'check the result
        If DialogResult <> vbCancel Then
            Dim locl1 As String = dialog.FileName
            Dim ftp As New Chilkat.Ftp2()

            'check validity 
            Dim success As Boolean = ftp.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
            If (success = False) Then
                MsgBox("Connection Failed")
                wdlong = "0"
                Exit Sub
            End If

            ftp.ConnectTimeout = 4
            'Connect and login to the FTP server.
            ftp.Hostname = cmb_host.Text
            ftp.Username = txt_ftpuser.Text
            ftp.Password = txt_ftppass.Text
            ftp.Port = Val(txt_ftpport.Text)

            If chk_pasv.Checked = False Then
                ftp.Passive = False
            Else
                ftp.Passive = True
            End If


            ftp.KeepSessionLog = True
            'The remote file is a text file, so set the transfer mode
            'to ASCII text. (FTP supports ASCII and binary)

            ftp.SetTypeAscii()

            wdbool = ftp.Connect()
            wdlong = ftp.ConnectFailReason

            If (wdbool = False) Then

                If (wdlong = "301") Then
                    MsgBox("Incorrect Login")
                    wdlong = "0"

                    Exit Sub
                Else
                    MsgBox("Connection Failed")
                    wdlong = "0"

                    Exit Sub
                End If
            End If

            wdbool = ftp.ChangeRemoteDir(txt_path.Text)

            If (wdbool = False) Then
                ftp.Disconnect()
                MsgBox("Connection Failed")
                wdlong = "0"
                Exit Sub
            End If
            'Download the file.
            Dim remoteFilename As String
            remoteFilename = "CCcam.cfg"

            wdbool = ftp.GetFile(remoteFilename, locl1)
            If (wdbool = False) Then
                MsgBox("Connection Failed")
                wdlong = "0"

            Else
                ftp.Disconnect()
                MsgBox("CCcam.cfg Saved")
                Exit Sub
            End If

            ftp.Disconnect()
            If InStr(txt_config.Text, "ChilkatLog:") <> 0 Then
                MsgBox("Connection Failed")
            End If

            wdstr = ftp.SessionLog
            '  Append to the log string
            txt_log.AppendText(ftp.SessionLog + vbCrLf)
        End If
    End Sub
    Private Sub btn_sshccrestart_Click(sender As System.Object, e As System.EventArgs) Handles btn_sshccrestart.Click
        If (ssh_exec.Connected = False) Then
            ssh_exec.InvokeThrough = Me
            ssh_exec.SSHUser = "root"
            ssh_exec.SSHPassword = "YOUR_SSH_PASSWORD"
            ssh_exec.SSHHost = cmb_host.Text
        End If
        Try
            ssh_exec.Execute("cccam restart")
            MsgBox("CCcam Restarted")
        Catch ex As nsoftware.IPWorksSSH.IPWorksSSHException
            MessageBox.Show(ex.Message)
        End Try
        ssh_exec.SSHLogoff()

    End Sub

    Private Sub ssh_exec_OnSSHServerAuthentication(ByVal sender As Object, ByVal e As nsoftware.IPWorksSSH.SexecSSHServerAuthenticationEventArgs) Handles ssh_exec.OnSSHServerAuthentication
        ' THIS EVENT FIRES TO VALIDATE THE SSH HOST
        ' The first key a host shows is kept as a known-hosts line "host algorithm key"; from then
        ' on only that key is accepted for that host, and any other is rejected.
        Dim hostkey As String = ssh_exec.SSHHost & " " & e.KeyAlgorithm & " " & Convert.ToBase64String(e.HostKeyB)
        If My.Settings.sshhostkeys Is Nothing Then
            My.Settings.sshhostkeys = New ArrayList
        End If
        For Each known As String In My.Settings.sshhostkeys
            If known.StartsWith(ssh_exec.SSHHost & " ") Then
                e.Accept = (known = hostkey)
                Exit Sub
            End If
        Next
        My.Settings.sshhostkeys.Add(hostkey)
        My.Settings.Save()
        e.Accept = True
    End Sub

    Private Sub ssh_exec_OnStdout(ByVal sender As Object, ByVal e As nsoftware.IPWorksSSH.SexecStdoutEventArgs) Handles ssh_exec.OnStdout
        txt_ssh.AppendText(e.Text.Replace(vbLf, Environment.NewLine))
    End Sub
    Private Sub ddline_search()
        Dim ddn As Integer
        Dim ddstring As String = ""
        Dim ddstring2 As String = ""
        Dim ddstartpos As Integer = 0


        ddlinextmp2 = ddconfigcount - 1

        ddxtmp2 = ddconfigcount - 1
        For ddlinextmp = 0 To ddlinextmp2
            ddlinetmpstring = lst_ddconfig.Items(ddlinextmp)

            ' The host line follows the password line, so a password line that ends the file has none.
            If InStr(ddlinetmpstring, "password='") And ddlinextmp < ddlinextmp2 Then
                ddlinextmp += 1
                ddlinetmpstring = lst_ddconfig.Items(ddlinextmp)

                ddlinestartpos = ddlinextmp

                While InStr(ddlinetmpstring, ",")
                    ddn = InStr(ddlinetmpstring, ",")
                    ddstring = ddlinetmpstring.Substring(ddstartpos, (ddn - 1))
                    ddlinetmpstring = ddlinetmpstring.Substring(ddn)

                    ddhost.Add(ddstring)

                    ddcount += 1
                    lst_ddhosts.Items.Add(ddstring)
                End While
                ddhost.Add(ddlinetmpstring)
                ddcount += 1
                lst_ddhosts.Items.Add(ddlinetmpstring)
            End If

            If ddcount > 0 Then
                lst_ddhosts.SetSelected(0, True)
            End If
        Next
    End Sub
    Private Sub cmd_ddclientget_Click(sender As System.Object, e As System.EventArgs) Handles cmd_ddclientget.Click

        ddsorted = False
        chk_ddsort.Checked = False

        ddfullreset()

        If cmb_host.Text = "" Then
            MsgBox("Please enter Server address")
        Else
            txt_log.Clear()
            get_ddconfig()
            ddtext_to_listbox()
        End If

    End Sub
    Private Sub get_ddconfig()
        Dim wdbool As Boolean
        Dim wdstr As String
        txt_ddconfig.Clear()
        Dim FileContents As String

        Dim ftp As New Chilkat.Ftp2()

        'check validity 
        Dim success As Boolean = ftp.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
        If (success = False) Then
            MsgBox("Connection Failed")
            Exit Sub
        End If

        ftp.Hostname = cmb_host.Text
        ftp.Username = txt_ftpuser.Text
        ftp.Password = txt_ftppass.Text
        ftp.Port = Val(txt_ftpport.Text)


        If chk_pasv.Checked = False Then
            ftp.Passive = False
        Else
            ftp.Passive = True
        End If


        ftp.KeepSessionLog = True
        'The remote file is a text file, so set the transfer mode
        'to ASCII text. (FTP supports ASCII and binary)

        ftp.SetTypeAscii()
        'Connect and login to the FTP server.

        wdbool = ftp.Connect()
        txt_log.AppendText(ftp.SessionLog + vbCrLf)
        If (wdbool = False) Then

            MsgBox("Connection Failed")
            Exit Sub
        End If
        wdbool = ftp.ChangeRemoteDir("/etc")
        If (wdbool = False) Then
            ftp.Disconnect()
            MsgBox("Connection Failed")
            Exit Sub
        End If
        'Download the file.
        Dim remoteFilename As String
        remoteFilename = "ddclient.conf"

        FileContents = ftp.GetRemoteFileTextData(remoteFilename)
        txt_ddconfig.Clear()
        If (FileContents = Nothing) Then
            txt_ddconfig.AppendText(txt_ddconfig.Text + ftp.LastErrorText)
        Else
            txt_ddconfig.AppendText(txt_ddconfig.Text + FileContents)
        End If

        ftp.Disconnect()


        wdstr = ftp.SessionLog
        '  Append to the log string
        txt_log.AppendText(ftp.SessionLog + vbCrLf)
    End Sub
    Private Sub ddfullreset()

        ddcount = 0
        ddxtmp = 0
        ddxtmp2 = 0
        ddlinextmp = 0
        ddlinextmp2 = 0
        dd_sortlink.Clear()
        ddaddcount = 0
        ddconfigcount = 0
        ddcurrentitem = 0
        ddcurrentitemedit = ""
        dddeletecount = 0
        ddhost.Clear()
        ddhostsort.Clear()
        ddlinesorted = 0
        ddlinestartpos = 0
        ddlinetmpstring = ""
        ddremembersel = 0
        ddrememberselx = 0
        ddsorted = False
        lst_ddhosts.Sorted = False
        ddhost.Clear()
        ddhostsort.Clear()

    End Sub
    Private Sub ddtext_to_listbox()
        ddfullreset()
        ddcount = 0
        lst_ddconfig.Items.Clear()
        lst_ddhosts.Items.Clear()
        ddlinetmplines = Split(txt_ddconfig.Text, vbCrLf, -1, CompareMethod.Binary)

        lst_ddconfig.BeginUpdate()
        For ddxtmp = 0 To UBound(ddlinetmplines)
            lst_ddconfig.Items.Add(ddlinetmplines(ddxtmp))
        Next
        lst_ddconfig.EndUpdate()
        ddlinetmplines = Nothing
        ddconfigcount = lst_ddconfig.Items.Count

        ddline_search()
        If ddcount > 1 Then
            chk_ddsort.Enabled = True
            btn_ddnew.Enabled = True
            btn_dddelete.Enabled = True
            txt_ddhost.Enabled = True
        End If
        If ddcount <> 0 Then ddline_populate()
    End Sub
    Private Sub ddline_populate()
        If ddsorted = True Then
            txt_ddhost.Text = ddhostsort(ddcurrentitem)
        Else
            txt_ddhost.Text = ddhost(ddcurrentitem)
        End If
    End Sub
    Private Sub cmd_ddclientgetlocal_Click(sender As System.Object, e As System.EventArgs) Handles cmd_ddclientgetlocal.Click
        ddfullreset()
        ddcount = 0
        lst_ddconfig.Items.Clear()
        lst_ddhosts.Items.Clear()
        ddlinetmplines = Split(txt_ddconfig.Text, vbCrLf, -1, CompareMethod.Binary)

        lst_ddconfig.BeginUpdate()
        For ddxtmp = 0 To UBound(ddlinetmplines)
            lst_ddconfig.Items.Add(ddlinetmplines(ddxtmp))
        Next
        lst_ddconfig.EndUpdate()
        ddlinetmplines = Nothing

        ddconfigcount = lst_ddconfig.Items.Count

        ddline_search()

        If ddcount > 1 Then
            chk_ddsort.Enabled = True
            btn_ddnew.Enabled = True
            btn_dddelete.Enabled = True
            txt_ddhost.Enabled = True
        End If
        If ddcount <> 0 Then ddline_populate()
    End Sub
    Private Sub lst_ddhosts_Click(sender As System.Object, e As System.EventArgs) Handles lst_ddhosts.Click
        If ddcount <> 0 Then
            btn_ddnew.Enabled = True
        End If
    End Sub
    Private Sub lst_ddhosts_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lst_ddhosts.SelectedIndexChanged
        If (lst_ddhosts.SelectedIndex <> "-1") And (ddcount <> 0) Then
            ddcurrentitem = lst_ddhosts.SelectedIndex

        End If
        If lst_ddhosts.Focused = True Then
            ddline_populate()
            If lst_flines.Items.Count > 0 Then
                line_populate("F")
            End If
        End If
    End Sub

End Class
