' Holds the editing logic for the friend (F:) and client (C:) line sections of the form, whose
' data lives in parallel lists such as fuser, fpass and fhost that share one index per line.
' flineadd parses one F: line from linetmpstring into those lists and adds the user name to
' lst_flines, so list row i matches list index i. The LostFocus handlers write edited values back
' at fcurrentitem; when the view is sorted, they write both the sorted copy and the source entry
' that fline_sortlink points to. btn_flinenew_Click switches the form into new-entry mode, and
' formreset and fullreset clear the controls and the shared state before a startup config is
' loaded.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Variable and array declares"
    '' general
    ''fline
    ''cline
#End Region

#Region "Form Control objects"
#End Region

    'nulls some fields, currently used on get startup config
    Private Sub formreset()
        ' Empties and disables every F-line and C-line control; the emu/emm combo boxes go back to
        ' "no", the same text flineadd stores for a value of 0.
        btn_ucamcfg.Enabled = False
        btn_scamcfg.Enabled = False
        btn_clip1paste.Enabled = False

        ' F-line editor fields.
        txt_flineuser.Text = ""
        txt_flineuser.Enabled = False
        txt_flinepass.Text = ""
        txt_flinepass.Enabled = False
        txt_flinehops.Text = ""
        txt_flinehops.Enabled = False
        cmb_flineemus.Text = "no"
        cmb_flineemus.Enabled = False
        cmb_flineemm.Text = "no"
        cmb_flineemm.Enabled = False
        txt_flinereshares.Text = ""
        txt_flinereshares.Enabled = False
        txt_flineexclude.Text = ""
        txt_flineexclude.Enabled = False
        txt_flineexcludesid.Text = ""
        txt_flineexcludesid.Enabled = False
        txt_flinehost.Text = ""
        txt_flinehost.Enabled = False
        chk_flinedisabled.Checked = False
        chk_flinedisabled.Enabled = False
        chk_flinesort.Enabled = False
        btn_fenableall.Enabled = False
        btn_fdisableall.Enabled = False
        btn_generatepass.Enabled = False
        btn_exclude.Enabled = False
        btn_excludesid.Enabled = False
        txt_friendscline.Text = ""

        ' C-line editor fields; txt_friendscline in the block above is cleared but keeps its
        ' enabled state.
        txt_clinehost.Text = ""
        txt_clinehost.Enabled = False
        txt_clineuser.Text = ""
        txt_clineuser.Enabled = False
        txt_clinepass.Text = ""
        txt_clinepass.Enabled = False
        txt_clineport.Text = ""
        txt_clineport.Enabled = False
        txt_clinehops.Text = ""
        txt_clinehops.Enabled = False
        cmb_clineemus.Text = "no"
        cmb_clineemus.Enabled = False
        txt_clinefilter.Text = ""
        txt_clinefilter.Enabled = False
        chk_clinedisabled.Checked = False
        chk_clinedisabled.Enabled = False
        chk_clinesort.Enabled = False
        btn_cenableall.Enabled = False
        btn_cdisableall.Enabled = False
    End Sub
    'main reset. nulls values, used on get startup config
    Private Sub fullreset()
        ' Empties every per-line list, so the index-aligned lists start together at zero length
        ' before flineadd refills them.
        fuser.Clear()
        fpass.Clear()
        fhops.Clear()
        femus.Clear()
        femm.Clear()
        freshares.Clear()
        fexclude.Clear()
        fexcludesid.Clear()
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

        ' Sort links and line-number lists are indexed like the data lists and must be emptied
        ' with them.
        fline_sortlink.Clear()
        flinenumber.Clear()
        clinenumber.Clear()
        cline_sortlink.Clear()

        ' Zeroes the parse cursors and counters; flinecount in particular is the insert index
        ' flineadd uses next.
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
    Private Sub txt_flinehops_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_flinehops.KeyPress
        ' Rejects any non-digit keystroke, so hops can only be typed as a number.
        If Char.IsDigit(e.KeyChar) = False Then e.Handled = True
        ' Backspace (8) and NUL (0) are let through after the digit test so the text stays
        ' editable.
        If e.KeyChar = Chr(8) Then e.Handled = False
        If e.KeyChar = Chr(0) Then e.Handled = False
    End Sub
    Private Sub txt_flinehops_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_flinehops.LostFocus
        ' Pasted text does not pass through KeyPress, so spaces are stripped again here before the
        ' value is stored.
        spacecutter = txt_flinehops.Text
        txt_flinehops.Text = spacecutter.Replace(" ", "")

        ' btn_flinenew is disabled while a new line is being typed, so in that mode edits stay in
        ' the text box and no list entry is overwritten.
        If (lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True) Then
            fcurrentitemedit = txt_flinehops.Text

            ' When sorted, fcurrentitem indexes the sorted copy; fline_sortlink maps it to the
            ' source index, and both must change or the two views drift apart.
            If flinesorted = True Then
                fhopssort(fcurrentitem) = fcurrentitemedit
                fhops(fline_sortlink(fcurrentitem)) = fcurrentitemedit
            End If
            If flinesorted = False Then fhops(fcurrentitem) = fcurrentitemedit
        End If
    End Sub
    ''' <summary>
    ''' Same write-back as hops, and also rebuilds the "C: host port user pass" line shown to the
    ''' user from the stored user and password.
    ''' </summary>
    Private Sub txt_flinepass_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_flinepass.LostFocus
        spacecutter = txt_flinepass.Text
        txt_flinepass.Text = spacecutter.Replace(" ", "")

        If (lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True) Then
            fcurrentitemedit = txt_flinepass.Text

            If flinesorted = True Then
                fpasssort(fcurrentitem) = fcurrentitemedit
                fpass(fline_sortlink(fcurrentitem)) = fcurrentitemedit
                If btn_flinenew.Enabled = True Then
                    ' Reads from the sorted lists here because fcurrentitem is a sorted-view index
                    ' in this branch.
                    txt_friendscline.Text = "C: " + cmb_host.Text + " " + txt_portoptional.Text + " " + fusersort(fcurrentitem) + " " + fpasssort(fcurrentitem)
                End If
            End If
            If flinesorted = False Then
                fpass(fcurrentitem) = fcurrentitemedit
                If btn_flinenew.Enabled = True Then
                    txt_friendscline.Text = "C: " + cmb_host.Text + " " + txt_portoptional.Text + " " + fuser(fcurrentitem) + " " + fpass(fcurrentitem)
                End If
            End If
        End If
    End Sub
    Private Sub txt_flinereshares_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_flinereshares.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then e.Handled = True
        If e.KeyChar = Chr(8) Then e.Handled = False
        If e.KeyChar = Chr(0) Then e.Handled = False
    End Sub
    Private Sub txt_flinereshares_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_flinereshares.LostFocus
        spacecutter = txt_flinereshares.Text
        txt_flinereshares.Text = spacecutter.Replace(" ", "")

        If (lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True) Then
            ' An empty reshare field falls back to "2", the same default flineadd stores when a
            ' line has no reshare rule.
            If txt_flinereshares.Text <> "" Then
                fcurrentitemedit = txt_flinereshares.Text
            Else
                fcurrentitemedit = "2"
                txt_flinereshares.Text = "2"
            End If
            If flinesorted = True Then
                fresharessort(fcurrentitem) = fcurrentitemedit
                freshares(fline_sortlink(fcurrentitem)) = fcurrentitemedit
            End If
            If flinesorted = False Then freshares(fcurrentitem) = fcurrentitemedit
        End If
    End Sub

    Private Sub txt_flinehost_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_flinehost.KeyPress
        ' Key 32 is a space; the host is kept as a single token, and flineadd also strips spaces
        ' from it.
        If e.KeyChar = Chr(32) Then e.Handled = True
    End Sub
    Private Sub txt_flinehost_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_flinehost.LostFocus
        spacecutter = txt_flinehost.Text
        txt_flinehost.Text = spacecutter.Replace(" ", "")

        If (lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True) Then
            fcurrentitemedit = txt_flinehost.Text

            ' An empty host is stored as "None", the placeholder flineadd uses for a line without
            ' a host.
            If txt_flinehost.Text <> "" Then
                fcurrentitemedit = txt_flinehost.Text
            Else
                fcurrentitemedit = "None"
            End If

            If flinesorted = True Then
                fhostsort(fcurrentitem) = fcurrentitemedit
                fhost(fline_sortlink(fcurrentitem)) = fcurrentitemedit
            End If
            If flinesorted = False Then fhost(fcurrentitem) = fcurrentitemedit
        End If
    End Sub
