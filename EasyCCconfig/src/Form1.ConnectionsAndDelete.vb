' Keeps two editable collections of lines, "F" lines keyed by user and "C" lines keyed by host,
' each stored as a set of parallel lists in which one index across every list describes one line
' and matches a position in lst_flines or lst_clines. The add handlers append to every list at
' once, the LostFocus handlers write single edited fields back, and the delete routines remove one
' index from every list. While a collection is sorted, list box positions refer to the *sort
' copies, and cline_sortlink or fline_sortlink maps a position back to the index in the unsorted
' lists, so edits go to both. New, Add and Delete buttons switch between browsing and entering a
' new line, and the field handlers only write back while the New button is enabled.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts the new F line only when user, password, hops and reshares are all filled in. Each
    ''' parallel list then gets exactly one value, so the lists stay the same length and
    ''' index-aligned.
    ''' </summary>
    Private Sub btn_flineadd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_flineadd.Click
        If txt_flineuser.Text <> "" And txt_flinepass.Text <> "" And txt_flinehops.Text <> "" And txt_flinereshares.Text <> "" Then

            fuser.Add(txt_flineuser.Text)
            fpass.Add(txt_flinepass.Text)
            fhops.Add(txt_flinehops.Text)
            femus.Add(cmb_flineemus.Text)
            femm.Add(cmb_flineemm.Text)
            freshares.Add(txt_flinereshares.Text)
            ' Empty exclude, exclude SID and host fields are stored as "None" rather than an empty
            ' string.
            If txt_flineexclude.Text = "" Then fexclude.Add("None")
            If txt_flineexclude.Text <> "" Then fexclude.Add(txt_flineexclude.Text)
            If txt_flineexcludesid.Text = "" Then fexcludesid.Add("None")
            If txt_flineexcludesid.Text <> "" Then fexcludesid.Add(txt_flineexcludesid.Text)
            ' The checkbox means disabled, so the stored flag is inverted: checked stores "0",
            ' unchecked stores "1".
            If chk_flinedisabled.Checked = True Then fenabled.Add("0")
            If chk_flinedisabled.Checked = False Then fenabled.Add("1")
            If txt_flinehost.Text = "" Then fhost.Add("None")
            If txt_flinehost.Text <> "" Then fhost.Add(txt_flinehost.Text)
            ' 99999 marks a line added in this session; fline_delete compares against "99999" to
            ' know whether to decrement flineaddcount.
            flinenumber.Add(99999)

            lst_flines.Items.Add(txt_flineuser.Text)

            If chk_flinesort.Checked = True Then line_sort("F")
            flineaddcount = flineaddcount + 1
            flinecount = flinecount + 1
            ' The first list entry is selected, not the new one, and fcurrentitem follows it so
            ' line_populate refills the fields from that entry.
            lst_flines.SetSelected(0, True)
            fcurrentitem = lst_flines.SelectedIndex
            line_populate("F")


        Else
            ' When a required field is empty nothing is stored; the entry fields are cleared and
            ' the form falls back to the first existing line, or disables the F fields when there
            ' are none.
            txt_flineuser.Text = ""
            txt_flinepass.Text = ""
            txt_flinehops.Text = ""
            cmb_flineemus.Text = ""
            cmb_flineemm.Text = ""
            txt_flinereshares.Text = ""
            txt_flineexclude.Text = ""
            txt_flinehost.Text = ""


            If lst_flines.Items.Count > 0 Then
                btn_generatepass.Enabled = True
                lst_flines.SetSelected(0, True)
                line_sort("F")
                line_populate("F")
            Else
                btn_generatepass.Enabled = False
                DisableFlines()

            End If

        End If

        ' The ucam and scam buttons come back only if the C side is not itself in the middle of
        ' entering a new line.
        If btn_clinenew.Enabled = True Then
            btn_ucamcfg.Enabled = True
            btn_scamcfg.Enabled = True
        End If
        ' These button states are restored whether or not the add succeeded, which ends entry mode
        ' in both cases.
        btn_flinedelete.Enabled = True
        btn_flineadd.Enabled = False
        btn_flinenew.Enabled = True
        chk_flinesort.Enabled = True
        btn_ocamcfg.Enabled = True
        btn_bcamcfg.Enabled = True
        btn_get.Enabled = True
        btn_fenableall.Enabled = True
        btn_fdisableall.Enabled = True
        btn_clip1paste.Enabled = True
    End Sub

    ''' <summary>
    ''' Puts the C panel into new-entry mode by clearing the fields and switching Add on and New,
    ''' Delete and sort off.
    ''' </summary>
    Private Sub btn_clinenew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_clinenew.Click

        btn_ucamcfg.Enabled = False
        btn_scamcfg.Enabled = False

        ' With btn_clinenew disabled, every C field LostFocus handler skips its write-back, so
        ' typing the new line cannot overwrite the line that was selected before.
        btn_clinenew.Enabled = False
        btn_clinedelete.Enabled = False
        btn_clineadd.Enabled = True
        chk_clinesort.Enabled = False
        If count > 1 And getcfgsuccess = 1 Then EnableCLines()

        lst_clines.ClearSelected()
        txt_clinehost.Text = ""
        txt_clineuser.Text = ""
        txt_clinepass.Text = ""
        txt_clineport.Text = ""
        txt_clinehops.Text = ""
        cmb_clineemus.Text = "no"
        txt_clinefilter.Text = ""
        chk_clinedisabled.Checked = False
        txt_clinehost.Focus()

    End Sub

    ''' <summary>
    ''' Requires host, user, password, hops and port; on success it appends one value to each C list
    ''' in the same order as the F add.
    ''' </summary>
    Private Sub btn_clineadd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_clineadd.Click


        If txt_clinehost.Text <> "" And txt_clineuser.Text <> "" And txt_clinepass.Text <> "" And txt_clinehops.Text <> "" And txt_clineport.Text <> "" Then

            chost.Add(txt_clinehost.Text)

            cuser.Add(txt_clineuser.Text)
            cpass.Add(txt_clinepass.Text)
            cport.Add(txt_clineport.Text)
            ' An empty emus selection is stored as "no", the same default the New button puts in
            ' the combo box.
            If cmb_clineemus.SelectedItem = "" Then cemus.Add("no")
            If cmb_clineemus.SelectedItem <> "" Then cemus.Add(cmb_clineemus.SelectedItem)
            If txt_clinehops.Text = "" Then chops.Add("0")
            If txt_clinehops.Text <> "" Then chops.Add(txt_clinehops.Text)
            ' An empty filter is stored as "None", matching what txt_clinefilter_LostFocus writes
            ' for an empty field.
            If txt_clinefilter.Text = "" Then cfilter.Add("None")
            If txt_clinefilter.Text <> "" Then cfilter.Add(txt_clinefilter.Text)
            If chk_clinedisabled.Checked = False Then cenabled.Add("1")
            If chk_clinedisabled.Checked = True Then cenabled.Add("0")
            ' Same 99999 marker as the F lines, checked by cline_delete against clineaddcount.
            clinenumber.Add(99999)
            lst_clines.Items.Add(txt_clinehost.Text)
            ' Sorting runs only when the sort checkbox is ticked; afterwards the first entry is
            ' selected and loaded, as on the F side.
            If chk_clinesort.Checked = True Then line_sort("C")
            clineaddcount = clineaddcount + 1
            clinecount = clinecount + 1
            lst_clines.SetSelected(0, True)
            ccurrentitem = lst_clines.SelectedIndex
            line_populate("C")
        Else
            txt_clinehost.Text = ""
            txt_clineuser.Text = ""
            txt_clinepass.Text = ""
            txt_clineport.Text = ""
            cmb_clineemus.Text = "no"
            txt_clinehops.Text = ""
            txt_clinefilter.Text = ""
            If lst_clines.Items.Count > 0 Then
                lst_clines.SetSelected(0, True)
                line_sort("C")
                line_populate("C")
            Else : DisableCLines()
            End If
        End If

        ' Mirrors the F add, where ucam and scam need the F side to be out of entry mode.
        If btn_flinenew.Enabled = True Then
            btn_ucamcfg.Enabled = True
            btn_scamcfg.Enabled = True
        End If

        btn_clinedelete.Enabled = True
        btn_clineadd.Enabled = False
        btn_clinenew.Enabled = True
        chk_clinesort.Enabled = True

    End Sub

    ''' <summary>
    ''' Clicking a non-empty list re-enables New.
    ''' </summary>
    Private Sub lst_clines_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_clines.Click
        If lst_clines.Items.Count > 0 Then btn_clinenew.Enabled = True

    End Sub


    ''' <summary>
    ''' ccurrentitem always holds the list box position of the selection, not an index into chost.
    ''' Fields are refilled only when the user changes the selection with the list focused, so calls
    ''' to SetSelected from code do not trigger line_populate.
    ''' </summary>
    Private Sub lst_clines_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_clines.SelectedIndexChanged
        If lst_clines.SelectedIndex <> "-1" And lst_clines.Items.Count > 0 Then ccurrentitem = lst_clines.SelectedIndex
        If lst_clines.Focused = True Then line_populate("C")
    End Sub

    ''' <summary>
    ''' Rebuilds the C list box in sorted or entry order; the checkbox state read here is the state
    ''' after the click.
    ''' </summary>
    Private Sub chk_clinesort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_clinesort.Click
        ' The selected position is remembered before Items.Clear removes the selection.
        clineremembersel = lst_clines.SelectedIndex
        Dim clinerowscount As Integer = lst_clines.Items.Count
        Dim Line_Index As Integer = 0

        If chk_clinesort.Checked = True Then
            lst_clines.Sorted = True
            'sort the arrays
            line_sort("C")

            ' The box is refilled from chostsort, so each position now matches the sorted copies
            ' and cline_sortlink.
            lst_clines.Items.Clear()
            For line_index = 0 To clinerowscount - 1
                lst_clines.Items.Insert(line_index, chostsort(line_index))
            Next

            clinesorted = True
            If lst_clines.Items.Count > 0 Then
                lst_clines.SetSelected(clineremembersel, True)
            End If

        End If

        ' Switching sorting off refills the box from chost in entry order.
        If chk_clinesort.Checked = False Then

            lst_clines.Sorted = False

            lst_clines.Items.Clear()
            For line_index = 0 To clinerowscount - 1
                lst_clines.Items.Insert(line_index, chost(line_index))
            Next


            clinesorted = False
            If lst_clines.Items.Count > 0 Then
                ' The remembered sorted position is mapped to the unsorted index so the same line
                ' stays selected, e.g. if sorted position 0 maps to entry 2, index 2 is selected.
                lst_clines.SetSelected(cline_sortlink(clineremembersel), True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Chr(32) is the space character, so spaces cannot be typed; LostFocus strips any that arrive
    ''' by pasting.
    ''' </summary>
    Private Sub txt_clinehost_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_clinehost.KeyPress
        If e.KeyChar = Chr(32) Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Writes the edited host back to the current line, but only when a line exists and the panel
    ''' is not in new-entry mode.
    ''' </summary>
    Private Sub txt_clinehost_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_clinehost.LostFocus
        spacecutter = txt_clinehost.Text
        txt_clinehost.Text = spacecutter.Replace(" ", "")
        If lst_clines.Items.Count > 0 And btn_clinenew.Enabled = True Then

            ccurrentitemedit = txt_clinehost.Text
            ' While sorted, ccurrentitem is a sorted position, so the sorted copy is updated
            ' directly and the unsorted list through cline_sortlink; both must change or line_sort
            ' and line_populate would read stale data.
            If clinesorted = True Then
                chostsort.Item(ccurrentitem) = ccurrentitemedit
                chost.Item(cline_sortlink(ccurrentitem)) = ccurrentitemedit
            End If
            If clinesorted = False Then
                chost.Item(ccurrentitem) = ccurrentitemedit
            End If

            ' Updates the displayed text in place before any re-sorting.
            lst_clines.Items.Item(ccurrentitem) = ccurrentitemedit
            ' BeginUpdate and EndUpdate stop the list box redrawing while it is cleared and
            ' refilled.
            lst_clines.BeginUpdate()
            ' A changed host can move the line, so the box is rebuilt and line_sort is called. The
            ' line is then found again by comparing text rather than position, which means an
            ' equal host on another line also matches.
            If chk_clinesort.Checked = True Then
                Dim Line_Index As Integer = 0
                lst_clines.Items.Clear()
                For line_index = 0 To chost.Count - 1
                    lst_clines.Items.Add(chost.Item(line_index))
                Next
                line_sort("C")
                Dim line_index2 As Integer = 0
                For line_index2 = 0 To chost.Count - 1
                    If lst_clines.Items.Item(line_index2) = ccurrentitemedit Then
                        lst_clines.SetSelected(line_index2, True)
                    End If
                Next
            End If

            lst_clines.EndUpdate()
        End If
    End Sub

    Private Sub txt_clineuser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_clineuser.KeyPress
        If e.KeyChar = Chr(32) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same write-back pattern as the host, but the list box text is not touched because it shows
    ''' only hosts.
    ''' </summary>
    Private Sub txt_clineuser_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_clineuser.LostFocus
        spacecutter = txt_clineuser.Text
        txt_clineuser.Text = spacecutter.Replace(" ", "")
        If lst_clines.Items.Count > 0 And btn_clinenew.Enabled = True Then
            ccurrentitemedit = txt_clineuser.Text
            If clinesorted = True Then
                cusersort.Item(ccurrentitem) = ccurrentitemedit
                cuser.Item(cline_sortlink(ccurrentitem)) = ccurrentitemedit
            End If
            If clinesorted = False Then
                cuser.Item(ccurrentitem) = ccurrentitemedit
            End If

        End If
    End Sub

    Private Sub txt_clinepass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_clinepass.KeyPress
        If e.KeyChar = Chr(32) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same write-back pattern for the password, to cpasssort and cpass.
    ''' </summary>
    Private Sub txt_clinepass_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_clinepass.LostFocus
        spacecutter = txt_clinepass.Text
        txt_clinepass.Text = spacecutter.Replace(" ", "")
        If lst_clines.Items.Count > 0 And btn_clinenew.Enabled = True Then
            ccurrentitemedit = txt_clinepass.Text
            If clinesorted = True Then
                cpasssort.Item(ccurrentitem) = ccurrentitemedit
                cpass.Item(cline_sortlink(ccurrentitem)) = ccurrentitemedit
            End If
            If clinesorted = False Then
                cpass.Item(ccurrentitem) = ccurrentitemedit
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digits are accepted; afterwards backspace (Chr(8)) and Chr(0) are let through again, so
    ''' editing keys still work after the digit check blocks them.
    ''' </summary>
    Private Sub txt_clineport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_clineport.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then e.Handled = True
        If e.KeyChar = Chr(8) Then e.Handled = False
        If e.KeyChar = Chr(0) Then e.Handled = False
    End Sub

    ''' <summary>
    ''' Writes the port back to cportsort and cport using the same sorted and unsorted split.
    ''' </summary>
    Private Sub txt_clineport_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_clineport.LostFocus
        spacecutter = txt_clineport.Text
        txt_clineport.Text = spacecutter.Replace(" ", "")
        If lst_clines.Items.Count > 0 And btn_clinenew.Enabled = True Then
            ccurrentitemedit = txt_clineport.Text
            If clinesorted = True Then
                cportsort.Item(ccurrentitem) = ccurrentitemedit
                cport.Item(cline_sortlink(ccurrentitem)) = ccurrentitemedit
            End If
            If clinesorted = False Then
                cport.Item(ccurrentitem) = ccurrentitemedit
            End If
        End If
    End Sub

    Private Sub txt_clineport_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_clineport.TextChanged

    End Sub

    ''' <summary>
    ''' Hops uses the same digits-only filter as the port.
    ''' </summary>
    Private Sub txt_clinehops_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_clinehops.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then e.Handled = True
        If e.KeyChar = Chr(8) Then e.Handled = False
        If e.KeyChar = Chr(0) Then e.Handled = False
    End Sub

    ''' <summary>
    ''' Writes hops back to chopssort and chops.
    ''' </summary>
    Private Sub txt_clinehops_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_clinehops.LostFocus
        spacecutter = txt_clinehops.Text
        txt_clinehops.Text = spacecutter.Replace(" ", "")
        If lst_clines.Items.Count > 0 And btn_clinenew.Enabled = True Then
            ccurrentitemedit = txt_clinehops.Text
            If clinesorted = True Then
                chopssort.Item(ccurrentitem) = ccurrentitemedit
                chops.Item(cline_sortlink(ccurrentitem)) = ccurrentitemedit
            End If
            If clinesorted = False Then
                chops.Item(ccurrentitem) = ccurrentitemedit
            End If
        End If
    End Sub

    ''' <summary>
    ''' Spaces are not stripped here; an emptied filter is stored as "None", just as at add time.
    ''' </summary>
    Private Sub txt_clinefilter_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_clinefilter.LostFocus
        If lst_clines.Items.Count > 0 And btn_clinenew.Enabled = True Then
            If txt_clinefilter.Text <> "" Then
                ccurrentitemedit = txt_clinefilter.Text
            Else : ccurrentitemedit = "None"
            End If
            If clinesorted = True Then
                cfiltersort.Item(ccurrentitem) = ccurrentitemedit
                cfilter.Item(cline_sortlink(ccurrentitem)) = ccurrentitemedit
            End If
            If clinesorted = False Then
                cfilter.Item(ccurrentitem) = ccurrentitemedit
            End If
        End If
    End Sub

    ''' <summary>
    ''' Suppressing every key makes the combo box keyboard-read-only, so its value can change only
    ''' through the dropdown.
    ''' </summary>
    Private Sub cmb_clineemus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_clineemus.KeyDown
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' An empty selection becomes "no", which keeps the stored emus values the same as those cline
    ''' add produces.
    ''' </summary>
    Private Sub cmb_clineemus_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_clineemus.LostFocus

        If lst_clines.Items.Count > 0 And btn_clinenew.Enabled = True Then
            If cmb_clineemus.SelectedItem = "" Then ccurrentitemedit = "no"
            If cmb_clineemus.SelectedItem <> "" Then ccurrentitemedit = cmb_clineemus.SelectedItem
            If clinesorted = True Then
                cemussort.Item(ccurrentitem) = ccurrentitemedit
                cemus.Item(cline_sortlink(ccurrentitem)) = ccurrentitemedit
            End If
            If clinesorted = False Then
                cemus.Item(ccurrentitem) = ccurrentitemedit
            End If
        End If
    End Sub

    Private Sub btn_flinedelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_flinedelete.Click
        fline_delete()
    End Sub
    ''' <summary>
    ''' Deletes the F line at list position fcurrentitem. The list box entry is removed first, then
    ''' the counters and selection are adjusted, and finally the same index is removed from every
    ''' parallel list.
    ''' </summary>
    Private Sub fline_delete()
        Dim itmtodelete As Integer = fcurrentitem
        ' Deleting the only remaining line also clears txt_friendscline.
        If lst_flines.Items.Count = 1 Then
            txt_friendscline.Text = ""
        End If


        If lst_flines.Items.Count > 0 Then
            flinedeletecount = flinedeletecount + 1
            lst_flines.Items.RemoveAt(itmtodelete)

            ' This branch treats the item as the last position and moves the selection to the
            ' previous line when one remains.
            If itmtodelete = flinecount - 1 + flineaddcount Then
                If flinecount > 1 Then
                    lst_flines.SetSelected(itmtodelete - 1, True)
                End If
                ' flineaddcount drops only when the deleted line carries the 99999 marker, i.e.
                ' was added rather than loaded.
                If flinenumber(itmtodelete) = "99999" Then
                    flineaddcount = flineaddcount - 1
                End If

                flinecount = flinecount - 1
            Else

                If flinenumber(itmtodelete) = "99999" Then
                    flineaddcount = flineaddcount - 1
                End If
                flinecount = flinecount - 1

                ' In the middle of the list the selection stays at the same index, which now holds
                ' the next line; e.g. deleting index 2 of 5 leaves 4 items with index 2 selected.
                ' Deleting index 4 of 5 leaves a count equal to 4, so index 3 is selected.
                If lst_flines.Items.Count <> 0 Then
                    If lst_flines.Items.Count = itmtodelete Then
                        lst_flines.SetSelected(itmtodelete - 1, True)
                    Else
                        lst_flines.SetSelected(itmtodelete, True)
                    End If
                End If
            End If
            fuser.Item(0) = fuser.Item(0)
            ' When sorted, the list position is turned into the unsorted index through
            ' fline_sortlink. That index stays the same for every RemoveAt below, because the link
            ' list is not changed until line_sort runs.
            If flinesorted = True Then
                fuser.RemoveAt(fline_sortlink(itmtodelete))
                fpass.RemoveAt(fline_sortlink(itmtodelete))
                fhops.RemoveAt(fline_sortlink(itmtodelete))
                femus.RemoveAt(fline_sortlink(itmtodelete))
                femm.RemoveAt(fline_sortlink(itmtodelete))
                freshares.RemoveAt(fline_sortlink(itmtodelete))
                fexclude.RemoveAt(fline_sortlink(itmtodelete))
                fexcludesid.RemoveAt(fline_sortlink(itmtodelete))
                fhost.RemoveAt(fline_sortlink(itmtodelete))
                fenabled.RemoveAt(fline_sortlink(itmtodelete))
            Else
                fuser.RemoveAt(itmtodelete)
                fpass.RemoveAt(itmtodelete)
                fhops.RemoveAt(itmtodelete)
                femus.RemoveAt(itmtodelete)
                femm.RemoveAt(itmtodelete)
                freshares.RemoveAt(itmtodelete)
                fexclude.RemoveAt(itmtodelete)
                fexcludesid.RemoveAt(itmtodelete)
                fhost.RemoveAt(itmtodelete)
                fenabled.RemoveAt(itmtodelete)
            End If

            ' line_sort runs after the lists shrink so the sorted copies and link list are rebuilt
            ' for the new count before line_populate reads them.
            line_sort("F")

            If lst_flines.Items.Count > 0 Then
                line_populate("F")
            Else
                ' With no lines left, the fields are blanked and disabled so they cannot edit a
                ' line that does not exist.
                txt_flineuser.Text = ""
                txt_flinepass.Text = ""
                txt_flinehops.Text = ""
                cmb_flineemus.Text = ""
                cmb_flineemm.Text = ""
                txt_flinereshares.Text = ""
                txt_flineexclude.Text = ""
                txt_flinehost.Text = ""
                chk_flinedisabled.Checked = False

                txt_flineuser.Enabled = False
                txt_flinepass.Enabled = False
                txt_flinehops.Enabled = False
                cmb_flineemus.Enabled = False
                cmb_flineemm.Enabled = False
                txt_flinereshares.Enabled = False
                txt_flineexclude.Enabled = False
                btn_exclude.Enabled = False
                txt_flinehost.Enabled = False
                chk_flinedisabled.Enabled = False
                btn_generatepass.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same delete procedure as fline_delete, applied to the eight C lists and ccurrentitem.
    ''' </summary>
    Private Sub cline_delete()
        Dim itmtodelete As Integer
        itmtodelete = ccurrentitem
        If lst_clines.Items.Count > 0 Then
            clinedeletecount = clinedeletecount + 1
            lst_clines.Items.RemoveAt(itmtodelete)

            If itmtodelete = clinecount - 1 + clineaddcount Then
                If clinecount > 1 Then
                    ' SetSelected raises SelectedIndexChanged, which updates ccurrentitem; the
                    ' fields are reloaded only by line_populate after the lists have been trimmed.
                    lst_clines.SetSelected(itmtodelete - 1, True)
                End If
                If clinenumber(itmtodelete) = "99999" Then
                    clineaddcount = clineaddcount - 1
                End If

                clinecount = clinecount - 1
            Else

                If clinenumber(itmtodelete) = "99999" Then
                    clineaddcount = clineaddcount - 1
                End If
                clinecount = clinecount - 1

                If lst_clines.Items.Count <> 0 Then
                    If lst_clines.Items.Count = itmtodelete Then
                        lst_clines.SetSelected(itmtodelete - 1, True)
                    Else
                        lst_clines.SetSelected(itmtodelete, True)
                    End If
                End If
            End If

            ' The sorted position goes through cline_sortlink to reach the unsorted index, so the
            ' removed line is the one shown rather than whatever sits at that index in chost.
            If clinesorted = True Then
                chost.RemoveAt(cline_sortlink(itmtodelete))
                cuser.RemoveAt(cline_sortlink(itmtodelete))
                cpass.RemoveAt(cline_sortlink(itmtodelete))
                cport.RemoveAt(cline_sortlink(itmtodelete))
                cemus.RemoveAt(cline_sortlink(itmtodelete))
                chops.RemoveAt(cline_sortlink(itmtodelete))
                cfilter.RemoveAt(cline_sortlink(itmtodelete))
                cenabled.RemoveAt(cline_sortlink(itmtodelete))
            Else
                chost.RemoveAt(itmtodelete)
                cuser.RemoveAt(itmtodelete)
                cpass.RemoveAt(itmtodelete)
                cport.RemoveAt(itmtodelete)
                cemus.RemoveAt(itmtodelete)
                chops.RemoveAt(itmtodelete)
                cfilter.RemoveAt(itmtodelete)
                cenabled.RemoveAt(itmtodelete)

            End If

            ' The sorted copies and cline_sortlink are rebuilt to match the shortened lists before
            ' the next line is shown.
            line_sort("C")

            If lst_clines.Items.Count > 0 Then
                line_populate("C")
            Else
                ' An empty C list leaves every C field blank and disabled.
                txt_clinehost.Text = ""
                txt_clineuser.Text = ""
                txt_clinepass.Text = ""
                txt_clineport.Text = ""
                cmb_clineemus.Text = ""
                txt_clinehops.Text = ""
                txt_clinefilter.Text = ""
                chk_clinedisabled.Checked = False
                txt_clinehost.Enabled = False
                txt_clineuser.Enabled = False
                txt_clinepass.Enabled = False
                txt_clineport.Enabled = False
                cmb_clineemus.Enabled = False
                txt_clinehops.Enabled = False
                txt_clinefilter.Enabled = False
                chk_clinedisabled.Enabled = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the currently selected C line through cline_delete.
    ''' </summary>
    Private Sub btn_clinedelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_clinedelete.Click
        cline_delete()

    End Sub


End Class
