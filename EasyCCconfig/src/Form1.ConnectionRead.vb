' Keeps the form's friend-line editor and C-line loader in step with their backing lists. When the
' user field loses focus, the edited name goes into fuser (through fline_sortlink while sorted)
' and into fusersort, and the list box is rebuilt and resorted if sorting is on. clineadd splits
' one C-line held in linetmpstring into host, port, user, password, emus word, hop count and
' filter. Each value goes into its own parallel list at index clinecount, and each line that
' reaches the end of clineadd adds one entry to every list before clinecount moves on.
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
        ' Spaces are stripped because the C-line built below separates its fields with spaces, and
        ' clineadd splits on them.
        spacecutter = txt_flineuser.Text
        txt_flineuser.Text = spacecutter.Replace(" ", "")
        Dim tmpint As Integer
        If lst_flines.Items.Count > 0 And btn_flinenew.Enabled = True Then
            fcurrentitemedit = txt_flineuser.Text
            ' While sorted, fcurrentitem indexes the sorted copies, so fline_sortlink maps it back
            ' to the matching slot in fuser. Both copies are written so they stay in step.
            If flinesorted = True Then
                fusersort(fcurrentitem) = fcurrentitemedit
                fuser(fline_sortlink(fcurrentitem)) = fcurrentitemedit
                If btn_flinenew.Enabled = True Then
                    txt_friendscline.Text = "C: " + cmb_host.Text + " " + txt_portoptional.Text + " " + fusersort(fcurrentitem) + " " + fpasssort(fcurrentitem)
                End If
            End If
            If flinesorted = False Then
                fuser(fcurrentitem) = fcurrentitemedit
                If btn_flinenew.Enabled = True Then
                    txt_friendscline.Text = "C: " + cmb_host.Text + " " + txt_portoptional.Text + " " + fuser(fcurrentitem) + " " + fpass(fcurrentitem)
                End If
            End If
            lst_flines.Items.Item(fcurrentitem) = fcurrentitemedit
            lst_flines.BeginUpdate()
            ' The list is refilled from the unsorted fuser and then reordered by line_sort. Every
            ' entry whose text equals the edited name is then reselected, because its index may
            ' have moved.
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
        ' Spaces are swallowed because the password is a space-delimited field of the C-line.
        If e.KeyChar = " "c Then
            e.Handled = True
        End If
    End Sub

    Private Sub clineadd(ByVal type As String, ByVal typecount As Integer)

        ' A leading "#C!!!#" marks a disabled line. Substring(7) drops the marker and the
        ' character after it, so "#C!!!# C: ..." becomes "C: ...". The line must be at least six
        ' characters long for this check.
        If linetmpstring.Substring(0, 6) = "#C!!!#" Then
            linetmpstring = linetmpstring.Substring(7)
            cenabled.Insert(clinecount, "0")
        Else
            cenabled.Insert(clinecount, "1")
        End If

        'host
        clineposition = InStr(linetmpstring, " ")
        ' InStr is 1-based, so Substring(position) starts just after the space, which skips the
        ' leading "C:". Host, port and user must each be followed by a space, or InStr gives 0 and
        ' Substring(0, -1) throws.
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
        ' A line that ends at the password is read as if it went on with the emus word "no".
        If InStr(clinecut, " ") = 0 Then clinecut = clinecut & " no"
        clineposition = InStr(clinecut, " ")
        clinecutsegment = clinecut.Substring(0, clineposition - 1)
        cpass.Insert(clinecount, clinecutsegment)

        Dim nofilter As Integer
        If clineposition > 0 Then
            clineposition = InStr(clinecut, " ")
            clinecut = clinecut.Substring(clineposition)

            ' The search is case-insensitive and looks anywhere in the rest of the line. "no" is
            ' tested first, so it wins when both words appear, and then the first 2 or 3
            ' characters are taken as the emus value.
            If InStr(LCase(clinecut.Substring(0, Len(clinecut))), "no") > 0 Or InStr(LCase(clinecut.Substring(0, Len(clinecut))), "yes") > 0 Then
                If InStr(LCase(clinecut.Substring(0, Len(clinecut))), "no") > 0 Then
                    clinecutsegment = clinecut.Substring(0, 2)
                    clinecut = clinecut.Substring(2)
                ElseIf InStr(LCase(clinecut.Substring(0, Len(clinecut))), "yes") > 0 Then
                    clinecutsegment = clinecut.Substring(0, 3)
                    clinecut = clinecut.Substring(3)
                End If
                ' If nothing follows the emus word, the line gets hop count "0" and filter "None",
                ' and nofilter skips the filter parsing below.
                If Len(clinecut.Trim) = 0 Then
                    nofilter = 1
                    chops.Insert(clinecount, "0")
                    cfilter.Insert(clinecount, "None")
                End If
                cemus.Insert(clinecount, clinecutsegment)
            Else
                ' Without an emus word, the default "no" is stored and the whole remainder is read
                ' as the filter.
                cemus.Insert(clinecount, "no")
            End If

            If nofilter = 0 Then
                'now the fuckery to get the filter
                clineposition = InStr(clinecut, "{")
                clinecutsegment = clinecut.Substring(clineposition - 1)

                ' Trace: "{ 0:0:2, CAID:0500 }" becomes "2, CAID:0500 }" after the second colon,
                ' so the hop count is "2". Only one character is kept, so a two-digit count is cut
                ' to its first digit.
                clinecut = clinecut.Trim()
                clineposition = InStr(clinecut, ":")
                clinecut = clinecut.Substring(clineposition)
                clineposition = InStr(clinecut, ":")
                clinecut = clinecut.Substring(clineposition)
                clinecut = clinecut.Trim()

                clinecutsegment = clinecut.Substring(0, 1)
                chops.Insert(clinecount, clinecutsegment)

                ' After the comma, "CAID:0500 }" is left. A filter with no comma is stored as
                ' "None".
                If InStr(clinecut, ",") Then
                    clineposition = InStr(clinecut, ",")
                    clinecut = clinecut.Substring(clineposition)
                    clinecut = clinecut.Trim()

                    If InStr(clinecut.Substring(Len(clinecut) - 1, 1), "}") Then
                        ' This drops the closing brace, then trims. For example, "CAID:0500 }"
                        ' and "CAID:0500}" both become "CAID:0500".
                        clinecutsegment = clinecut.Substring(0, Len(clinecut) - 1)
                        clinecutsegment = clinecutsegment.Trim()
                    End If

                    cfilter.Insert(clinecount, clinecutsegment)
                Else
                    cfilter.Insert(clinecount, "None")
                End If
            End If

            ' "PRE" lines take their number from the caller's typecount. Other lines convert
            ' clinextmp, and Convert.ToInt32 throws if that text is not an integer.
            If type = "PRE" Then
                clinenumber.Insert(clinecount, typecount)
            Else
                clinenumber.Insert(clinecount, Convert.ToInt32(clinextmp))
            End If

            lst_clines.Items.Add(chost(clinecount))
            ' clinecount advances only after every list has its entry, so the next line is written
            ' at the following index.
            clinecount = clinecount + 1
            nofilter = 0
        End If
    End Sub


End Class