#Region "Fline add, new and delete buttons and logic"
    Private Sub btn_flinenew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_flinenew.Click
        ' Enters new-entry mode: actions that read or write the whole config are locked, and only
        ' Add stays on to commit the line.
        btn_ocamcfg.Enabled = False
        btn_bcamcfg.Enabled = False
        btn_get.Enabled = False
        btn_ucamcfg.Enabled = False
        btn_scamcfg.Enabled = False
        btn_clip1paste.Enabled = False
        btn_flinenew.Enabled = False
        btn_flinedelete.Enabled = False
        btn_flineadd.Enabled = True
        chk_flinesort.Enabled = False
        btn_generatepass.Enabled = True
        btn_fenableall.Enabled = False
        btn_fdisableall.Enabled = False
        '' ----
        If count > 1 And getcfgsuccess = 1 Then
            EnableFlines()
        End If
        ''
        lst_flines.ClearSelected()
        txt_flineuser.Text = ""
        txt_flinepass.Text = ""
        txt_flinehops.Text = ""
        cmb_flineemus.Text = "no"
        cmb_flineemm.Text = "no"
        txt_flinereshares.Text = ""
        txt_flineexclude.Text = ""
        txt_flineexcludesid.Text = ""
        txt_flinehost.Text = ""
        chk_flinedisabled.Checked = False
        txt_friendscline.Text = ""
        txt_flineuser.Focus()
    End Sub
    Private Sub flineadd(ByVal type As String, ByVal typecount As Integer)
        ' Parses linetmpstring as "F: user pass hops emu emm {reshares/excludes} {sids} host" and
        ' appends one entry at index flinecount to each list. linetmpstring must hold at least six
        ' characters, or Substring(0, 6) throws.
        Dim tmp2 As String
        Dim tmp3() As String
        Dim disableflag As Integer = 0
        '' {user_id:password hops emu emm_forceautoON {nrequests:droptime,nrequestb:droptime...}[globalinverseexcludes] [hostname]
        ''----Firstline handler for lines pre-existing on load
        If linetmpstring.Substring(0, 6) = "#F!!!#" Then
            linetmpstring = linetmpstring.Substring(7) '' removes flag
            fenabled.Insert(flinecount, "0") '' disabled
        Else
            fenabled.Insert(flinecount, "1") '' enabled
        End If
        '' gets user, pass, hops, emu, emm
        ' A trailing space lets a line that ends right after emm be read like one with more fields.
        linetmpstring = linetmpstring & " "
        ' The first space ends the "F:" token. For "F: bob pw 1 0 0 " this gives 3, and flinecut
        ' becomes "bob pw 1 0 0 ", from which the next space (4) yields "bob".
        flineposition = InStr(linetmpstring, " ")
        flinecut = linetmpstring.Substring(flineposition)
        flineposition = InStr(flinecut, " ")
        ' Each of user, pass, hops, emu and emm must be followed by a space (emm by the one added
        ' above). If a field is missing, InStr returns 0 and Substring(0, -1) throws.
        flinecutsegment = flinecut.Substring(0, flineposition - 1)
        fuser.Insert(flinecount, flinecutsegment)
        ' Each field repeats the pattern: cut past the current token, then find the space that
        ' ends the next one.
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
        ' Emu and emm are stored as the "no"/"yes" text that the combo boxes display.
        If flinecutsegment = "0" Then flinecutsegment = "no"
        If flinecutsegment = "1" Then flinecutsegment = "yes"
        femus.Insert(flinecount, flinecutsegment)
        'emm
        flineposition = InStr(flinecut, " ")
        flinecut = flinecut.Substring(flineposition)
        flineposition = InStr(flinecut, " ")
        flinecutsegment = flinecut.Substring(0, flineposition - 1)
        If flinecutsegment = "0" Then flinecutsegment = "no"
        If flinecutsegment = "1" Then flinecutsegment = "yes"
        femm.Insert(flinecount, flinecutsegment)
        ' finally gets resharesegments, if blank, fires default(s) with empty exclude.
        ' if shareset, gets reshare, checks for blank exclude, then fires for each exclude.
        ' fires default with reshare after cycles
        flinecut = Trim(flinecut.Substring(1))
        Dim linetmpexcludes As String = ""

        ' The first "{...}" block holds reshare rules of the form 0:0:n and CAID:ident:hops
        ' excludes. If there is no block, the defaults reshare "2" and exclude "None" are used.
        flineposition = InStr(flinecut, "{")
        If flineposition > 0 Then
            flinecut = Trim(flinecut.Substring(flineposition))
            flinecutsegment = Trim(flinecut.Substring(0, InStr(flinecut, "}") - 1))
            If Trim(flinecutsegment) = "" Then
                freshares.Insert(flinecount, "2")
                fexclude.Insert(flinecount, "None")
            Else
                ' A comma means several rules, which the loop walks one segment at a time; without
                ' a comma, the single rule is handled in the Else branch.
                flineposition = InStr(flinecutsegment, ",")
                If flineposition > 0 Then
                    flinecutsegment = Trim(flinecut.Substring(0, flineposition - 1))
                    Do While flineposition <> 0
                        ''ReshareS Parse
                        If InStr(Trim(flinecutsegment), "0:0:") And Len(Trim(flinecutsegment)) = 5 Then
                            ' For "0:0:1, 0100:000000:2 }", index 4 holds "1", which becomes the
                            ' reshare value. The cut then leaves "0100:000000:2 }", whose segment
                            ' "0100:000000:2" has no comma and is stored as the exclude.
                            flinecutsegment = Trim(flinecut.Substring(4, 1))
                            freshares.Insert(flinecount, flinecutsegment)
                            'cut reshares portion and get after segment(s) loaded by exclude parse
                            flinecut = Trim(flinecut.Substring(flineposition + 1)) ''this removes the reshare
                            flinecutsegment = Trim(flinecut.Substring(0, InStr(flinecut, "}") - 1)) ''cuts for comma check
                            ''Exclude code 
                            flineposition = InStr(flinecutsegment, ",") ''extra comma check.
                            If flineposition = 0 Then
                                Dim tmp2count As Integer = 0
                                linetmpexcludes = Trim(linetmpexcludes & flinecutsegment) '' adds last exclude
                                flinecut = Trim(flinecut.Substring(Len(flinecutsegment)))
                                flineposition = InStr(flinecutsegment, ",") ''check for no exclude RxEx line
                                tmp2count = Len(linetmpexcludes)
                                ' Spaces and a trailing comma are removed so the stored exclude
                                ' list has no dangling separator.
                                If tmp2count > 2 Then
                                    linetmpexcludes = linetmpexcludes.Replace(" ", "")
                                    tmp2count = Len(linetmpexcludes)
                                    If Trim(linetmpexcludes.Substring(tmp2count - 1, 1)) = "," Then linetmpexcludes = Trim(linetmpexcludes.Substring(0, tmp2count - 1))
                                End If
                                If linetmpexcludes = "" Then
                                    fexclude.Insert(flinecount, "None")
                                Else
                                    fexclude.Insert(flinecount, linetmpexcludes)
                                End If
                            Else
                                flinecutsegment = Trim(flinecut.Substring(0, flineposition - 1))
                            End If
                            ' Marks that a reshare value was already inserted, so the exclude path
                            ' below does not add the default "2" as well.
                            disableflag = 1
                        Else
                            ''Exclude code
                            linetmpexcludes = linetmpexcludes & flinecutsegment '' loads h0p or other after col and nrac load
                            flinecut = Trim(flinecut.Substring(flineposition + 1))
                            flinecutsegment = Trim(flinecut.Substring(0, InStr(flinecut, "}") - 1)) ''cuts for comma check
                            flineposition = InStr(flinecutsegment, ",")
                            If flineposition > 0 Then
                                linetmpexcludes = linetmpexcludes & ", "
                                flinecutsegment = Trim(flinecut.Substring(0, flineposition - 1))
                            Else
                                If flinecutsegment <> "" Then linetmpexcludes = linetmpexcludes & ", " & flinecutsegment '' loads last exclude before reshare.
                                If disableflag = 0 Then freshares.Insert(flinecount, "2")
                                fexclude.Insert(flinecount, linetmpexcludes) '' fires exclude before or after reshare because they are loaded on separate CCcam lines.
                            End If
                        End If
                    Loop
                Else
                    ' Single rule: "{ 0:0:1 }" gives reshare "1" and exclude "None", while any
                    ' other single rule becomes the exclude with reshare "2".
                    flineposition = InStr(Trim(flinecut.Substring(0, InStr(flinecut, "}") - 1)), "0:0:")
                    If flineposition > 0 Then
                        flinecutsegment = Trim(flinecut.Substring(4, 1))
                        freshares.Insert(flinecount, flinecutsegment)
                        fexclude.Insert(flinecount, "None")
                    Else
                        freshares.Insert(flinecount, "2")
                        fexclude.Insert(flinecount, flinecutsegment)
                    End If
                End If
            End If
        Else
            freshares.Insert(flinecount, "2")
            fexclude.Insert(flinecount, "None")
        End If

        ' SID Exclude
        Dim exclude_counter As Integer = 0
        Dim tmp3tmp3 As ArrayList = New ArrayList

        ' Skips past the "}" that closes the reshare block, so the next "{" found is the SID
        ' block.
        flineposition = InStr(Trim(flinecut), "}")
        If flineposition > 0 Then
            flinecut = Trim(flinecut.Substring(flineposition))
        End If
        flineposition = InStr(flinecut, "{")

        If flineposition > 0 Then
            flinecut = flinecut.Substring(flineposition)
            flinecutsegment = Trim(flinecut.Substring(0, InStr(flinecut, "}") - 1))
            If Trim(flinecutsegment) = "" Then
                fexcludesid.Insert(flinecount, "None")
            Else
                tmp3 = Split(flinecutsegment, ",")
                If Trim(flinecutsegment) = "" Then
                    fexcludesid.Insert(flinecount, "None")
                Else
                    '-----------------filter dulicates---------------
                    For index_filter As Integer = 0 To UBound(tmp3)
                        ' Drops duplicates: tmp2 gathers the values already seen, each followed by
                        ' a comma, and a value is kept only if ",value," is not yet in it. "0001,
                        ' 0002, 0001" keeps 0001 and 0002.
                        If InStr("," & tmp2, "," & Trim(tmp3(index_filter)) & ",") = 0 Then
                            tmp3tmp3.Add(Trim(tmp3(index_filter)))
                        End If
                        tmp2 = tmp2 + Trim(tmp3(index_filter)) + ","
                    Next
                    tmp3 = tmp3tmp3.ToArray(GetType(String))
                    '----------------filter dulicates------------------
                    tmp2 = String.Join(", ", tmp3)
                    ' UBound is the count minus one, so up to exclude_sid_limit SIDs are stored
                    ' whole; a longer list keeps only the first exclude_sid_limit entries and
                    ' shows the message.
                    If UBound(tmp3) < exclude_sid_limit Then
                        fexcludesid.Insert(flinecount, tmp2)
                    Else
                        tmp2 = ""
                        For index As Integer = 0 To (exclude_sid_limit - 1)
                            If index = (exclude_sid_limit - 1) Then
                                tmp2 = tmp2 + tmp3(index)
                            Else
                                tmp2 = tmp2 + tmp3(index) + ", "
                            End If
                        Next
                        fexcludesid.Insert(flinecount, tmp2)

                        MsgBox("SID limit of 120 reached")
                    End If
                End If
            End If
        Else
            fexcludesid.Insert(flinecount, "None")
        End If

        ' final cleanup
        flineposition = InStr(flinecut, "}")
        While flineposition > 0
            flinecut = flinecut.Substring(flineposition)
            flineposition = InStr(flinecut, "}")
        End While
        flinecutsegment = flinecut.Replace(" ", String.Empty)
        If Len(flinecutsegment) > 1 Then
            fhost.Insert(flinecount, flinecutsegment)
        Else
            fhost.Insert(flinecount, "None")
        End If
        ''global sequence
        If type = "PRE" Then
            flinenumber.Insert(flinecount, typecount)

        Else
            flinenumber.Insert(flinecount, Convert.ToInt32(flinextmp))
        End If
        ' The user name is added to lst_flines at the same position as the list entries.
        ' Incrementing flinecount keeps the next call aligned with it.
        lst_flines.Items.Add(fuser(flinecount))
        flinecount = flinecount + 1
    End Sub
#End Region

End Class
