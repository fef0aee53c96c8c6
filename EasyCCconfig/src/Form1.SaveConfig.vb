' Rebuilds the friend (F:) and connection (C:) entries of a config held one line per row in
' lst_config, then joins the rows back into txt_config. flinesave first deletes the rows recorded
' in flinenumber and clinenumber by the previous save. It then finds the "# friends" and "#
' connections" comment headers to place each block, and inserts freshly formatted lines from
' either the sorted or the unsorted field arrays. Each new row index is stored back for the next
' save, and blank-row runs after each block are collapsed to one. The other methods toggle the
' editor controls for each entry kind and keep spaces out of the friend user name.
Imports System.Net.Sockets
Imports System.Security.Cryptography


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters: old rows go before headers are searched, and F: lines are written before C:
    ''' lines. clinestart_count is shifted for every row inserted or removed in the F: step, so the
    ''' C: block keeps its place.
    ''' </summary>
    Private Sub flinesave()
        Dim femmx As String
        Dim femusx As String
        Dim fenabledstring As String = ""
        Dim cenabledstring As String = ""
        Dim countmaster As Integer
        Dim listinstag As Integer
        Dim listinstag2 As Integer
        Dim fcnumbertmp As Integer
        Dim newmaster As String = ""
        Dim listinstag3 As Integer
        btn_flineadd.Enabled = False


        listinstag = lst_flines.Items.Count
        listinstag2 = lst_clines.Items.Count

        ' fcnumber gathers the row indexes recorded for the F: and C: lines by the previous save.
        ' Sorted ascending, they can be deleted from the highest down, so each RemoveAt leaves the
        ' lower indexes still pointing at their rows.
        fcnumber = flinenumber
        fcnumber.AddRange(clinenumber)
        fcnumber.Sort()

        fcnumbertmp = fcnumber.Count - 1
        For listinstag3 = 0 To fcnumbertmp
            ' Entries equal to 99999 remove nothing. Example: recorded indexes 9, 10 and 14 are
            ' removed in the order 14, 10, 9.
            If fcnumber(fcnumbertmp) <> 99999 Then
                lst_config.Items.RemoveAt(fcnumber(fcnumbertmp))
            End If
            fcnumbertmp -= 1
        Next

        count = lst_config.Items.Count


        ' Finds the first row containing "# friends"; rows of two characters or fewer, such as
        ' blanks or a bare line break, are never tested.
        linextmp2 = count - 1
        flinextmp2 = count - 1
        For linextmp = 0 To linextmp2
            linetmpstring = lst_config.Items(linextmp)
            Dim linemptstring2 As Integer = Len(linetmpstring)
            If linemptstring2 > 2 Then
                flinextmp = linextmp
                flinextmp2 = linextmp2

                If InStr(linetmpstring, "# friends") <> 0 Then
                    friendsidentifier = 1
                    ' Walks down past the comment rows under the header, stopping at the first row
                    ' without "#" or at the last row.
                    Do
                        If InStr(linetmpstring, "#") = 0 Or flinextmp = count - 1 Then
                            Exit Do
                        End If
                        flinextmp = flinextmp + 1
                        linetmpstring = lst_config.Items(flinextmp)

                    Loop

                    ' If that row is blank, new F: lines start just below it. Otherwise a blank
                    ' row is inserted in front of it, the end index and count grow by one, and the
                    ' start moves past both the blank and the shifted row.
                    If linetmpstring = vbCrLf Or linetmpstring = "" Then
                    Else
                        lst_config.Items.Insert(flinextmp, "")
                        flinextmp = flinextmp + 1
                        flinextmp2 = flinextmp2 + 1
                        count = count + 1
                    End If


                    Application.DoEvents()
                    flinestart_count = flinextmp + 1
                    linetmpstring = lst_config.Items(flinextmp)

                    ' Pointing the scan index at the last row ends the For loop, so only the first
                    ' "# friends" header is used; when a row does not match, linextmp is handed
                    ' back unchanged.
                    flinextmp = flinextmp2

                End If
                linextmp = flinextmp
                linextmp2 = flinextmp2

            End If
        Next

        ' With no header and no friend entries, flinestart_count keeps the value it already held.
        If friendsidentifier = 0 Then
            If lst_flines.Items.Count > 0 Then
                ' With no friends header, user entries go at the fixed index 8, or at the end of a
                ' shorter config.
                flinestart_count = Math.Min(8, lst_config.Items.Count)
            End If
        End If

        ' Same scan for the first "# connections" header, run on the list as changed by the
        ' friends step.
        linextmp2 = count - 1
        clinextmp2 = count - 1
        For linextmp = 0 To linextmp2
            linetmpstring = lst_config.Items(linextmp)
            Dim linemptstring2 As Integer = Len(linetmpstring)
            If linemptstring2 > 2 Then
                clinextmp = linextmp
                clinextmp2 = linextmp2

                If InStr(linetmpstring, "# connections") <> 0 Then

                    connectionsidentifier = 1
                    Do
                        If InStr(linetmpstring, "#") = 0 Or clinextmp = count - 1 Then
                            Exit Do
                        End If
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

                    ' Both branches compute the same start. The + listinstag counts the F: lines
                    ' inserted next, which push this block down when they sit above it;
                    ' firstsavecheck only records that a save has run.
                    If firstsavecheck = 0 Then
                        clinestart_count = clinextmp + listinstag + 1
                        firstsavecheck = 1
                    Else
                        clinestart_count = clinextmp + listinstag + 1
                    End If

                    linetmpstring = lst_config.Items(clinextmp)

                    clinextmp = clinextmp2
                End If
                linextmp = clinextmp
                linextmp2 = clinextmp2
            End If
        Next

        Dim singlecheck As Integer = 0
        If listinstag = 1 Then
            singlecheck = 1
        End If

        If listinstag2 = 1 Then
            singlecheck = 1
        End If

        ' The start row is kept in flinestart_countx and restored at the end, since the loop
        ' advances flinestart_count past each inserted line.
        flinestart_countx = flinestart_count
        ' The sorted and unsorted branches build identical lines and differ only in which set of
        ' field arrays they read.
        If flinesorted = True Then

            For listinstag3 = 0 To listinstag - 1
                ' "no" writes 0; any other value writes 1.
                If femussort(listinstag3) = "no" Then
                    femusx = "0"
                Else
                    femusx = "1"
                End If

                If femmsort(listinstag3) = "no" Then
                    femmx = "0"
                Else
                    femmx = "1"
                End If

                ' A disabled entry ("0") is written commented out with the "#F!!!# " prefix. The
                ' prefix is cleared after each line so it does not carry over to the next entry.
                If fenabledsort(listinstag3) = "0" Then
                    fenabledstring = "#F!!!# "
                End If

                ' Example: user a, pass b, hops 1, emus yes, emm no, reshares 2, with exclude,
                ' excludesid and host all "None", gives "F: a b 1 1 0 { 0:0:2 }".
                Dim fstring As String = fenabledstring + "F: " + fusersort(listinstag3) + " " + fpasssort(listinstag3) + " " + fhopssort(listinstag3) + " " + femusx + " " + femmx + " " + "{ 0:0:" + fresharessort(listinstag3)
                If fexcludesort(listinstag3) = "None" Then
                    fstring = fstring + " }"
                Else
                    fstring = fstring + ", " + fexcludesort(listinstag3) + " }"
                End If
                ' A host must sit in the fourth field group. With a host but no excludesid, an
                ' empty "{ }" fills the excludesid slot, so the tail reads "} { } { } host".
                If fexcludesidsort(listinstag3) <> "None" Then
                    fstring = fstring + " { " + fexcludesidsort(listinstag3) + " }"
                ElseIf fhostsort(listinstag3) <> "None" Then
                    fstring = fstring + " { }"
                End If
                If fhostsort(listinstag3) <> "None" Then
                    fstring = fstring + " { } " + fhostsort(listinstag3)
                End If
                ' The row index is recorded so that the next call removes this line at the start
                ' of flinesave.
                flinenumber(listinstag3) = flinestart_count
                lst_config.Items.Insert(flinestart_count, fstring)


                flinestart_count = flinestart_count + 1
                fenabledstring = ""
            Next

            ' A blank row is inserted, then removed again along with any blanks after it, until a
            ' non-blank row or the end is reached. One blank is put back, so exactly one blank row
            ' ends the F: block. clinestart_count moves by one with each insert or removal,
            ' keeping it on its row when that row lies below.
            lst_config.Items.Insert(flinestart_count, "")
            clinestart_count = clinestart_count + 1

            Do
                If flinestart_count = lst_config.Items.Count Then Exit Do
                If lst_config.Items(flinestart_count) = vbCrLf Or lst_config.Items(flinestart_count) = "" Then
                Else
                    Exit Do
                End If
                lst_config.Items.RemoveAt(flinestart_count)
                clinestart_count = clinestart_count - 1
            Loop
            lst_config.Items.Insert(flinestart_count, "")
            clinestart_count = clinestart_count + 1
        End If

        ' Unsorted path; every field rule matches the sorted branch.
        If flinesorted = False Then

            For listinstag3 = 0 To listinstag - 1

                If femus(listinstag3) = "no" Then
                    femusx = "0"
                Else
                    femusx = "1"
                End If

                If femm(listinstag3) = "no" Then
                    femmx = "0"
                Else
                    femmx = "1"
                End If

                If fenabled(listinstag3) = "0" Then
                    fenabledstring = "#F!!!# "
                End If

                Dim fstring As String = fenabledstring + "F: " + fuser(listinstag3) + " " + fpass(listinstag3) + " " + fhops(listinstag3) + " " + femusx + " " + femmx + " " + "{ 0:0:" + freshares(listinstag3)
                If fexclude(listinstag3) = "None" Then
                    fstring = fstring + " }"
                Else
                    fstring = fstring + ", " + fexclude(listinstag3) + " }"
                End If

                If fexcludesid(listinstag3) <> "None" Then
                    fstring = fstring + " { " + fexcludesid(listinstag3) + " }"
                ElseIf fhost(listinstag3) <> "None" Then
                    fstring = fstring + " { }"
                End If
                If fhost(listinstag3) <> "None" Then
                    fstring = fstring + " { } " + fhost(listinstag3)
                End If
                flinenumber(listinstag3) = flinestart_count
                lst_config.Items.Insert(flinestart_count, fstring)

                flinestart_count = flinestart_count + 1
                fenabledstring = ""
            Next

            lst_config.Items.Insert(flinestart_count, "")
            clinestart_count = clinestart_count + 1

            Do
                If flinestart_count = lst_config.Items.Count Then Exit Do
                If lst_config.Items(flinestart_count) = vbCrLf Or lst_config.Items(flinestart_count) = "" Then
                Else
                    Exit Do
                End If
                lst_config.Items.RemoveAt(flinestart_count)
                clinestart_count = clinestart_count - 1
            Loop

            lst_config.Items.Insert(flinestart_count, "")
            clinestart_count = clinestart_count + 1

        End If


        ' Without a connections header, the C: block goes right after the blank row that closes
        ' the F: block.
        If connectionsidentifier = 0 Then
            clinestart_count = flinestart_count + 1
        End If

        ' C: lines read "C: host port user pass", then emus when not empty, then a "{ 0:0:hops }"
        ' group; ", filter" is added inside it when the filter is not "None".
        If clinesorted = True Then
            For listinstag3 = 0 To listinstag2 - 1

                If cenabledsort(listinstag3) = "0" Then
                    cenabledstring = "#C!!!# "
                End If


                Dim cstring As String = cenabledstring + "C: " + chostsort(listinstag3) + " " + cportsort(listinstag3) + " " + cusersort(listinstag3) + " " + cpasssort(listinstag3)
                If cemussort(listinstag3) <> "" Then
                    cstring = cstring + " " + cemussort(listinstag3)
                End If

                ' The hops group is left out when hops is empty, or when hops is "0" with no
                ' filter. Example: host h, port 1000, user u, pass p, empty emus, hops 2, filter
                ' "None" gives "C: h 1000 u p { 0:0:2 }".
                If chopssort(listinstag3) = "" Or (chopssort(listinstag3) = "0" And cfiltersort(listinstag3) = "None") Then

                ElseIf cfiltersort(listinstag3) <> "None" Then
                    cstring = cstring + " " + ("{ 0:0:") + chopssort(listinstag3) + ", " + cfiltersort(listinstag3) + " }"

                Else
                    cstring = cstring + " " + ("{ 0:0:") + chopssort(listinstag3) + " }"
                End If
                ' Recorded like flinenumber, so the next save removes this row first.
                clinenumber(listinstag3) = clinestart_count
                lst_config.Items.Insert(clinestart_count, cstring)

                clinestart_count = clinestart_count + 1
                cenabledstring = ""
            Next

            ' Same blank-row collapsing as after the F: block; no tracked index lies below, so
            ' nothing is adjusted.
            lst_config.Items.Insert(clinestart_count, "")

            Do
                If clinestart_count = lst_config.Items.Count Then Exit Do
                If lst_config.Items(clinestart_count) = vbCrLf Or lst_config.Items(clinestart_count) = "" Then
                Else
                    Exit Do
                End If
                lst_config.Items.RemoveAt(clinestart_count)
            Loop
            lst_config.Items.Insert(clinestart_count, "")

        End If

        ' Unsorted connection arrays, with the same format rules.
        If Not clinesorted = True Then
            For listinstag3 = 0 To listinstag2 - 1

                If cenabled(listinstag3) = "0" Then
                    cenabledstring = "#C!!!# "
                End If


                Dim cstring As String = cenabledstring + "C: " + chost(listinstag3) + " " + cport(listinstag3) + " " + cuser(listinstag3) + " " + cpass(listinstag3)
                If cemus(listinstag3) <> "" Then
                    cstring = cstring + " " + cemus(listinstag3)
                End If

                If chops(listinstag3) = "" Or (chops(listinstag3) = "0" And cfilter(listinstag3) = "None") Then

                ElseIf cfilter(listinstag3) <> "None" Then
                    cstring = cstring + " " + ("{ 0:0:") + chops(listinstag3) + ", " + cfilter(listinstag3) + " }"

                Else
                    cstring = cstring + " " + ("{ 0:0:") + chops(listinstag3) + " }"
                End If
                clinenumber(listinstag3) = clinestart_count
                lst_config.Items.Insert(clinestart_count, cstring)

                clinestart_count = clinestart_count + 1
                cenabledstring = ""
            Next

            lst_config.Items.Insert(clinestart_count, "")

            Do
                If clinestart_count = lst_config.Items.Count Then Exit Do
                If lst_config.Items(clinestart_count) = vbCrLf Or lst_config.Items(clinestart_count) = "" Then
                Else
                    Exit Do
                End If
                lst_config.Items.RemoveAt(clinestart_count)
            Loop
            lst_config.Items.Insert(clinestart_count, "")

        End If

        ' The current list selections are saved into the remember fields before fullreset is
        ' called.
        clineremembersel = lst_clines.SelectedIndex
        flineremembersel = lst_flines.SelectedIndex
        flinestart_count = flinestart_countx
        Application.DoEvents()

        ' Rows are joined with vbCrLf and no break after the last row; an empty list gives an
        ' empty text box.
        txt_config.Clear()
        For countmaster = 0 To lst_config.Items.Count - 1
            If countmaster = lst_config.Items.Count - 1 Then
                newmaster = newmaster + lst_config.Items(countmaster)
            Else
                newmaster = newmaster + lst_config.Items(countmaster) + vbCrLf
            End If
        Next
        txt_config.Text = newmaster
        fullreset()
    End Sub

    ''' <summary>
    ''' Greys out the friend-entry editor controls; EnableFlines turns back on exactly the same
    ''' twelve controls.
    ''' </summary>
    Private Sub DisableFlines()

        txt_flineuser.Enabled = False
        txt_flinepass.Enabled = False
        txt_flinehops.Enabled = False
        cmb_flineemus.Enabled = False
        cmb_flineemm.Enabled = False
        txt_flinereshares.Enabled = False
        txt_flineexclude.Enabled = False
        txt_flineexcludesid.Enabled = False
        txt_flinehost.Enabled = False
        btn_exclude.Enabled = False
        btn_excludesid.Enabled = False
        chk_flinedisabled.Enabled = False

    End Sub


    ''' <summary>
    ''' Same for the connection-entry controls, mirrored control for control by EnableClines.
    ''' </summary>
    Private Sub DisableClines()

        txt_clinehost.Enabled = False
        txt_clineuser.Enabled = False
        txt_clinepass.Enabled = False
        txt_clineport.Enabled = False
        cmb_clineemus.Enabled = False
        txt_clinehops.Enabled = False
        txt_clinefilter.Enabled = False
        chk_clinedisabled.Enabled = False

    End Sub

    Private Sub EnableFlines()

        txt_flineuser.Enabled = True
        txt_flinepass.Enabled = True
        txt_flinehops.Enabled = True
        cmb_flineemus.Enabled = True
        cmb_flineemm.Enabled = True
        txt_flinereshares.Enabled = True
        txt_flineexclude.Enabled = True
        txt_flineexcludesid.Enabled = True
        txt_flinehost.Enabled = True
        btn_exclude.Enabled = True
        btn_excludesid.Enabled = True
        chk_flinedisabled.Enabled = True

    End Sub


    Private Sub EnableClines()

        txt_clinehost.Enabled = True
        txt_clineuser.Enabled = True
        txt_clinepass.Enabled = True
        txt_clineport.Enabled = True
        cmb_clineemus.Enabled = True
        txt_clinehops.Enabled = True
        txt_clinefilter.Enabled = True
        chk_clinedisabled.Enabled = True

    End Sub

    ''' <summary>
    ''' Spaces are swallowed because F: lines are written as space-separated fields, so a space in
    ''' the user name would split it into two fields.
    ''' </summary>
    Private Sub txt_flineuser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_flineuser.KeyPress
        If e.KeyChar = " "c Then e.Handled = True
    End Sub
End Class
