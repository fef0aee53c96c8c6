Imports System.Security.Cryptography
Imports System.Text
Imports Chilkat

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws each character from the 62 allowed ones with a cryptographic generator. A len of zero
    ''' or less returns an empty string.
    ''' </summary>
    Public Function GeneratePassword(ByVal len As Integer) As String
        ' Define the characters allowed
        ' being used in the password
        Dim allowableChars2 As String = "1234567890qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        Dim allowablecharcount As Integer = allowableChars2.Length()
        ' Create a new Instance of a cryptographic random number generator
        ' as Password generator
        Dim sb As New StringBuilder()
        Using random As RandomNumberGenerator = RandomNumberGenerator.Create()
            ' Upper bound 3 gives four bytes, exactly what ToUInt32 reads.
            Dim buffer(3) As Byte
            For i As Integer = 1 To len
                random.GetBytes(buffer)
                ' The four bytes form a UInt32 reduced modulo the alphabet size; e.g. 100 Mod 62 =
                ' 38 picks "E".
                sb.Append(
                    allowableChars2.Substring(
                    CInt(BitConverter.ToUInt32(buffer, 0) Mod CUInt(allowablecharcount)), 1
                    )
                )
            Next
        End Using

        Return sb.ToString()

    End Function

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        txt_host.Text = My.Settings.Host
        txt_ftpuser.Text = My.Settings.ftpuser
        txt_ftppass.Text = My.Settings.ftppass
        txt_portoptional.Text = My.Settings.portoptional
        txt_clip1.Text = My.Settings.clip1
        txt_defaultfilter.Text = My.Settings.defaultfilter
        txt_path.Text = My.Settings.ftppath
        ' Only the value "1" enables passive mode.
        If My.Settings.ftppasv = "1" Then
            chk_pasv.Checked = True
        Else
            chk_pasv.Checked = False
        End If
        ' Loading starts unsorted so line_populate reads the unsorted lists.
        flinesorted = False
        clinesorted = False
        ddsorted = False
    End Sub

    ''' <summary>
    ''' Same loading as text_to_listbox, run on the text already in txt_config without downloading.
    ''' </summary>
    Private Sub cmd_test_Click(sender As Object, e As EventArgs) Handles cmd_test.Click
        fullreset()
        flinecount = 0
        clinecount = 0
        lst_flines.Items.Clear()
        lst_clines.Items.Clear()
        lst_config.Items.Clear()
        linetmplines = Split(txt_config.Text, vbCrLf)
        lst_config.BeginUpdate()
        For flinextmp = 0 To UBound(linetmplines)
            lst_config.Items.Add(linetmplines(flinextmp))
        Next
        lst_config.EndUpdate()
        linetmplines = Nothing
        count = lst_config.Items.Count
        ' Split on an empty text returns one empty element, so count is 1 after a failed connect
        ' and the edit buttons stay disabled. Only CRLF separates lines; text with bare LF loads
        ' as a single line.
        If count > 1 Then
            chk_flinesort.Enabled = True
            btn_flinenew.Enabled = True
            btn_flinedelete.Enabled = True
            btn_ucamcfg.Enabled = True
            btn_scamcfg.Enabled = True

            btn_generatepass.Enabled = True
            chk_clinesort.Enabled = True
            btn_clinenew.Enabled = True
            btn_clinedelete.Enabled = True

        End If

        line_search("F")
        line_search("C")
        If lst_flines.Items.Count > 0 Then
            ' Selecting row 0 raises SelectedIndexChanged, which stores the index but only
            ' populates when the list has focus, hence the explicit line_populate calls below.
            If lst_flines.SelectedIndex = "-1" Then
                lst_flines.SetSelected(0, True)
            End If
        End If
        If lst_clines.Items.Count > 0 Then
            If lst_clines.SelectedIndex = "-1" Then
                lst_clines.SetSelected(0, True)
            End If
        End If
        If lst_flines.Items.Count > 0 Then
            line_populate("F")
        End If

        If lst_clines.Items.Count > 0 Then
            line_populate("C")
        End If

    End Sub
    ''' <summary>
    ''' Scans lst_config for one entry type, "F" or "C", and may insert separator lines, so count
    ''' can grow. The "C" pass therefore sees lines added by the "F" pass.
    ''' </summary>
    Private Sub line_search(ByVal linesearchforc As String)
        Dim linesearchlen, friendsline, connsline As Integer
        System.Windows.Forms.Application.DoEvents()
        linextmp2 = count - 1
        clinextmp2 = count - 1
        flinextmp2 = count - 1
        ' A VB For loop reads its end bound once, so raising linextmp2 inside the loop does not
        ' extend it. Assigning the loop variable at the end of each case does move it past the
        ' lines already consumed.
        For linextmp = 0 To linextmp2
            linetmpstring = lst_config.Items(linextmp)
            linesearchlen = Len(linetmpstring)
            If linesearchlen > 2 Then
                Select Case linesearchforc
                    Case "F"
                        flinextmp = linextmp
                        flinextmp2 = linextmp2
                        friendsline = InStr(linetmpstring, "# friends")
                        If friendsline <> 0 Then
                            friendsidentifier = 1
                            ' Skips the comment block under the header up to the first line
                            ' without '#', stopping at the last line so Items() stays in range.
                            Do Until (InStr(linetmpstring, "#") = 0) Or (flinextmp = count - 1)
                                flinextmp = flinextmp + 1
                                linetmpstring = lst_config.Items(flinextmp)
                            Loop

                            ' Makes sure a blank line sits before the first entry. When one is
                            ' inserted, the indexes and count shift by one so they keep pointing
                            ' at the same text.
                            If linetmpstring = vbCrLf Or linetmpstring = "" Then
                            Else
                                lst_config.Items.Insert(flinextmp, "")
                                flinextmp = flinextmp + 1
                                flinextmp2 = flinextmp2 + 1
                                count = count + 1
                            End If
                            flinestart_count = flinextmp
                            linetmpstring = lst_config.Items(flinextmp)
                            linesearchlen = Len(linetmpstring)
                        End If
                        If linesearchlen > 2 Then
                            ' Entries start with "F: " or "C: "; the length checks keep Substring
                            ' from throwing on shorter lines.
                            If linetmpstring.Substring(0, 3) = linesearchforc & ": " And linesearchlen > 2 Then
                                EnableFlines()
                                flineadd("", 0)
                            End If
                        End If
                        If linesearchlen > 5 Then
                            ' Lines beginning with #F!!!# are loaded as entries too, not skipped
                            ' as comments.
                            If linetmpstring.Substring(0, 6) = "#F!!!#" Then
                                EnableFlines()
                                flineadd("", 0)
                            End If
                        End If
                        linextmp = flinextmp
                        linextmp2 = flinextmp2
                    Case "C"
                        clinextmp = linextmp
                        clinextmp2 = linextmp2
                        connsline = InStr(linetmpstring, "# connections")
                        If connsline <> 0 Then
                            connectionsidentifier = 1
                            Do Until (InStr(linetmpstring, "#") = 0) Or (clinextmp = count - 1)
                                clinextmp = clinextmp + 1
                                linetmpstring = lst_config.Items(clinextmp)
                            Loop

                            If linetmpstring = vbCrLf Or linetmpstring = "" Then
                            Else
                                lst_config.Items.Insert(clinextmp, "")
                                clinextmp = clinextmp + 1
                                clinextmp2 = clinextmp2 + 1
                                count = count + 1
                            End If
                            clinestart_count = clinextmp
                            linetmpstring = lst_config.Items(clinextmp)
                            linesearchlen = Len(linetmpstring)
                        End If
                        If linesearchlen > 2 Then
                            If linetmpstring.Substring(0, 3) = linesearchforc & ": " And linesearchlen > 2 Then

                                EnableClines()
                                clineadd("", 0)
                            End If
                        End If
                        If linesearchlen > 5 Then
                            If linetmpstring.Substring(0, 6) = "#C!!!#" Then

                                EnableClines()
                                clineadd("", 0)
                            End If
                        End If
                        linextmp = clinextmp
                        linextmp2 = clinextmp2
                End Select
            End If
        Next
    End Sub
    Private Sub lst_flines_Click(sender As Object, e As EventArgs) Handles lst_flines.Click
        If lst_flines.Items.Count > 0 Then
            btn_flinenew.Enabled = True
        End If

    End Sub

    Private Sub lst_flines_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_flines.SelectedIndexChanged
        If lst_flines.SelectedIndex <> "-1" And lst_flines.Items.Count > 0 Then
            ' A cleared selection (-1) keeps the last stored index.
            fcurrentitem = lst_flines.SelectedIndex
        End If
        ' Selection changes made by code during loading do not populate here; the loaders call
        ' line_populate after the lists are filled.
        If lst_flines.Focused Then
            line_populate("F")
        End If

    End Sub

    Private Sub line_populate(ByVal populateforc As String)
        Select Case populateforc
            Case "F"
                ' When sorted, the list box order matches the *sort lists built by line_sort, so
                ' fcurrentitem indexes those instead.
                If flinesorted = True Then

                    txt_flineuser.Text = fusersort.Item(fcurrentitem)
                    txt_flinepass.Text = fpasssort.Item(fcurrentitem)
                    txt_flinehops.Text = fhopssort.Item(fcurrentitem)
                    cmb_flineemus.Text = femussort.Item(fcurrentitem)
                    cmb_flineemm.Text = femmsort.Item(fcurrentitem)
                    txt_flinereshares.Text = fresharessort.Item(fcurrentitem)
                    txt_flineexclude.Text = fexcludesort.Item(fcurrentitem)
                    ' "None" is shown as an empty exclude field.
                    If fexcludesort.Item(fcurrentitem) = "None" Then
                        txt_flineexclude.Text = ""
                    End If
                    txt_flinehost.Text = fhostsort.Item(fcurrentitem)
                    ' Only "0" counts as disabled; any other value leaves the entry enabled.
                    If fenabledsort.Item(fcurrentitem) = "0" Then
                        chk_flinedisabled.Checked = True
                    Else
                        chk_flinedisabled.Checked = False
                    End If
                    ' Builds a client line for the selected entry; e.g. host srv, port 12000, user
                    ' u1, pass p1 gives "C: srv 12000 u1 p1". An empty port leaves two spaces
                    ' between host and user.
                    txt_friendscline.Text = "C: " + txt_host.Text + " " + txt_portoptional.Text + " " + fusersort.Item(fcurrentitem) + " " + fpasssort.Item(fcurrentitem)
                Else
                    txt_flineuser.Text = fuser.Item(fcurrentitem)
                    txt_flinepass.Text = fpass.Item(fcurrentitem)
                    txt_flinehops.Text = fhops.Item(fcurrentitem)
                    cmb_flineemus.Text = femus.Item(fcurrentitem)
                    cmb_flineemm.Text = femm.Item(fcurrentitem)
                    txt_flinereshares.Text = freshares.Item(fcurrentitem)
                    txt_flineexclude.Text = fexclude.Item(fcurrentitem)
                    If fexclude.Item(fcurrentitem) = "None" Then
                        txt_flineexclude.Text = ""
                    End If
                    txt_flinehost.Text = fhost.Item(fcurrentitem)
                    If fenabled.Item(fcurrentitem) = "0" Then
                        chk_flinedisabled.Checked = True
                    Else
                        chk_flinedisabled.Checked = False
                    End If
                    txt_friendscline.Text = "C: " + txt_host.Text + " " + txt_portoptional.Text + " " + fuser.Item(fcurrentitem) + " " + fpass.Item(fcurrentitem)
                End If
            Case "C"
                If clinesorted = True Then
                    txt_clinehost.Text = chostsort.Item(ccurrentitem)
                    txt_clineuser.Text = cusersort.Item(ccurrentitem)
                    txt_clinepass.Text = cpasssort.Item(ccurrentitem)
                    txt_clineport.Text = cportsort.Item(ccurrentitem)
                    cmb_clineemus.Text = cemussort.Item(ccurrentitem)
                    txt_clinehops.Text = chopssort.Item(ccurrentitem)
                    txt_clinefilter.Text = cfiltersort.Item(ccurrentitem)

                    If cenabledsort.Item(ccurrentitem) = "0" Then
                        chk_clinedisabled.Checked = True
                    Else
                        chk_clinedisabled.Checked = False
                    End If

                Else
                    txt_clinehost.Text = chost.Item(ccurrentitem)
                    txt_clineuser.Text = cuser.Item(ccurrentitem)
                    txt_clinepass.Text = cpass.Item(ccurrentitem)
                    txt_clineport.Text = cport.Item(ccurrentitem)
                    cmb_clineemus.Text = cemus.Item(ccurrentitem)
                    txt_clinehops.Text = chops.Item(ccurrentitem)
                    txt_clinefilter.Text = cfilter.Item(ccurrentitem)

                    If cenabled.Item(ccurrentitem) = "0" Then
                        chk_clinedisabled.Checked = True
                    Else
                        chk_clinedisabled.Checked = False
                    End If

                End If
        End Select

    End Sub

    Private Sub btn_exit_Click(sender As Object, e As EventArgs)
        End
    End Sub
    Private Sub btn_get_Click(sender As Object, e As EventArgs) Handles btn_get.Click
        ' Sort state is cleared before reloading because the *sort lists would still describe the
        ' old entries. Turning off Sorted keeps list order equal to load order.
        flinesorted = False
        clinesorted = False
        chk_flinesort.Checked = False
        chk_clinesort.Checked = False
        lst_flines.Sorted = False
        lst_clines.Sorted = False
        chk_flinedisabled.Checked = False
        chk_clinedisabled.Checked = False

        If txt_host.Text <> "" Then

            get_config()
            ' Runs even when get_config failed; txt_config is then empty or holds the error text.
            text_to_listbox()

        Else
            MsgBox("Please enter Server address")
            Exit Sub
        End If

    End Sub
    Private Sub text_to_listbox()
        fullreset()
        flinecount = 0
        clinecount = 0
        lst_flines.Items.Clear()
        lst_clines.Items.Clear()
        lst_config.Items.Clear()
        linetmplines = Split(txt_config.Text, vbCrLf)
        lst_config.BeginUpdate()
        For flinextmp = 0 To UBound(linetmplines)
            lst_config.Items.Add(linetmplines(flinextmp))
        Next
        lst_config.EndUpdate()
        linetmplines = Nothing

        count = lst_config.Items.Count

        If count > 1 Then
            chk_flinesort.Enabled = True
            btn_flinenew.Enabled = True
            btn_flinedelete.Enabled = True
            btn_ucamcfg.Enabled = True
            btn_scamcfg.Enabled = True
            btn_generatepass.Enabled = True
            chk_clinesort.Enabled = True
            btn_clinenew.Enabled = True
            btn_clinedelete.Enabled = True

        End If
        ' Processes pending window messages so the form updates before the scan.
        System.Windows.Forms.Application.DoEvents()
        line_search("F")
        line_search("C")
        If lst_flines.Items.Count > 0 Then
            If lst_flines.SelectedIndex = "-1" Then
                lst_flines.SetSelected(0, True)
            End If
        End If
        If lst_clines.Items.Count > 0 Then
            If lst_clines.SelectedIndex = "-1" Then
                lst_clines.SetSelected(0, True)
            End If
        End If
        If lst_flines.Items.Count > 0 Then
            line_populate("F")
        End If

        If lst_clines.Items.Count > 0 Then
            line_populate("C")
        End If

    End Sub
    Private Sub get_config()
        txt_config.Clear()
        Dim cccamcfgpath, txresult As String
        Dim success As Long
        Dim ctf As New Chilkat.Ftp2
        Dim dwnldsuccess, connectsuccess As Boolean

        dwnldsuccess = ctf.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
        If dwnldsuccess = False Then
            MsgBox("Connection Failed")
            success = "0"
            Exit Sub
        End If
        ' IdleTimeoutMs is in milliseconds; ConnectTimeout is in seconds.
        ctf.IdleTimeoutMs = 5000
        ctf.ConnectTimeout = 4
        ctf.Hostname = txt_host.Text
        ctf.Username = txt_ftpuser.Text
        ctf.Password = txt_ftppass.Text
        If chk_pasv.Checked = False Then
            ctf.Passive = False
        Else
            ctf.Passive = True
        End If

        ctf.KeepSessionLog = True
        ctf.SetTypeAscii()
        connectsuccess = ctf.Connect
        ' KeepSessionLog makes SessionLog hold the FTP exchange shown in the log box.
        txt_log.AppendText(txt_log.Text & ctf.SessionLog & vbCrLf)
        If connectsuccess <> True Then
            success = ctf.ConnectFailReason
            ' Fail reason 301 is reported as a login error; every other reason as a generic
            ' connection failure.
            If success = "301" Then
                MsgBox("Incorrect Login")
                success = "0"
            Else
                MsgBox("Connection Failed")
                success = "0"
            End If
            formreset()
            btn_ucamcfg.Enabled = False
            btn_scamcfg.Enabled = False
            fullreset()
            Exit Sub
        End If

        connectsuccess = ctf.ChangeRemoteDir(txt_path.Text)

        If connectsuccess <> True Then
            formreset()

            MsgBox("Connection Failed")
            success = "0"
            Exit Sub
        End If
        ' Set once the remote directory is reachable, before the file is read.
        getcfgsuccess = 1
        btn_ucamcfg.Enabled = True
        btn_scamcfg.Enabled = True

        cccamcfgpath = "CCcam.cfg"
        txresult = ctf.GetRemoteFileTextData(cccamcfgpath)
        txt_config.Clear()
        ' A VB String comparison treats Nothing and "" as equal, so an empty remote file also
        ' takes the error branch and shows LastErrorText.
        If txresult = vbNullString Then
            txt_config.AppendText(txt_config.Text & ctf.LastErrorText)
        Else

            txt_config.AppendText(txt_config.Text & txresult)

        End If

        ctf.Disconnect()

        ' Detects the error text written above by its "ChilkatLog:" marker; a config file
        ' containing that text takes the same path. InStr returns a position, and any nonzero
        ' value counts as True.
        If InStr(txt_config.Text, "ChilkatLog:") Then
            formreset()

            MsgBox("Connection Failed")
            btn_ucamcfg.Enabled = False
            btn_scamcfg.Enabled = False

        End If

        Dim finallog As String
        finallog = ctf.SessionLog
        txt_log.AppendText(txt_log.Text & ctf.SessionLog & vbCrLf)

    End Sub

    ''' <summary>
    ''' Rebuilds the *sort lists so that index i in them describes row i of the list box in its
    ''' current order.
    ''' </summary>
    Private Sub line_sort(ByVal linesortforc As String)
        Dim sourcecount, sourcetmpint, destcountint, returnint As Integer
        returnint = 0
        destcountint = 0
        Select Case linesortforc
            Case "F"
                fusersort.Clear()
                fpasssort.Clear()
                fhopssort.Clear()
                femussort.Clear()
                femmsort.Clear()
                fresharessort.Clear()
                fexcludesort.Clear()
                fhostsort.Clear()
                fenabledsort.Clear()
                fline_sortlink.Clear()
                sourcecount = lst_flines.Items.Count
                For track As Integer = 0 To sourcecount - 1
                    sourcetmpint = 0
                    ' Each displayed text must equal some fuser entry; the search stops advancing
                    ' at the last index. Duplicate names always resolve to the first match, so
                    ' both rows copy the same entry.
                    Do While lst_flines.Items.Item(track) <> (fuser(sourcetmpint))
                        If sourcetmpint <> sourcecount - 1 Then
                            sourcetmpint = sourcetmpint + 1
                        End If
                    Loop
                    ' Converts the remembered selection from an index in the unsorted lists to its
                    ' row in the sorted list. returnint latches to 1 after the first hit so the
                    ' new value is not matched again later; e.g. source 2 shown at row 0 becomes
                    ' 0, and without the latch the row whose source is 0 would remap it a second
                    ' time.
                    If (flineremembersel = sourcetmpint) And returnint = destcountint Then
                        returnint = 1
                        flineremembersel = track
                    End If
                    fusersort.Insert(track, fuser.Item(sourcetmpint))
                    fpasssort.Insert(track, fpass.Item(sourcetmpint))
                    fhopssort.Insert(track, fhops.Item(sourcetmpint))
                    femussort.Insert(track, femus.Item(sourcetmpint))
                    femmsort.Insert(track, femm.Item(sourcetmpint))
                    fresharessort.Insert(track, freshares.Item(sourcetmpint))
                    fexcludesort.Insert(track, fexclude.Item(sourcetmpint))
                    fhostsort.Insert(track, fhost.Item(sourcetmpint))
                    fenabledsort.Insert(track, fenabled.Item(sourcetmpint))
                    ' Maps each sorted row back to its index in the unsorted lists.
                    fline_sortlink.Insert(track, sourcetmpint)
                Next
            Case "C"
                chostsort.Clear()
                cusersort.Clear()
                cpasssort.Clear()
                cportsort.Clear()
                cemussort.Clear()
                chopssort.Clear()
                cfiltersort.Clear()
                cenabledsort.Clear()
                cline_sortlink.Clear()
                sourcecount = lst_clines.Items.Count
                For ctrack As Integer = 0 To sourcecount - 1
                    sourcetmpint = 0
                    ' Same lookup as for friends, keyed on the host instead of the user name;
                    ' duplicate hosts resolve to the first match.
                    Do While lst_clines.Items.Item(ctrack) <> (chost(sourcetmpint))
                        If sourcetmpint <> sourcecount - 1 Then
                            sourcetmpint = sourcetmpint + 1
                        End If
                    Loop
                    If (clineremembersel = sourcetmpint) And returnint = destcountint Then
                        returnint = 1
                        clineremembersel = ctrack
                    End If
                    chostsort.Insert(ctrack, chost.Item(sourcetmpint))
                    cusersort.Insert(ctrack, cuser.Item(sourcetmpint))
                    cpasssort.Insert(ctrack, cpass.Item(sourcetmpint))
                    cportsort.Insert(ctrack, cport.Item(sourcetmpint))
                    cemussort.Insert(ctrack, cemus.Item(sourcetmpint))
                    chopssort.Insert(ctrack, chops.Item(sourcetmpint))
                    cfiltersort.Insert(ctrack, cfilter.Item(sourcetmpint))
                    cenabledsort.Insert(ctrack, cenabled.Item(sourcetmpint))
                    cline_sortlink.Insert(ctrack, sourcetmpint)
                Next

        End Select
    End Sub

End Class
