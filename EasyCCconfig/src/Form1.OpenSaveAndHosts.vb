' Handles the form's clipboard-paste, password, exclude, open/save and FTP-host controls. A pasted
' C-line is split into host, port, user, password, emus and hops, pushed through the form's own
' new and add handlers, then reselected in lst_clines. Opening reads a config file into
' txt_config, and text_to_listbox builds the lists from it. Saving joins lst_config back into
' txt_config, rebuilds the lists, reapplies sorting and selection, and writes the file. FTP host
' details live in six parallel My.Settings collections (host, ftpuser, ftppass, ftpport, ftppath,
' ftppasv) that share one index, with lasthost and hostlink pointing into them, so each add or
' update must touch all six together.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses a line one space-separated token at a time, each step cutting the consumed token and
    ''' its space off templineemu. For "C: srv 12000 bob secret no { 0:0:2 }" this gives host srv,
    ''' port 12000, user bob, password secret, emus no and hops 2. With only four fields after the
    ''' prefix, the rest is taken as the password, and emus defaults to no and hops to 2.
    ''' </summary>
    Private Sub btn_clip1paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clip1paste.Click
        Dim templine As String
        Dim templineemu As String
        Dim templinehops As String

        Dim clinehost As String
        Dim clineport As String
        Dim clineuser As String
        Dim clinepass As String

        Dim spacehopeater As Integer
        Dim clineemu As String
        Dim templength As Integer
        Dim tempspot As Integer
        Dim pastestorer As Integer = 0

        ' pastecheck stays 1 while the paste runs and is set back to 0 on the early syntax exit
        ' and at the end.
        pastecheck = 1

        ' The C-line selected before the paste, reselected if the line is rejected.
        pastestorer = ccurrentitem

        txt_clip1.Text = Trim(txt_clip1.Text)
        templine = txt_clip1.Text
        templength = Len(templine)
        templine = Trim(templine)
        templineemu = templine
        ' InStr is 1-based, so tempspot is the 0-based index of the colon after "c", or 0 when
        ' there is no prefix.
        tempspot = InStr(LCase(templine), "c:")

        spacehopeater = templength - tempspot

        If InStr(LCase(templine), "c:") <> 0 Then
            ' Starts just past the colon and takes the rest: for "C: srv" (length 6, tempspot 1)
            ' this is Substring(2, 4), giving " srv" before trimming.
            templineemu = templine.Substring(tempspot + 1, spacehopeater - 1)
            templineemu = Trim(templineemu)
        End If

        Trim(templineemu)
        If InStr(templineemu, " ") <> 0 Then
            tempspot = InStr(templineemu, " ")
            ' Substring(0, tempspot - 1) keeps the text before the 1-based space position, and
            ' Substring(tempspot) keeps the text after it. The same pattern repeats for each later
            ' token.
            clinehost = templineemu.Substring(0, tempspot - 1)
            templineemu = templineemu.Substring(tempspot)
            templineemu = Trim(templineemu)
        End If

        If InStr(templineemu, " ") <> 0 Then
            tempspot = InStr(templineemu, " ")
            ' The token is converted to a Char for IsDigit, so only its first character is tested.
            ' A non-digit there rejects the whole line and restores the earlier selection.
            If Char.IsDigit(templineemu.Substring(0, tempspot - 1)) = False Then
                MsgBox("Invalid C-line Syntax")
                If lst_clines.Items.Count > 0 Then
                    lst_clines.SetSelected(pastestorer, True)
                End If
                pastecheck = 0
                Exit Sub
            Else
                clineport = templineemu.Substring(0, tempspot - 1)
                templineemu = templineemu.Substring(tempspot)
                templineemu = Trim(templineemu)
            End If
        End If

        If InStr(templineemu, " ") <> 0 Then
            tempspot = InStr(templineemu, " ")
            clineuser = templineemu.Substring(0, tempspot - 1)
            templineemu = templineemu.Substring(tempspot)
            templineemu = Trim(templineemu)
        End If

        If InStr(templineemu, " ") <> 0 Then
            tempspot = InStr(templineemu, " ")
            clinepass = templineemu.Substring(0, tempspot - 1)
            templineemu = templineemu.Substring(tempspot)
            templineemu = Trim(templineemu)

            ' Entered only when something follows the password. The emus word is then read and
            ' lowercased.
            If (InStr(LCase(templineemu), "no") Or InStr(LCase(templineemu), "yes")) <> 0 Then
                If InStr(LCase(templineemu), "no") <> 0 Then
                    tempspot = InStr(LCase(templineemu), "no")
                Else
                    tempspot = InStr(LCase(templineemu), "no")
                End If
                tempspot = InStr(LCase(templineemu), "no")

                ' Three characters or fewer, or no space, means only the emus word is left, with no
                ' hops block after it.
                If Len(templineemu) <= 3 Or InStr(templineemu, " ") = 0 Then
                    clineemu = LCase(Trim(templineemu))
                Else
                    tempspot = InStr(templineemu, " ")
                    clineemu = LCase(templineemu.Substring(0, tempspot - 1))
                    templineemu = templineemu.Substring(tempspot)
                    templineemu = Trim(templineemu)
                    ' The hops block is read by skipping past two colons and keeping one
                    ' character: "{ 0:0:2 }" becomes "0:2 }", then "2 }", and finally "2". Only a
                    ' single-digit value survives.
                    If InStr(templineemu, ":") <> 0 Then
                        tempspot = InStr(templineemu, ":")
                        templineemu = templineemu.Substring(tempspot)
                        tempspot = InStr(templineemu, ":")
                        templineemu = templineemu.Substring(tempspot)
                        templineemu = templineemu.Trim
                        templineemu = templineemu.Substring(0, 1)
                        templinehops = templineemu
                    End If
                End If
            End If
        Else
            ' No space left after the user means the remaining text is the password.
            clinepass = templineemu
        End If

        lst_clines.BeginUpdate()

        ' Tokens never found stay Nothing, which VB compares as equal to an empty string, so a
        ' line missing any of these four fields fails here.
        If clinehost <> "" And clineuser <> "" And clinepass <> "" And clineport <> "" Then
            ' The parsed values are placed in the edit fields between the form's new and add
            ' handlers, so the add handler reads them from the same boxes a typed entry would use.
            btn_clinenew_Click(sender, e)
            txt_clinehost.Text = clinehost
            txt_clineuser.Text = clineuser
            txt_clinepass.Text = clinepass
            txt_clineport.Text = clineport
            ' Any emus word other than yes or no falls back to no.
            If clineemu = "no" Or clineemu = "yes" Then
                cmb_clineemus.Text = clineemu
            Else
                cmb_clineemus.Text = "no"
            End If
            If templinehops <> "" Then
                txt_clinehops.Text = templinehops
            Else
                txt_clinehops.Text = "2"
            End If

            btn_clineadd_Click(sender, e)
            Dim tempstorer As String

            tempstorer = clinehost

            ' Each list item equal to the pasted host is selected, and line_populate("C") loads it
            ' into the edit fields. With duplicate hosts, the last match ends up selected.
            For i As Integer = 0 To lst_clines.Items.Count - 1
                tempstorer = lst_clines.Items(i)
                If clinehost = lst_clines.Items.Item(i) Then
                    If lst_clines.SelectedIndex <> "-1" And lst_clines.Items.Count > 0 Then
                        ccurrentitem = i
                    Else
                    End If
                    If lst_clines.Items.Count > 0 Then
                        lst_clines.SetSelected(i, True)
                    End If
                    line_populate("C")
                End If
            Next i
        Else
            ' Reached when any of the four required fields is missing. The prior selection is
            ' restored, as on the port failure.
            MsgBox("Invalid C-line Syntax")
            If lst_clines.Items.Count > 0 Then
                lst_clines.SetSelected(pastestorer, True)
            End If
        End If

        lst_clines.Focus()

        lst_clines.EndUpdate()

        pastecheck = 0

    End Sub
    ''' <summary>
    ''' GeneratePassword(8) fills the password box. When an F-line entry is being edited, the value
    ''' with spaces removed is also stored for the current entry and the friend's C-line preview is
    ''' rebuilt.
    ''' </summary>
    Private Sub btn_generatepass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_generatepass.Click
        txt_flinepass.Text = GeneratePassword(8)

        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            fcurrentitemedit = txt_flinepass.Text
            fcurrentitemedit = fcurrentitemedit.Replace(" ", "")
            txt_flinepass.Text = fcurrentitemedit

            ' With sorting on, fcurrentitem indexes the sorted arrays, and fline_sortlink maps it
            ' back to the unsorted fpass slot so both copies stay equal.
            If flinesorted = True Then
                fpasssort(fcurrentitem) = fcurrentitemedit

                fpass(fline_sortlink(fcurrentitem)) = fcurrentitemedit
                If btn_flinenew.Enabled = True Then
                    ' The preview format is "C: host port user password", built from the host box,
                    ' the optional port and the current entry.
                    txt_friendscline.Text = "C: " + cmb_host.Text + " " + txt_portoptional.Text + " " + Me.fusersort(fcurrentitem) + " " + Me.fpasssort(fcurrentitem)
                End If

            Else
            End If

            If flinesorted = False Then
                ' Without sorting, the list index is the fpass index directly.
                fpass(fcurrentitem) = fcurrentitemedit

                If btn_flinenew.Enabled = True Then
                    txt_friendscline.Text = "C: " + cmb_host.Text + " " + txt_portoptional.Text + " " + Me.fuser(fcurrentitem) + " " + Me.fpass(fcurrentitem)
                End If
            End If

        End If
    End Sub

    Private Sub txt_flineexclude_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_flineexclude.LostFocus
        spacecutter = txt_flineexclude.Text
        txt_flineexclude.Text = Trim(txt_flineexclude.Text)

        ' Same guard as the password handler: applied only while the list has entries and
        ' btn_flinenew is enabled.
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            fcurrentitemedit = txt_flineexclude.Text
            If txt_flineexclude.Text <> "" Then

                fcurrentitemedit = txt_flineexclude.Text
            Else
                ' An empty box is stored as the literal "None".
                fcurrentitemedit = "None"
            End If

            If flinesorted = True Then
                ' As with passwords, both the sorted copy and the unsorted entry reached through
                ' fline_sortlink are updated.
                fexcludesort(fcurrentitem) = fcurrentitemedit
                fexclude(fline_sortlink(fcurrentitem)) = fcurrentitemedit
            Else
            End If

            If flinesorted = False Then
                fexclude(fcurrentitem) = fcurrentitemedit
            End If
        End If
    End Sub

    Private Sub btn_exclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_exclude.Click
        exclude.Visible = True
    End Sub

    Private Sub btn_ocamcfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ocamcfg.Click

        ' Reset so that a cancelled dialog leaves getcfgsuccess at 0. It is set to 1 only after
        ' the file is loaded.
        getcfgsuccess = 0

        Dim storer As String

        Dim fd As New OpenFileDialog
        fd.Filter = "CFG files (*.cfg)|*.cfg|All files (*.*)|*.*"
        fd.FileName = "CCcam.cfg"
        fd.InitialDirectory = My.Settings.workingdir
        DialogResult = fd.ShowDialog()

        storer = fd.FileName
        Dim tempdir As String
        Dim tempchar As String
        If DialogResult <> Windows.Forms.DialogResult.Cancel Then

            tempdir = storer
            Dim i As Integer = 1
            ' Walks backwards from the end of the chosen path until it reaches a separator. For
            ' "C:\x\a.cfg" (length 10), the separator is found at i = 6 and the loop leaves with i
            ' = 7. Then i - 2 = 5, and Substring(0, 5) gives "C:\x\" with the trailing separator
            ' kept. tempchar starts as Nothing, so the loop always runs at least once. A path with
            ' no separator drives the index below zero and throws.
            While tempchar <> IO.Path.DirectorySeparatorChar
                tempchar = tempdir.Substring(tempdir.Length - i, 1)
                i = i + 1

            End While
            i = i - 2
            tempdir = storer.Substring(0, tempdir.Length - i)
            My.Settings.workingdir = tempdir
            My.Settings.Save()

            ' All state and both sort modes are cleared before loading, so the lists come out in
            ' file order and no entries from the previous file remain.
            formreset()
            fullreset()

            flinesorted = False
            clinesorted = False
            chk_flinesort.Checked = False
            chk_clinesort.Checked = False
            lst_flines.Sorted = False
            lst_clines.Sorted = False
            chk_flinedisabled.Checked = False
            chk_clinedisabled.Checked = False

            ' The file text passes through FixNewLineChars before it is put in txt_config.
            fileReader = My.Computer.FileSystem.ReadAllText(storer)
            fileReader = FixNewLineChars(fileReader)

            lst_flines.Items.Clear()
            lst_clines.Items.Clear()
            lst_config.Items.Clear()

            txt_config.Clear()

            ' txt_config was just cleared, so this appends only the file text.
            txt_config.AppendText(txt_config.Text + fileReader)

            ' text_to_listbox reads txt_config, so it must run after the text is in place.
            text_to_listbox()

            getcfgsuccess = 1
        End If
    End Sub

    ''' <summary>
    ''' Saves by rebuilding txt_config from lst_config, reparsing it, and writing txt_config to the
    ''' chosen file. The selected F-line and C-line are remembered first and restored after the
    ''' lists are rebuilt.
    ''' </summary>
    Private Sub btn_scamcfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_scamcfg.Click

        Dim storer As String

        Dim fd As New SaveFileDialog
        fd.Filter = "CFG files (*.cfg)|*.cfg|All files (*.*)|*.*"
        fd.FileName = "CCcam.cfg"
        fd.InitialDirectory = My.Settings.workingdir
        DialogResult = fd.ShowDialog()

        storer = fd.FileName
        Dim tempdir As String
        Dim tempchar As String
        If DialogResult <> Windows.Forms.DialogResult.Cancel Then

            lst_flines.BeginUpdate()
            lst_clines.BeginUpdate()

            tempdir = storer
            Dim i As Integer = 1
            While tempchar <> IO.Path.DirectorySeparatorChar
                tempchar = tempdir.Substring(tempdir.Length - i, 1)
                i = i + 1

            End While
            i = i - 2
            tempdir = storer.Substring(0, tempdir.Length - i)
            My.Settings.workingdir = tempdir
            My.Settings.Save()

            Me.SuspendLayout()

            ' Selections are recorded here and used again after the rebuild below.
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

            flinesave()

            ' Sorting is turned off for the rebuild and reapplied below from the check boxes.
            flinesorted = False
            clinesorted = False

            Dim txtall As String = ""

            txt_config.Clear()


            ' Joins items with CRLF and no trailing newline: items a, b and c give "a" CRLF "b"
            ' CRLF "c". The loop reuses the i declared above.
            For i = 0 To lst_config.Items.Count - 1
                If i = lst_config.Items.Count - 1 Then
                    txtall = txtall + lst_config.Items(i)
                Else

                    txtall = txtall + lst_config.Items(i) & vbCrLf
                End If
            Next i

            txt_config.Text = txtall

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

            ' Restored only when the rebuilt list already has a selection.
            If lst_flines.SelectedIndex <> "-1" And lst_flines.Items.Count > 0 Then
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

            ' Whatever ended up selected becomes the current item, or -1 when nothing is selected.
            fcurrentitem = lst_flines.SelectedIndex
            ccurrentitem = lst_clines.SelectedIndex
            Me.ResumeLayout()
            lst_flines.EndUpdate()
            lst_clines.EndUpdate()
            ' Append is False, so the file is overwritten with txt_config.
            My.Computer.FileSystem.WriteAllText(storer, txt_config.Text, False)
        End If
    End Sub

    ''' <summary>
    ''' End stops the whole program at once.
    ''' </summary>
    Private Sub btn_exit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_exit.Click
        End
    End Sub

    Private Sub txt_path_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_path.GotFocus
        txt_path.SelectAll()
    End Sub

    Private Sub txt_path_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_path.LostFocus
        host_update()
    End Sub

    Private Sub chk_pasv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_pasv.Click
        host_update()
    End Sub

    Private Sub txt_ftpport_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ftpport.GotFocus
        txt_ftpport.SelectAll()
    End Sub

    Private Sub txt_ftpport_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ftpport.LostFocus
        host_update()
    End Sub

    Private Sub cmb_host_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_host.GotFocus
        cmb_host.SelectAll()
    End Sub

    ''' <summary>
    ''' Typing a name that matches a saved host only records its index in lasthost. Any other text
    ''' resets the FTP fields to defaults: port 21, path /var/etc/, passive off.
    ''' </summary>
    Private Sub cmb_host_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_host.KeyUp

        Dim hostcatch As Integer = 0
        If My.Settings.host.Count > 0 Then
            For i As Integer = 0 To My.Settings.host.Count - 1

                If Trim(cmb_host.Text) = Trim(My.Settings.host(i)) Then

                    hostcatch = 1
                    My.Settings.lasthost = i
                    My.Settings.Save()
                    Exit For
                End If
            Next i
        End If
        If hostcatch = 0 Then
            txt_ftpuser.Text = ""
            txt_ftppass.Text = ""
            txt_ftpport.Text = "21"
            txt_path.Text = "/var/etc/"
            chk_pasv.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' On leaving the box, an unknown non-blank name becomes a new host, appended to all six
    ''' collections so they keep one index. Because the fields were just reset, a new host is stored
    ''' with empty user and password, port 21 and path /var/etc/.
    ''' </summary>
    Private Sub cmb_host_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_host.LostFocus
        Dim hostcatch As Integer = 0
        If My.Settings.host.Count > 0 Then
            For i As Integer = 0 To My.Settings.host.Count - 1

                If Trim(cmb_host.Text) = Trim(My.Settings.host(i)) Then

                    hostcatch = 1
                    My.Settings.lasthost = i
                    My.Settings.Save()
                    Exit For
                End If
            Next i
        End If
        If hostcatch = 0 Then
            txt_ftpuser.Text = ""
            txt_ftppass.Text = ""
            txt_ftpport.Text = "21"
            txt_path.Text = "/var/etc/"
            chk_pasv.Checked = False
        End If

        If hostcatch <> 1 Then
            If Trim(cmb_host.Text) <> "" Then
                My.Settings.host.Add(Trim(cmb_host.Text))
                My.Settings.ftpuser.Add(txt_ftpuser.Text)
                My.Settings.ftppass.Add(txt_ftppass.Text)
                My.Settings.ftpport.Add(txt_ftpport.Text)
                My.Settings.ftppath.Add(txt_path.Text)
                If chk_pasv.Checked = True Then
                    My.Settings.ftppasv.Add("yes")
                Else
                    My.Settings.ftppasv.Add("no")
                End If

                cmb_host.Items.Add(Trim(cmb_host.Text))

                My.Settings.Save()
            End If
        End If

        ' Rescans without Exit For, so a host listed twice leaves lasthost on its last copy.
        ' host_update then writes the fields back and sets lasthost to the first match.
        hostcatch = 0
        If My.Settings.host.Count > 0 Then
            For i As Integer = 0 To My.Settings.host.Count - 1
                If Trim(cmb_host.Text) = Trim(My.Settings.host(i)) Then
                    My.Settings.lasthost = i
                    My.Settings.Save()
                End If
            Next i
            cmb_host.Text = Trim(cmb_host.Text)
            host_update()
        End If
    End Sub

    ''' <summary>
    ''' Copies the FTP fields into the first saved host whose name matches the combo text and makes
    ''' it lasthost. With no match, nothing changes.
    ''' </summary>
    Function host_update()

        Dim i As Integer = -1

        For j As Integer = 0 To My.Settings.host.Count - 1
            If Trim(cmb_host.Text) = Trim(My.Settings.host(j)) Then
                i = j
                Exit For
            End If
        Next j
        If i = -1 Then Exit Function
        My.Settings.ftpuser(i) = txt_ftpuser.Text
        My.Settings.ftppass(i) = txt_ftppass.Text
        My.Settings.ftpport(i) = txt_ftpport.Text
        My.Settings.ftppath(i) = txt_path.Text
        If chk_pasv.Checked = True Then
            My.Settings.ftppasv(i) = "yes"
        Else
            My.Settings.ftppasv(i) = "no"

        End If
        My.Settings.lasthost = i
        My.Settings.Save()

    End Function
    ''' <summary>
    ''' If any of the five detail collections has a count different from the combo's item count, all
    ''' host data and the combo are cleared, since entries would no longer share one index.
    ''' Otherwise the fields are loaded from index hostlink.
    ''' </summary>
    Function host_retrieve()

        If My.Settings.ftpuser.Count <> cmb_host.Items.Count Or My.Settings.ftppass.Count <> cmb_host.Items.Count Or My.Settings.ftpport.Count <> cmb_host.Items.Count Or My.Settings.ftppath.Count <> cmb_host.Items.Count Or My.Settings.ftppasv.Count <> cmb_host.Items.Count Then
            My.Settings.host.Clear()
            My.Settings.ftpuser.Clear()
            My.Settings.ftppass.Clear()
            My.Settings.ftpport.Clear()
            My.Settings.ftppath.Clear()
            My.Settings.ftppasv.Clear()
            cmb_host.Items.Clear()
            txt_ftpuser.Text = ""
            txt_ftppass.Text = ""
            txt_ftpport.Text = ""
            txt_path.Text = ""
            chk_pasv.Checked = False

            My.Settings.Save()
        Else
            Dim pasv, user, pass, port, path As String

            pasv = My.Settings.ftppasv(hostlink)
            user = My.Settings.ftpuser(hostlink)
            pass = My.Settings.ftppass(hostlink)
            port = My.Settings.ftpport(hostlink)
            path = My.Settings.ftppath(hostlink)
            ' Passive mode is stored as the strings "yes" and "no".
            If pasv = "yes" Then
                chk_pasv.Checked = True
            Else
                chk_pasv.Checked = False
            End If

            txt_ftpuser.Text = My.Settings.ftpuser(hostlink)
            txt_ftppass.Text = My.Settings.ftppass(hostlink)
            txt_ftpport.Text = My.Settings.ftpport(hostlink)
            txt_path.Text = My.Settings.ftppath(hostlink)
        End If

    End Function

    ''' <summary>
    ''' hostlink is set to the first host whose name matches; with no match it keeps its previous
    ''' value. host_retrieve then loads that entry.
    ''' </summary>
    Private Sub cmb_host_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_host.SelectedIndexChanged

        For i As Integer = 0 To My.Settings.host.Count - 1
            If Trim(cmb_host.Text) = Trim(My.Settings.host(i)) Then
                hostlink = i

                Exit For
            End If
        Next i
        My.Settings.lasthost = hostlink
        host_retrieve()


    End Sub

End Class
