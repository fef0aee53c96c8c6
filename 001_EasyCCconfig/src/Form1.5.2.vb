Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '########## Misc stuff ##########


    '########## Cam-line variables (config load) ##########

    '########## F-line variables (current data) ##########

    'Current item being edited in flist when being modified and not sorted


    '########## F-line variables (sorting) ##########

    '########## C-line variables (current data) ##########

    '########## C-line variables (sorting) ##########




    Private Sub txt_flineuser_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_flineuser.LostFocus
        ' Fields in a config line are separated by spaces, so a space inside a value would split
        ' it on the next load.
        spacecutter = txt_flineuser.Text
        txt_flineuser.Text = spacecutter.Replace(" ", "")
        Dim tmpint As Integer
        ' btn_flinenew is disabled while a new entry is being typed. Edits then stay in the box
        ' and are not written into the selected entry.
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            fcurrentitemedit = txt_flineuser.Text
            ' When sorted, fcurrentitem indexes the sorted copies. Both the sorted copy and the
            ' unsorted original must be updated through fline_sortlink, or they drift apart.
            If flinesorted = True Then
                fusersort(fcurrentitem) = fcurrentitemedit
                fuser(fline_sortlink(fcurrentitem)) = fcurrentitemedit
                If btn_flinenew.Enabled = True Then
                    ' This builds the client line a friend needs, "C: host port user pass". For
                    ' example, "myhost", "12000", "bob", "pw" gives "C: myhost 12000 bob pw". An
                    ' empty port leaves two spaces.
                    txt_friendscline.Text = "C: " + txt_host.Text + " " + txt_portoptional.Text + " " + fusersort(fcurrentitem) + " " + fpasssort(fcurrentitem)
                End If
            End If
            If flinesorted = False Then
                fuser(fcurrentitem) = fcurrentitemedit
                If btn_flinenew.Enabled = True Then
                    txt_friendscline.Text = "C: " + txt_host.Text + " " + txt_portoptional.Text + " " + fuser(fcurrentitem) + " " + fpass(fcurrentitem)
                End If
            End If
            lst_flines.Items.Item(fcurrentitem) = fcurrentitemedit
            ' BeginUpdate/EndUpdate hold off redraw while the list is cleared and refilled.
            lst_flines.BeginUpdate()
            ' The list is refilled from the unsorted names and sorted again, so the edited name
            ' moves to its new place. Every row whose text equals the new name is then selected.
            If chk_flinesort.Checked = True Then
                lst_flines.Items.Clear()
                For tmpint = 0 To fuser.Count - 1
                    lst_flines.Items.Add(fuser(tmpint))
                Next
                line_sort("F")
                For tmpint = 0 To fuser.Count - 1
                    If lst_flines.Items.Item(tmpint) = fcurrentitemedit Then
                        lst_flines.SetSelected(tmpint, True)
                    End If
                Next
            End If
            lst_flines.EndUpdate()
        End If
    End Sub

    Private Sub txt_flinepass_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_flinepass.KeyPress
        If e.KeyChar = " "c Then
            e.Handled = True
        End If
    End Sub

    Private Sub txt_flinepass_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_flinepass.LostFocus
        spacecutter = txt_flinepass.Text
        txt_flinepass.Text = spacecutter.Replace(" ", "")
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            fcurrentitemedit = txt_flinepass.Text
            If flinesorted = True Then
                fpasssort(fcurrentitem) = fcurrentitemedit
                fpass(fline_sortlink(fcurrentitem)) = fcurrentitemedit
                If btn_flinenew.Enabled = True Then
                    txt_friendscline.Text = "C: " + txt_host.Text + " " + txt_portoptional.Text + " " + fusersort(fcurrentitem) + " " + fpasssort(fcurrentitem)
                End If
            End If
            If flinesorted = False Then
                fpass(fcurrentitem) = fcurrentitemedit
                If btn_flinenew.Enabled = True Then
                    txt_friendscline.Text = "C: " + txt_host.Text + " " + txt_portoptional.Text + " " + fuser(fcurrentitem) + " " + fpass(fcurrentitem)
                End If
            End If
        End If
    End Sub

    Private Sub formreset()
        txt_flineuser.Text = ""
        txt_flinepass.Text = ""
        txt_flinehops.Text = ""
        ' The combos reset to "no", the same text the loader shows for a 0 value.
        cmb_flineemus.Text = "no"
        cmb_flineemm.Text = "no"
        txt_flinereshares.Text = ""
        txt_flineexclude.Text = ""
        txt_flinehost.Text = ""
        chk_flinedisabled.Checked = False
        txt_friendscline.Text = ""
        txt_clinehost.Text = ""
        txt_clineuser.Text = ""
        txt_clinepass.Text = ""
        txt_clineport.Text = ""
        txt_clinehops.Text = ""
        cmb_clineemus.Text = "no"
        txt_clinefilter.Text = ""
        chk_clinedisabled.Checked = False
    End Sub

    ''' <summary>
    ''' All parallel lists and their counters are cleared together. Clearing only some would leave
    ''' indexes pointing at stale entries.
    ''' </summary>
    Private Sub fullreset()
        fuser.Clear()
        fpass.Clear()
        fhops.Clear()
        femus.Clear()
        femm.Clear()
        freshares.Clear()
        fexclude.Clear()
        fhost.Clear()
        fenabled.Clear()
        chost.Clear()
        cport.Clear()
        cuser.Clear()
        cpass.Clear()
        cemus.Clear()
        chops.Clear()
        cfilter.Clear()
        cenabled.Clear()
        fline_sortlink.Clear()
        flinenumber.Clear()
        clinenumber.Clear()
        cline_sortlink.Clear()
        count = 0
        linextmp = 0
        linextmp2 = 0
        linetmpstring = ""
        fcurrentitem = 0
        flinestart_count = 0
        flinextmp = 0
        flinextmp2 = 0
        flinecount = 0
        flinecountx = 0
        flineaddcount = 0
        flinedeletecount = 0
        ccurrentitem = 0
        clinestart_count = 0
        clinestart_countx = 0
        clinextmp = 0
        clinextmp2 = 0
        clinecount = 0
        clinecountx = 0
        clineaddcount = 0
        clinedeletecount = 0
    End Sub

    Private Sub txt_flinehops_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_flinehops.KeyPress
        ' Only digits, Backspace and Chr(0) reach the box; everything else is swallowed.
        If Char.IsDigit(e.KeyChar) = False Then
            e.Handled = True
        End If

        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = False
        End If

        If e.KeyChar = Chr(0) Then
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Hops is not part of the friend's C line, so no C line is rebuilt here.
    ''' </summary>
    Private Sub txt_flinehops_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_flinehops.LostFocus
        spacecutter = txt_flinehops.Text
        txt_flinehops.Text = spacecutter.Replace(" ", "")
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            fcurrentitemedit = txt_flinehops.Text
            If flinesorted = True Then
                fhopssort(fcurrentitem) = fcurrentitemedit
                fhops(fline_sortlink(fcurrentitem)) = fcurrentitemedit
            End If
            If flinesorted = False Then
                fhops(fcurrentitem) = fcurrentitemedit
            End If
        End If
    End Sub


    Private Sub txt_flinereshares_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_flinereshares.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            e.Handled = True
        End If

        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = False
        End If

        If e.KeyChar = Chr(0) Then
            e.Handled = False
        End If
    End Sub

    Private Sub txt_flinereshares_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_flinereshares.LostFocus
        spacecutter = txt_flinereshares.Text
        txt_flinereshares.Text = spacecutter.Replace(" ", "")
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            fcurrentitemedit = txt_flinereshares.Text
            If flinesorted = True Then
                fresharessort(fcurrentitem) = fcurrentitemedit
                freshares(fline_sortlink(fcurrentitem)) = fcurrentitemedit
            End If
            If flinesorted = False Then
                freshares(fcurrentitem) = fcurrentitemedit
            End If
        End If
    End Sub

    Private Sub txt_flinehost_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_flinehost.KeyPress
        If e.KeyChar = " "c Then
            e.Handled = True
        End If
    End Sub

    Private Sub txt_flinehost_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_flinehost.LostFocus
        spacecutter = txt_flinehost.Text
        txt_flinehost.Text = spacecutter.Replace(" ", "")
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            fcurrentitemedit = txt_flinehost.Text
            If txt_flinehost.Text <> "" Then
                fcurrentitemedit = txt_flinehost.Text
            Else
                ' An empty host is stored as "None", matching what the loader stores for a missing
                ' host.
                fcurrentitemedit = "None"
            End If
            If flinesorted = True Then
                fhostsort(fcurrentitem) = fcurrentitemedit
                fhost(fline_sortlink(fcurrentitem)) = fcurrentitemedit
            End If
            If flinesorted = False Then
                fhost(fcurrentitem) = fcurrentitemedit
            End If
        End If
    End Sub

    Private Sub btn_flinenew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_flinenew.Click
        ' Load, save, delete and sort stay off while a new entry is open, so the indexes do not
        ' shift before it is added.
        btn_ucamcfg.Enabled = False
        btn_scamcfg.Enabled = False
        btn_flinenew.Enabled = False
        btn_flinedelete.Enabled = False
        btn_flineadd.Enabled = True
        chk_flinesort.Enabled = False
        btn_generatepass.Enabled = True
        If count > 1 And getcfgsuccess = 1 Then
            EnableFlines()
        End If

        lst_flines.ClearSelected()
        txt_flineuser.Text = ""
        txt_flinepass.Text = ""
        txt_flinehops.Text = ""
        cmb_flineemus.Text = "no"
        cmb_flineemm.Text = "no"
        txt_flinereshares.Text = ""
        txt_flineexclude.Text = ""
        txt_flinehost.Text = ""
        chk_flinedisabled.Checked = False
        txt_friendscline.Text = ""
        txt_flineuser.Focus()
    End Sub

    Private Sub flineadd(ByVal type As String, ByVal typecount As Integer)
        ' A line starting with the six-character "#F!!!#" marker is stored as disabled ("0").
        ' Substring(7) drops the marker and the one character after it, so parsing then starts at
        ' the line's own first word.
        If linetmpstring.Substring(0, 6) = "#F!!!#" Then
            linetmpstring = linetmpstring.Substring(7)
            fenabled.Insert(flinecount, "0")
        Else
            fenabled.Insert(flinecount, "1")
        End If

        ' InStr is 1-based but Substring is 0-based, so Substring(position) starts just past the
        ' space. For example, with "F: bob pw 1 ..." InStr gives 3 and Substring(3) gives "bob pw
        ' 1 ...".
        flineposition = InStr(linetmpstring, " ")
        flinecut = linetmpstring.Substring(flineposition)
        flineposition = InStr(flinecut, " ")
        ' Every field up to emm must be followed by a space. If none is found, InStr returns 0 and
        ' Substring(0, -1) throws.
        flinecutsegment = flinecut.Substring(0, flineposition - 1)
        fuser.Insert(flinecount, flinecutsegment)

        ' This finds the same space again to step past the field just read, and only then looks
        ' for the end of the next field.
        flineposition = InStr(flinecut, " ")
        flinecut = flinecut.Substring(flineposition)
        flineposition = InStr(flinecut, " ")
        flinecutsegment = flinecut.Substring(0, flineposition - 1)

        fpass.Insert(flinecount, flinecutsegment)

        flineposition = InStr(flinecut, " ")
        flinecut = flinecut.Substring(flineposition)
        flineposition = InStr(flinecut, " ")
        flinecutsegment = flinecut.Substring(0, flineposition - 1)
        fhops.Insert(flinecount, flinecutsegment)

        flineposition = InStr(flinecut, " ")
        flinecut = flinecut.Substring(flineposition)
        flineposition = InStr(flinecut, " ")
        flinecutsegment = flinecut.Substring(0, flineposition - 1)

        If flinecutsegment = "0" Then
            flinecutsegment = "no"
        End If

        If flinecutsegment = "1" Then
            flinecutsegment = "yes"
        End If

        femus.Insert(flinecount, flinecutsegment)

        flineposition = InStr(flinecut, " ")
        flinecut = flinecut.Substring(flineposition)
        flineposition = InStr(flinecut, " ")
        flinecutsegment = flinecut.Substring(0, flineposition - 1)

        If flinecutsegment = "0" Then
            flinecutsegment = "no"
        End If

        If flinecutsegment = "1" Then
            flinecutsegment = "yes"
        End If

        femm.Insert(flinecount, flinecutsegment)

        ' Reshares is taken as the one character after "0:0:". A match at 1-based position p gives
        ' 0-based index p + 3 just past the four marker characters. For example, "{ 0:0:2 }" gives
        ' p = 3, then Substring(6) = "2 }", so the value is "2". Only a single digit is kept.
        flineposition = InStr(flinecut, "0:0:")
        If flineposition Then
            flinecut = flinecut.Substring(flineposition + 3)
            flinecutsegment = flinecut.Substring(0, 1)
            freshares.Insert(flinecount, flinecutsegment)
        Else
            freshares.Insert(flinecount, 0)
        End If

        ' The line must contain a "}". The comma test looks only at the text before the first
        ' brace, so a comma after it is not read as an exclusion.
        flineposition = InStr(flinecut, "}")
        If InStr(flinecut.Substring(0, flineposition - 1), ",") Then
            flineposition = InStr(flinecut, ",")
            flinecut = flinecut.Substring(flineposition)
            flineposition = InStr(flinecut, "}")
            flinecutsegment = flinecut.Substring(0, flineposition - 1)
            flinecutsegment = Trim(flinecutsegment)
            fexclude.Insert(flinecount, flinecutsegment)
        Else
            fexclude.Insert(flinecount, "None")
        End If

        ' This steps past every "}", so what remains is only the text after the last brace, which
        ' is read as the host.
        flineposition = InStr(flinecut, "}")
        Do While flineposition
            flinecut = flinecut.Substring(flineposition)
            flineposition = InStr(flinecut, "}")
        Loop

        flinecutsegment = flinecut.Replace(" ", String.Empty)

        ' A host of one character or less counts as absent and is stored as "None", the same value
        ' the host editor stores when left empty.
        If Len(flinecutsegment) > 1 Then
            fhost.Insert(flinecount, flinecutsegment)
        Else
            fhost.Insert(flinecount, "None")
        End If

        ' With "PRE", the caller's typecount is used as the line number. Otherwise the load loop's
        ' current line counter is used.
        If type = "PRE" Then
            flinenumber.Insert(flinecount, typecount)
        Else
            flinenumber.Insert(flinecount, Convert.ToInt32(flinextmp))
        End If

        ' Every list gets its insert at flinecount, and the list box is appended in the same
        ' order. Index i therefore means the same entry everywhere.
        lst_flines.Items.Add(fuser(flinecount))
        flinecount = flinecount + 1

    End Sub

    Private Sub clineadd(ByVal type As String, ByVal typecount As Integer)

        ' Same disabled marker rule as for F lines, with "#C!!!#".
        If linetmpstring.Substring(0, 6) = "#C!!!#" Then
            linetmpstring = linetmpstring.Substring(7)
            cenabled.Insert(clinecount, "0")
        Else
            cenabled.Insert(clinecount, "1")
        End If

        'host
        clineposition = InStr(linetmpstring, " ")
        clinecut = linetmpstring.Substring(clineposition)
        clineposition = InStr(clinecut, " ")
        clinecutsegment = clinecut.Substring(0, clineposition - 1)
        chost.Insert(clinecount, clinecutsegment)


        'port
        clineposition = InStr(clinecut, " ")
        clinecut = clinecut.Substring(clineposition)
        clineposition = InStr(clinecut, " ")
        clinecutsegment = clinecut.Substring(0, clineposition - 1)
        cport.Insert(clinecount, clinecutsegment)

        'user
        clineposition = InStr(clinecut, " ")
        clinecut = clinecut.Substring(clineposition)
        clineposition = InStr(clinecut, " ")
        clinecutsegment = clinecut.Substring(0, clineposition - 1)
        cuser.Insert(clinecount, clinecutsegment)

        'pass
        clineposition = InStr(clinecut, " ")
        clinecut = clinecut.Substring(clineposition)
        clineposition = InStr(clinecut, " ")
        clinecutsegment = clinecut.Substring(0, clineposition - 1)
        cpass.Insert(clinecount, clinecutsegment)

        Dim nofilter As Integer
        If clineposition > 0 Then
            clineposition = InStr(clinecut, " ")
            clinecut = clinecut.Substring(clineposition)

            ' The test looks through the whole rest of the line, but the word is then cut from its
            ' start. The emus word must therefore come first. Testing "no" first means a remainder
            ' holding both words is read as no.
            If InStr(LCase(clinecut.Substring(0, Len(clinecut))), "no") > 0 Or InStr(LCase(clinecut.Substring(0, Len(clinecut))), "yes") > 0 Then
                If InStr(LCase(clinecut.Substring(0, Len(clinecut))), "no") > 0 Then
                    clinecutsegment = clinecut.Substring(0, 2)
                    clinecut = clinecut.Substring(2)
                ElseIf InStr(LCase(clinecut.Substring(0, Len(clinecut))), "yes") > 0 Then
                    clinecutsegment = clinecut.Substring(0, 3)
                    clinecut = clinecut.Substring(3)
                End If
                ' Nothing after the emus word means no braces follow. Hops is set to "0", the
                ' filter to "None", and brace parsing is skipped.
                If Len(clinecut.Trim) = 0 Then
                    nofilter = 1
                    chops.Insert(clinecount, "0")
                    cfilter.Insert(clinecount, "None")
                End If
                cemus.Insert(clinecount, clinecutsegment)
            Else
                ' Without a yes or no word, clinecut is left as it was and the filter parse runs
                ' on the whole remainder.
                cemus.Insert(clinecount, "no")
            End If

            If nofilter = 0 Then
                'now the fuckery to get the filter
                clineposition = InStr(clinecut, "{")
                clinecutsegment = clinecut.Substring(clineposition - 1)

                clinecut = clinecut.Trim()
                ' This skips past the first two colons. In "{ 0:0:1, CAID:0500 }" the text becomes
                ' "1, CAID:0500 }", so hops is the single digit "1".
                clineposition = InStr(clinecut, ":")
                clinecut = clinecut.Substring(clineposition)
                clineposition = InStr(clinecut, ":")
                clinecut = clinecut.Substring(clineposition)
                clinecut = clinecut.Trim()

                clinecutsegment = clinecut.Substring(0, 1)
                chops.Insert(clinecount, clinecutsegment)

                If InStr(clinecut, ",") Then
                    clineposition = InStr(clinecut, ",")
                    clinecut = clinecut.Substring(clineposition)
                    clinecut = clinecut.Trim()

                    If InStr(clinecut.Substring(Len(clinecut) - 1, 1), "}") Then
                        ' This drops the closing brace and the character before it, then trims.
                        ' For example, "CAID:0500 }" becomes "CAID:0500".
                        clinecutsegment = clinecut.Substring(0, Len(clinecut) - 2)
                        clinecutsegment = clinecutsegment.Trim()
                    End If

                    cfilter.Insert(clinecount, clinecutsegment)
                Else
                    cfilter.Insert(clinecount, "None")
                End If
            End If

            If type = "PRE" Then
                clinenumber.Insert(clinecount, typecount)
            Else
                clinenumber.Insert(clinecount, Convert.ToInt32(clinextmp))
            End If

            lst_clines.Items.Add(chost(clinecount))
            clinecount = clinecount + 1
            nofilter = 0
        End If
    End Sub


End Class
