' Downloads a configuration file over FTP, shows it line by line, and fills the F line and C line
' editors from parallel per-field lists kept in file order, plus a rebuilt set of sorted lists in
' list box order. A Get click clears getcfgsuccess, get_config puts the file text (or error text)
' into txt_config and sets the flag to 1 only on success, and text_to_listbox then fills
' lst_config, runs line_search for "F" and "C", selects the first entries and calls line_populate.
' line_sort builds the *sort lists and the fline_sortlink/cline_sortlink maps from display
' position to file index. The flinesorted and clinesorted flags tell line_populate which set to
' read, so they must match how each list box is currently ordered.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies one record into the edit controls: the F branch reads index fcurrentitem and the C
    ''' branch reads ccurrentitem, taken from the *sort lists when the matching sorted flag is True
    ''' (list box order) or from the file-order lists otherwise. Any argument other than "F" or "C"
    ''' changes nothing.
    ''' </summary>
    Private Sub line_populate(ByVal populateforc As String)
        'Populates the config options fields for selected line 

        Select Case populateforc

            Case "F"
                If flinesorted = True Then
                    txt_flineuser.Text = fusersort(fcurrentitem)
                    txt_flinepass.Text = fpasssort(fcurrentitem)
                    txt_flinehops.Text = fhopssort(fcurrentitem)
                    cmb_flineemus.Text = femussort(fcurrentitem)
                    cmb_flineemm.Text = femmsort(fcurrentitem)
                    txt_flinereshares.Text = fresharessort(fcurrentitem)
                    txt_flineexclude.Text = fexcludesort(fcurrentitem)
                    txt_flineexcludesid.Text = fexcludesidsort(fcurrentitem)

                    ' "None" is the stored marker for an empty exclusion and is shown as a blank
                    ' field.
                    If fexcludesort(fcurrentitem) = "None" Then
                        txt_flineexclude.Text = ""
                    End If

                    If fexcludesidsort(fcurrentitem) = "None" Then
                        txt_flineexcludesid.Text = ""
                    End If

                    txt_flinehost.Text = fhostsort(fcurrentitem)

                    ' Only the exact value "0" counts as disabled; any other value, including an
                    ' empty string, leaves the box unchecked.
                    If fenabledsort(fcurrentitem) = "0" Then
                        chk_flinedisabled.Checked = True
                    Else
                        chk_flinedisabled.Checked = False
                    End If

                    ' Builds a C line preview from the server combo, the optional port and this
                    ' record's user and password, joined by single spaces; host "h", port "12000",
                    ' user "u", pass "p" gives "C: h 12000 u p", and an empty port leaves two
                    ' spaces in a row.
                    txt_friendscline.Text = "C: " + cmb_host.Text + " " + txt_portoptional.Text + " " + fusersort(fcurrentitem) + " " + fpasssort(fcurrentitem)
                Else
                    ' Same fields as above, but fcurrentitem is read as a file-order index into
                    ' the unsorted lists.
                    txt_flineuser.Text = fuser(fcurrentitem)
                    txt_flinepass.Text = fpass(fcurrentitem)
                    txt_flinehops.Text = fhops(fcurrentitem)
                    cmb_flineemus.Text = femus(fcurrentitem)
                    cmb_flineemm.Text = femm(fcurrentitem)
                    txt_flinereshares.Text = freshares(fcurrentitem)
                    txt_flineexclude.Text = fexclude(fcurrentitem)
                    txt_flineexcludesid.Text = fexcludesid(fcurrentitem)

                    If fexclude(fcurrentitem) = "None" Then
                        txt_flineexclude.Text = ""
                    End If

                    If fexcludesid(fcurrentitem) = "None" Then
                        txt_flineexcludesid.Text = ""
                    End If

                    txt_flinehost.Text = fhost(fcurrentitem)

                    If fenabled(fcurrentitem) = "0" Then
                        chk_flinedisabled.Checked = True
                    Else
                        chk_flinedisabled.Checked = False
                    End If

                    txt_friendscline.Text = "C: " + cmb_host.Text + " " + txt_portoptional.Text + " " + fuser(fcurrentitem) + " " + fpass(fcurrentitem)
                End If

            ' Mirrors the F branch but has no "None" handling and builds no preview text.
            Case "C"
                If clinesorted = True Then
                    txt_clinehost.Text = chostsort(ccurrentitem)
                    txt_clineuser.Text = cusersort(ccurrentitem)
                    txt_clinepass.Text = cpasssort(ccurrentitem)
                    txt_clineport.Text = cportsort(ccurrentitem)
                    cmb_clineemus.Text = cemussort(ccurrentitem)
                    txt_clinehops.Text = chopssort(ccurrentitem)
                    txt_clinefilter.Text = cfiltersort(ccurrentitem)

                    If cenabledsort(ccurrentitem) = "0" Then
                        chk_clinedisabled.Checked = True
                    Else
                        chk_clinedisabled.Checked = False
                    End If
                Else
                    txt_clinehost.Text = chost(ccurrentitem)
                    txt_clineuser.Text = cuser(ccurrentitem)
                    txt_clinepass.Text = cpass(ccurrentitem)
                    txt_clineport.Text = cport(ccurrentitem)
                    cmb_clineemus.Text = cemus(ccurrentitem)
                    txt_clinehops.Text = chops(ccurrentitem)
                    txt_clinefilter.Text = cfilter(ccurrentitem)

                    If cenabled(ccurrentitem) = "0" Then
                        chk_clinedisabled.Checked = True
                    Else
                        chk_clinedisabled.Checked = False
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' End ends the whole process at once, without running any form closing events.
    ''' </summary>
    Private Sub btn_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End
    End Sub

    Private Sub btn_get_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_get.Click
        ' Cleared before every attempt so that a success left over from an earlier download cannot
        ' trigger a rebuild after this one fails.
        getcfgsuccess = 0
        'Main RF getconfig sub 1st step
        If cmb_host.Text = "" Then
            ' An empty server address stops here, before any FTP work starts.
            MsgBox("Please enter Server address")
        Else
            get_config()

            If getcfgsuccess = 1 Then
                ' The lists are rebuilt only when get_config has set the flag to 1.
                text_to_listbox() 'Call text to listbox
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the view from txt_config: every text line goes into lst_config, then line_search
    ''' fills the F and C list boxes, the first entry of each is selected and shown, and the
    ''' controls that need at least one entry are enabled.
    ''' </summary>
    Private Sub text_to_listbox()
        'Stops config builing bug
        fullreset()

        'Reset F & C Line Items 0
        flinecount = 0
        ' Counters start at zero before line_search runs for each line type.
        clinecount = 0

        'Clear the listbox
        lst_flines.Items.Clear()
        lst_clines.Items.Clear()
        lst_config.Items.Clear()

        'Puts after every new line
        linetmplines = Split(txt_config.Text, vbNewLine)

        ' BeginUpdate and EndUpdate hold back redrawing until every line has been added, instead
        ' of redrawing once per line.
        lst_config.BeginUpdate()

        ' Splitting on vbNewLine (CR LF) works because get_config has already turned every line
        ' break into CR LF; empty text still yields one empty element.
        For flinextmp = 0 To UBound(linetmplines)
            lst_config.Items.Add(linetmplines(flinextmp))
        Next flinextmp

        lst_config.EndUpdate()

        ' The temporary array is released once its contents are in the list box.
        Erase linetmplines

        'Grey out rest of form
        count = lst_config.Items.Count

        ' Needs at least two items, so a one-line or empty file (one empty item) leaves these
        ' buttons disabled.
        If count > 1 Then
            btn_flinenew.Enabled = True
            btn_ucamcfg.Enabled = True
            btn_scamcfg.Enabled = True
            btn_clip1paste.Enabled = True
            btn_clinenew.Enabled = True
        End If

        'Add successful line comments to correct listbox
        line_search("F")

        'Add successful line comments to correct listbox
        line_search("C")

        'Sets the 1st Item as selected to enable Save btn to be pressed
        If lst_flines.Items.Count > 0 Then
            ' -1 means nothing is selected; choosing the first entry gives the later code a
            ' selection to work with.
            If lst_flines.SelectedIndex = "-1" Then
                lst_flines.SetSelected(0, True)
            End If
        End If

        If lst_clines.Items.Count > 0 Then
            If lst_clines.SelectedIndex = "-1" Then
                lst_clines.SetSelected(0, True)
            End If
        End If

        'Populates the config options fields for "F" 1st line
        If lst_flines.Items.Count > 0 Then
            ' line_populate reads the record at fcurrentitem, not the list box selection itself.
            line_populate("F")
        End If

        'Populates the config options fields for "C" 1st line
        If lst_clines.Items.Count > 0 Then
            line_populate("C")
        End If

        'Enable the other controls now there is a line in the listboxes
        If lst_flines.Items.Count > 0 Then
            ' Sort, delete and enable/disable-all all index into the lists, so they stay off while
            ' the list is empty.
            chk_flinesort.Enabled = True
            btn_flinedelete.Enabled = True
            btn_fenableall.Enabled = True
            btn_fdisableall.Enabled = True
        End If

        If lst_clines.Items.Count > 0 Then
            chk_clinesort.Enabled = True
            btn_clinedelete.Enabled = True
            btn_cenableall.Enabled = True
            btn_cdisableall.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs one FTP session per call: unlock, set timeouts and login, connect, change to txt_path,
    ''' download the file as text and disconnect. On success getcfgsuccess becomes 1 and the form
    ''' and sort state are reset; on each failure a message box is shown and getcfgsuccess stays 0.
    ''' </summary>
    Private Sub get_config()
        txt_config.Clear()

        Dim loginStatus2 As System.Int64

        Dim ftp As New Chilkat.Ftp2()
        Dim success As Boolean
        ' The Chilkat Ftp2 component must be unlocked before use; if that fails, nothing is sent
        ' over the network.
        success = ftp.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
        If (success = False) Then
            MsgBox("Connection Failed")
            loginStatus2 = "0"
            Exit Sub
        End If

        'Put in some conncetion timeout settings to speed things up
        ftp.IdleTimeoutMs = 5000
        ftp.ConnectTimeout = 4

        'Connect and login to the FTP server.
        'Sets the hostname, login
        ftp.Hostname = cmb_host.Text
        ftp.Username = txt_ftpuser.Text
        ftp.Password = txt_ftppass.Text
        ' Val returns 0 for text that does not start with a number.
        ftp.Port = Val(txt_ftpport.Text)

        If Not (chk_pasv.Checked) Then
            ftp.Passive = False
        Else
            ftp.Passive = True
        End If

        ' The session log records the FTP exchange so it can be appended to txt_log.
        ftp.KeepSessionLog = True
        ' ASCII transfer type for the text file download.
        ftp.SetTypeAscii()

        success = ftp.Connect()
        txt_log.AppendText(ftp.SessionLog & vbNewLine)

        If (success <> True) Then
            ' A fail reason of "301" gets an "Incorrect Login" message; every other reason gets
            ' the generic message.
            loginStatus2 = ftp.ConnectFailReason

            If loginStatus2 = "301" Then
                ftp.Disconnect()
                MsgBox("Incorrect Login")
                loginStatus2 = "0"
                Exit Sub
            Else
                ftp.Disconnect()
                MsgBox("Connection Failed")
                loginStatus2 = "0"
                Exit Sub
            End If
        End If

        'Change directories to the configuration file location
        success = ftp.ChangeRemoteDir(txt_path.Text)
        If (success <> True) Then
            ftp.Disconnect()
            MsgBox("Connection Failed")
            loginStatus2 = "0"
            Exit Sub
        End If

        'Get the config file
        Dim configfile As String
        configfile = "CCcam.cfg"
        Dim cfgfile As String
        ' The file name is fixed; only the remote directory comes from the form.
        cfgfile = ftp.GetRemoteFileTextData(configfile)

        ' Turns every line break into CR LF so the split in text_to_listbox gives one item per
        ' line.
        cfgfile = FixNewLineChars(cfgfile)

        'Drop the file into the config control
        txt_config.Clear()

        ' When the download returns nothing, Chilkat's LastErrorText goes into txt_config instead,
        ' and the check below reads it. txt_config.Text is empty here after Clear, so only the new
        ' text is added.
        If cfgfile = vbNullString Then

            txt_config.AppendText(txt_config.Text & ftp.LastErrorText)
        Else

            txt_config.AppendText(txt_config.Text & cfgfile)
        End If
        ftp.Disconnect()

        ' Success is judged from the text alone: any text holding the Chilkat log marker counts as
        ' a failure, and the "No such file" wording gets a path hint.
        If InStr(txt_config.Text, "ChilkatLog:") Then
            If InStr(txt_config.Text, "CCcam.cfg: No such file or directory") Then
                MsgBox("CCcam.cfg not found : Check Path")
            Else
                MsgBox("Connection Failed")
            End If
        Else
            getcfgsuccess = 1

            'Go back to main RF Cfg and continue
            If getcfgsuccess = 1 Then
                ' Resets state and turns both sort views off so that line_populate reads the
                ' file-order lists of the newly loaded file.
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
            End If
        End If

        Dim strText As String
        strText = ftp.SessionLog
        ' Reached only after a download attempt, since the earlier failures leave the sub before
        ' this point.
        txt_log.AppendText(ftp.SessionLog & vbNewLine)

    End Sub

    ''' <summary>
    ''' Maps every line-break form to a bell character placeholder and then turns each placeholder
    ''' into CR LF. CR LF is replaced first so that it becomes one break, not two; for example "a"
    ''' CR LF "b" LF "c" CR "d" becomes "a", "b", "c", "d" separated by CR LF. Any bell character
    ''' already in the text also becomes a line break.
    ''' </summary>
    Private Function FixNewLineChars(ByVal Text As String) As String
        Dim vbBel As String = Chr(7)

        Dim full As String

        Text = Replace(Text, vbCrLf, vbBel)
        Text = Replace(Text, vbLF, vbBel)
        Text = Replace(Text, vbCR, vbBel)
        Text = Replace(Text, vbLF & vbCR, vbBel)
        full = Replace(Text, vbBel, vbCrLf)

        Return full

    End Function

    ''' <summary>
    ''' Rebuilds the *sort lists in the current list box order. For each displayed entry it takes
    ''' the first file index y not yet used whose user (F) or host (C) matches the text, so
    ''' duplicates go to different records in file order. For fuser {"bob","al","bob"} shown as
    ''' {"al","bob","bob"}, fline_sortlink becomes {1,0,2}.
    ''' </summary>
    Private Sub line_sort(ByVal linesortforc As String)
        Dim fremember As Integer
        fremember = 0

        Dim cremember As Integer
        cremember = 0

        Dim y As Integer

        Dim gofor1 As Integer
        Dim goforc1 As Integer
        Dim goforf1 As Integer

        Select Case linesortforc

            Case "F"
                'Clear the current FTP F Sort lists
                fusersort.Clear()
                fpasssort.Clear()
                fhopssort.Clear()
                femussort.Clear()
                femmsort.Clear()
                fresharessort.Clear()
                fexcludesort.Clear()
                fexcludesidsort.Clear()
                fhostsort.Clear()
                fenabledsort.Clear()

                'Upsort
                fline_sortlink.Clear()

                ' The list box count must equal the length of the file-order lists, because the
                ' search walks y over the same range.
                gofor1 = lst_flines.Items.Count

                For goforf1 = 0 To gofor1 - 1

                    'Compare the current contents of lst_lfines to fline(fcount)
                    y = 0

                    'Look for the contents in the fline array by comparing flines with contents of fline
                    Do Until lst_flines.Items.Item(goforf1) = fuser(y) And Not fline_sortlink.Contains(y)

                        'Look for the contents in the fline array
                        If y <> (gofor1 - 1) Then y = y + 1

                    Loop

                    'Remember the "upsort to fline" value position of the first on

                    If flineremembersel = y And fremember = 0 Then
                        fremember = 1
                        flineremembersel = goforf1
                    End If

                    ' Insert at goforf1 appends, because the lists were cleared and are filled in
                    ' display order.
                    fusersort.Insert(goforf1, fuser(y))
                    fpasssort.Insert(goforf1, fpass(y))
                    fhopssort.Insert(goforf1, fhops(y))
                    femussort.Insert(goforf1, femus(y))
                    femmsort.Insert(goforf1, femm(y))
                    fresharessort.Insert(goforf1, freshares(y))
                    fexcludesort.Insert(goforf1, fexclude(y))
                    fexcludesidsort.Insert(goforf1, fexcludesid(y))
                    fhostsort.Insert(goforf1, fhost(y))
                    fenabledsort.Insert(goforf1, fenabled(y))

                    fline_sortlink.Insert(goforf1, y)
                Next goforf1

            ' Same method for C lines, matched on host through cline_sortlink.
            Case "C"
                chostsort.Clear()
                cusersort.Clear()
                cpasssort.Clear()
                cportsort.Clear()
                cemussort.Clear()
                chopssort.Clear()
                cfiltersort.Clear()
                cenabledsort.Clear()

                'Cline Upsort
                cline_sortlink.Clear()

                gofor1 = lst_clines.Items.Count

                For goforc1 = 0 To gofor1 - 1

                    'Compare the current contents of lst_clines to cline(ccount)
                    y = 0

                    'Look for the contents in the cline array by comparing clines with contents of cline
                    Do Until lst_clines.Items.Item(goforc1) = chost(y) And Not cline_sortlink.Contains(y)

                        'Look for the contents in the cline array
                        If y <> (gofor1 - 1) Then y = y + 1

                    Loop

                    'Remember the "upsort to cline" value position of the first on

                    If clineremembersel = y And cremember = 0 Then
                        cremember = 1
                        clineremembersel = goforc1
                    End If

                    chostsort.Insert(goforc1, chost(y))
                    cusersort.Insert(goforc1, cuser(y))
                    cpasssort.Insert(goforc1, cpass(y))
                    cportsort.Insert(goforc1, cport(y))
                    cemussort.Insert(goforc1, cemus(y))
                    chopssort.Insert(goforc1, chops(y))
                    cfiltersort.Insert(goforc1, cfilter(y))
                    cenabledsort.Insert(goforc1, cenabled(y))

                    cline_sortlink.Insert(goforc1, y)
                Next goforc1
        End Select
    End Sub

    ''' <summary>
    ''' Fills the editors straight from the file-order lists at the list box SelectedIndex, so it
    ''' assumes the list box is in file order and an item is selected.
    ''' </summary>
    Private Sub line_unsort(ByVal unsortforc As String)
        Select Case unsortforc

            'Get data from top line into fields
            Case "F"

                txt_flineuser.Text = fuser(lst_flines.SelectedIndex)
                txt_flinepass.Text = fpass(lst_flines.SelectedIndex)
                txt_flinehops.Text = fhops(lst_flines.SelectedIndex)
                cmb_flineemus.Text = femus(lst_flines.SelectedIndex)
                cmb_flineemm.Text = femm(lst_flines.SelectedIndex)
                txt_flinereshares.Text = freshares(lst_flines.SelectedIndex)

                txt_flineexclude.Text = fexclude(lst_flines.SelectedIndex)
                txt_flineexcludesid.Text = fexcludesid(lst_flines.SelectedIndex)

                If fexclude(lst_flines.SelectedIndex) = "None" Then
                    txt_flineexclude.Text = ""
                End If

                If fexcludesid(lst_flines.SelectedIndex) = "None" Then
                    txt_flineexcludesid.Text = ""
                End If

                txt_flinehost.Text = fhost(lst_flines.SelectedIndex)

                ' The enabled flag follows the same rule as in line_populate: only "0" ticks the
                ' disabled box.
                If lst_flines.Items.Count > 0 Then

                    If fenabled(lst_flines.SelectedIndex) = "0" Then
                        chk_flinedisabled.Checked = True
                    Else
                        chk_flinedisabled.Checked = False
                    End If
                Else
                    chk_flinedisabled.Checked = False
                End If

            Case "C"

                txt_clinehost.Text = chost(lst_clines.SelectedIndex)
                txt_clineuser.Text = cuser(lst_clines.SelectedIndex)
                txt_clinepass.Text = cpass(lst_clines.SelectedIndex)
                txt_clineport.Text = cport(lst_clines.SelectedIndex)
                cmb_clineemus.Text = cemus(lst_clines.SelectedIndex)
                txt_clinehops.Text = chops(lst_clines.SelectedIndex)
                txt_clinefilter.Text = cfilter(lst_clines.SelectedIndex)

                If lst_clines.Items.Count > 0 Then

                    If cenabled(lst_clines.SelectedIndex) = "0" Then
                        chk_clinedisabled.Checked = True
                    Else
                        chk_clinedisabled.Checked = False
                    End If
                Else
                    chk_clinedisabled.Checked = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Switches lst_flines between sorted and file order while keeping the same record selected.
    ''' The selected display index is saved first; when sorting, line_sort turns it into a sorted
    ''' position, and when unsorting, fline_sortlink maps it back, so with {1,0,2} a selected
    ''' display 0 returns to file index 1.
    ''' </summary>
    Private Sub chk_flinesort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_flinesort.Click
        'Sort flines by invert 
        flineremembersel = lst_flines.SelectedIndex

        Dim gofor1 As Integer
        gofor1 = lst_flines.Items.Count

        Dim goforf1 As Integer
        goforf1 = 0

        If chk_flinesort.Checked = True Then
            ' Setting Sorted sorts the existing items first, and line_sort then reads that sorted
            ' order to build the *sort lists.
            lst_flines.Sorted = True

            line_sort("F")

            lst_flines.Items.Clear()

            For goforf1 = 0 To gofor1 - 1
                ' Items are inserted from fusersort in the same order the list box already holds
                ' them.
                lst_flines.Items.Insert(goforf1, fusersort(goforf1))
            Next goforf1

            flinesorted = True

            'Setsthe first item as selected
            If lst_flines.Items.Count > 0 Then
                lst_flines.SetSelected(flineremembersel, True)
            End If

        End If

        If chk_flinesort.Checked = False Then

            lst_flines.Sorted = False

            'Clear list and populate with friendscfg

            lst_flines.Items.Clear()

            For goforf1 = 0 To gofor1 - 1
                lst_flines.Items.Insert(goforf1, fuser(goforf1))
            Next goforf1

            flinesorted = False

            'Setsthe first item as selected
            If lst_flines.Items.Count > 0 Then
                ' Unsorting relies on fline_sortlink from the last line_sort call to find the
                ' record's file position.
                lst_flines.SetSelected(fline_sortlink(flineremembersel), True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns lst_flines to file order by rebuilding it from fuser, refreshes the editors and then
    ''' marks the F view as unsorted.
    ''' </summary>
    Private Sub flinesortoff()
        lst_flines.Sorted = False

        Dim gofor1 As Integer
        gofor1 = lst_flines.Items.Count

        'Clear list and populate with friendscfg
        lst_flines.Items.Clear()

        Dim goforf1 As Integer
        goforf1 = 0

        For goforf1 = 0 To gofor1 - 1
            lst_flines.Items.Insert(goforf1, fuser(goforf1))
        Next goforf1

        line_populate("F")
        flinesorted = False
    End Sub

    ''' <summary>
    ''' C line version of flinesortoff, rebuilt from chost.
    ''' </summary>
    Private Sub clinesortoff()
        lst_clines.Sorted = False

        Dim gofor1 As Integer
        gofor1 = lst_clines.Items.Count

        'Clear list and populate with clinescfg
        lst_clines.Items.Clear()

        Dim goforc1 As Integer
        goforc1 = 0

        For goforc1 = 0 To gofor1 - 1
            lst_clines.Items.Insert(goforc1, chost(goforc1))
        Next goforc1

        line_populate("C")
        clinesorted = False
    End Sub

    ''' <summary>
    ''' Same sorting steps as checking chk_flinesort, but it always selects the first item instead
    ''' of restoring the earlier selection.
    ''' </summary>
    Private Sub flinesorton()
        'Sort flines by invert 

        Dim gofor1 As Integer
        gofor1 = lst_flines.Items.Count

        Dim goforf1 As Integer
        goforf1 = 0

        lst_flines.Sorted = True

        line_sort("F")

        lst_flines.Items.Clear()

        For goforf1 = 0 To gofor1 - 1
            lst_flines.Items.Insert(goforf1, fusersort(goforf1))
        Next

        flinesorted = True

        'Setsthe first item as selected
        If lst_flines.Items.Count > 0 Then
            lst_flines.SetSelected(0, True)
        End If
    End Sub

    ''' <summary>
    ''' C line version of flinesorton, filled from chostsort and selecting the first item.
    ''' </summary>
    Private Sub clinesorton()
        'Sort clines by invert 

        Dim gofor2 As Integer
        gofor2 = lst_clines.Items.Count

        Dim goforc1 As Integer
        goforc1 = 0

        lst_clines.Sorted = True
        line_sort("C")
        lst_clines.Items.Clear()

        For goforc1 = 0 To gofor2 - 1
            lst_clines.Items.Insert(goforc1, chostsort(goforc1))
        Next

        clinesorted = True

        'Setsthe first item as selected
        If lst_clines.Items.Count > 0 Then
            lst_clines.SetSelected(0, True)
        End If
    End Sub

End Class
