' Lets the user edit the comma-separated exclude list held in Form1.txt_flineexclude by ticking up
' to 17 provider checkboxes, each paired with a textbox of provider text that is kept in
' My.Settings. On load, the textboxes are filled from settings and the control arrays are built.
' The current list is then split, each box is ticked whose text contains an entry, and entries
' that matched no box are kept in excludeothers. On OK, the checked boxes' texts are joined after
' excludeothers and written back to Form1, and to its per-line exclude arrays when an existing
' line is being edited.
#Region " Imports "

Imports Chilkat
Imports nsoftware.IPWorksSSH

#End Region


Public Class exclude

#Region " Declarations "

    'Button Exclude providers
    Dim chkboxarray(17) As CheckBox, txtboxarray(17) As TextBox
    Dim tempstring As String
    Dim tempstringpos, tempstringnext As Integer
    ''' <summary>
    ''' Holds the entries from Form1's list that matched no provider box, joined with ", ". Load
    ''' fills it and OK puts it first in the rebuilt list, so hand-typed names survive a round trip
    ''' through the dialog.
    ''' </summary>
    Dim excludeothers As String = ""
    Dim tempstringothers As String = ""
    Dim excludefinalcheck As Integer = 0
    Dim fenabled As New ArrayList, cenabled As New ArrayList
    Dim fuser As New ArrayList
    'Button Exclude providers

#End Region

#Region " Forms "

    'Button EXCLUDE PROVIDERS
    Private Sub btn_excludeok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_excludeok.Click

        Dim index, indexcheck As Integer
        Dim indexplus, indexminus As String

        indexcheck = 0
        indexplus = ""

        ' Joins the full textbox text of every checked box, not the entry that ticked it. If box 1
        ' holds "ART Movies" and is checked, "ART Movies" is written even when Form1 only had
        ' "ART".
        For index = 1 To 17
            If chkboxarray(index).Checked Then
                If indexcheck = 0 Then
                    indexplus = txtboxarray(index).Text
                    indexcheck = 1
                Else
                    indexplus = indexplus & ", " & txtboxarray(index).Text
                End If
            End If
        Next index

        ' Unmatched names go first. With excludeothers "X1" and box 1 checked, the result is "X1,
        ' ART Movies". With nothing checked, only excludeothers remains, which may be "".
        If indexplus = "" Then
            indexplus = excludeothers
        Else
            If excludeothers <> "" Then
                indexplus = excludeothers & ", " & indexplus
            End If
        End If

        indexcheck = 0

        Form1.txt_flineexclude.Text = indexplus
        indexminus = Form1.txt_flineexclude.Text
        ' Trims so that Load later sees no leading space before the first entry, which its
        ' comparisons would otherwise carry along.
        Form1.txt_flineexclude.Text = Trim(Form1.txt_flineexclude.Text)

        ' Only updates the stored data when lines exist and the new-line button is enabled, taken
        ' here to mean an existing line is open for editing. Otherwise only Form1's textbox
        ' changes.
        If Form1.lst_flines.Items.Count > 0 And Form1.btn_flinenew.Enabled = True Then
            ' An empty list is stored as the word "None" rather than as an empty string.
            Form1.fcurrentitemedit = Form1.txt_flineexclude.Text
            If Form1.txt_flineexclude.Text <> "" Then
                Form1.fcurrentitemedit = Form1.txt_flineexclude.Text
            Else
                Form1.fcurrentitemedit = "None"
            End If
            ' In sorted view, fcurrentitem indexes the sorted copy, so fline_sortlink maps it back
            ' to the same line in fexclude. Both arrays must be written or they drift apart.
            If Form1.flinesorted Then
                Form1.fexcludesort(Form1.fcurrentitem) = Form1.fcurrentitemedit
                Form1.fexclude(Form1.fline_sortlink(Form1.fcurrentitem)) = Form1.fcurrentitemedit
            End If
            If Not CBool(Form1.flinesorted) Then
                Form1.fexclude(Form1.fcurrentitem) = Form1.fcurrentitemedit
            End If
        End If

        ' Closes the dialog, and the following lines still act on Form1.
        Close()

        Form1.txt_flineexclude.Select(0, 0)

        ' When adding a new line, focus returns to the host field so entry can continue.
        If Form1.btn_flineadd.Enabled Then
            Form1.txt_flinehost.Focus()
        End If

    End Sub
    'Button EXCLUDE PROVIDERS

    'Button EXCLUDE PROVIDERS
    Private Sub txt_canalnordic_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_canalnordic.LostFocus
        ' Each provider textbox saves itself to settings as soon as it loses focus, so Load shows
        ' the last typed text next time.
        My.Settings.exclude_canalnordic = txt_canalnordic.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_skyuk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_skyuk.LostFocus
        My.Settings.exclude_skyuk = txt_skyuk.Text
        My.Settings.Save()
    End Sub
    'Button EXCLUDE PROVIDERS

#End Region

#Region " Functions "

    'Button EXCLUDE PROVIDERS
    Private Sub exclude_Load(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles Me.Load

        Dim countcheck, index, index1, indcheck, indexlast As Integer
        Dim initstring As String

        ' Settings are loaded before SetControlArray and before the matching below, because the
        ' matching reads these textbox texts.
        txt_ART.Text = My.Settings.exclude_art
        txt_canaldigitaal.Text = My.Settings.exclude_canaldigitaal
        txt_canalnl.Text = My.Settings.exclude_canalnl
        txt_canalnordic.Text = My.Settings.exclude_canalnordic
        txt_canalsat.Text = My.Settings.exclude_canalsat
        txt_cyfra.Text = My.Settings.exclude_cyfra
        txt_digitv.Text = My.Settings.exclude_digitv
        txt_digiturk.Text = My.Settings.exclude_digiturk
        txt_itvpartner.Text = My.Settings.exclude_itvpartner
        txt_jscsport.Text = My.Settings.exclude_jscsport
        txt_polsat.Text = My.Settings.exclude_polsat
        txt_skygermany.Text = My.Settings.exclude_skygermany
        txt_skyitaly.Text = My.Settings.exclude_skyitalia
        txt_skyuk.Text = My.Settings.exclude_skyuk
        txt_showtime.Text = My.Settings.exclude_showtime
        txt_totaltv.Text = My.Settings.exclude_totaltv
        txt_upcdirect.Text = My.Settings.exclude_upcdirect

        SetControlArray()  'sets the checkbox/text control arrays

        tempstring = Form1.txt_flineexclude.Text

        Dim exclude_array, name_array As ArrayList

        initstring = ""
        name_array = New ArrayList
        exclude_array = New ArrayList
        countcheck = 0


        ' A list of zero or one character skips all matching, so nothing is ticked and
        ' excludeothers stays "".
        If Len(tempstring) > 1 Then
            tempstringpos = InStr(tempstring, ",")

            ' Single entry: if any box's text contains the trimmed entry, that box is ticked. If
            ' no box contains it, the whole string becomes excludeothers. name_array stays empty
            ' on this path, so the joins further down add nothing.
            If tempstringpos = 0 Then
                For index1 = 1 To 17
                    initstring = tempstring
                    If InStr(txtboxarray(index1).Text, Trim(initstring)) <> 0 Then
                        chkboxarray(index1).Checked = True
                        countcheck = 1
                    End If
                Next
                If countcheck = 0 Then
                    excludeothers = initstring
                End If

            Else

                ' Each of the 17 boxes re-scans the whole list from the start, which is why
                ' initstring and tempstringpos are reset at the end of each pass.
                For index = 1 To 17
                    If excludefinalcheck = 0 Then
                        initstring = tempstring

                        ' Walks the comma-separated entries against one box. A match is substring
                        ' containment, so an entry can tick several boxes and is added once per
                        ' box. An empty entry, as in "A, , B", matches no box.
                        Do While InStr(initstring, ",") > 0
                            ' tempstringpos is a 1-based InStr result, so Substring(0,
                            ' tempstringpos - 1) is the text before the comma. In "ART, X1" the
                            ' position is 4 and the entry is "ART".
                            If initstring.Substring(0, tempstringpos - 1) <> "" And InStr(txtboxarray(index).Text, initstring.Substring(0, tempstringpos - 1)) _
                            <> 0 Then

                                chkboxarray(index).Checked = True
                                exclude_array.Add(initstring.Substring(0, tempstringpos - 1))

                            End If
                            ' Drops the entry and its comma and trims the rest, so the next entry
                            ' starts without a leading space.
                            initstring = Trim(initstring.Substring(tempstringpos))
                            tempstringpos = InStr(initstring, ",")
                        Loop

                        ' The last entry has no comma after it and is tested separately after the
                        ' loop.
                        If initstring <> "" And InStr(txtboxarray(index).Text, initstring) <> 0 Then

                            chkboxarray(index).Checked = True
                            exclude_array.Add(initstring)

                        End If

                        initstring = tempstring

                        tempstringpos = InStr(tempstring, ",")

                    End If
                Next index

                ' Splits the original list into trimmed names. For "ART, X1" this gives ["ART",
                ' "X1"]. Matched names are removed next, leaving the unmatched ones.
                Do While InStr(tempstring, ",") > 0
                    name_array.Add(Trim(tempstring.Substring(0, _
                InStr(tempstring, ",") - 1)))
                    tempstring = Trim(tempstring.Substring(InStr(tempstring, ",")))
                Loop
                name_array.Add(Trim(tempstring))

                ' For each matched entry, the first equal name is removed. Setting indcheck to
                ' indexlast ends the inner loop after one removal, because the For bound was fixed
                ' when the loop started. An entry that ticked several boxes appears several times
                ' in exclude_array, but a name listed once is removed once.
                For index1 = 0 To exclude_array.Count - 1
                    indexlast = name_array.Count - 1
                    index = name_array.Count - 1
                    For indcheck = 0 To index
                        If exclude_array(index1) = name_array(indcheck) Then
                            name_array.RemoveAt(indcheck)
                            index = index - 1
                            indcheck = indexlast
                        End If
                    Next indcheck
                    indexlast = name_array.Count - 1
                    index = name_array.Count - 1
                Next index1

            End If

        End If

        ' Leftover names are appended to excludeothers with ", " between them. With ["X1", "X2"]
        ' left, excludeothers becomes "X1, X2".
        If name_array.Count = 1 Then
            excludeothers = name_array(0)
        End If

        If name_array.Count > 1 Then
            For index = 0 To name_array.Count - 1
                If index <> name_array.Count - 1 Then
                    excludeothers = excludeothers + name_array(index) + ", "
                Else
                    excludeothers = excludeothers + name_array(index)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Must run before any code that indexes chkboxarray or txtboxarray. Load calls it before
    ''' matching, and the OK handler relies on it having run.
    ''' </summary>
    Public Sub SetControlArray()

        chkboxarray(1) = chk_ART
        chkboxarray(2) = chk_canaldigitaal
        chkboxarray(3) = chk_canalnl
        chkboxarray(4) = chk_canalnordic
        chkboxarray(5) = chk_canalsat
        chkboxarray(6) = chk_cyfra
        chkboxarray(7) = chk_digitv
        chkboxarray(8) = chk_digiturk
        chkboxarray(9) = chk_itvpartner
        chkboxarray(10) = chk_jscsport
        chkboxarray(11) = chk_polsat
        chkboxarray(12) = chk_skygermany
        chkboxarray(13) = chk_skyitaly
        chkboxarray(14) = chk_skyuk
        chkboxarray(15) = chk_showtime
        chkboxarray(16) = chk_totaltv
        chkboxarray(17) = chk_upcdirect

        txtboxarray(1) = txt_ART
        txtboxarray(2) = txt_canaldigitaal
        txtboxarray(3) = txt_canalnl
        txtboxarray(4) = txt_canalnordic
        txtboxarray(5) = txt_canalsat
        txtboxarray(6) = txt_cyfra
        txtboxarray(7) = txt_digitv
        txtboxarray(8) = txt_digiturk
        txtboxarray(9) = txt_itvpartner
        txtboxarray(10) = txt_jscsport
        txtboxarray(11) = txt_polsat
        txtboxarray(12) = txt_skygermany
        txtboxarray(13) = txt_skyitaly
        txtboxarray(14) = txt_skyuk
        txtboxarray(15) = txt_showtime
        txtboxarray(16) = txt_totaltv
        txtboxarray(17) = txt_upcdirect

    End Sub
    'Button EXCLUDE PROVIDERS

    'Button EXCLUDE PROVIDERS
    Private Sub txt_jscsport_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_jscsport.LostFocus
        My.Settings.exclude_jscsport = txt_jscsport.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_skygermany_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_skygermany.LostFocus
        My.Settings.exclude_skygermany = txt_skygermany.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_skyitaly_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_skyitaly.LostFocus
        My.Settings.exclude_skyitalia = txt_skyitaly.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_canaldigitaal_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_canaldigitaal.LostFocus
        My.Settings.exclude_canaldigitaal = txt_canaldigitaal.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_canalnl_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_canalnl.LostFocus
        My.Settings.exclude_canalnl = txt_canalnl.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_canalsat_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_canalsat.LostFocus
        My.Settings.exclude_canalsat = txt_canalsat.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_cyfra_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_cyfra.LostFocus
        My.Settings.exclude_cyfra = txt_cyfra.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_digitv_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_digitv.LostFocus
        My.Settings.exclude_digitv = txt_digitv.Text
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Unlike the other boxes, this one saves to settings on every text change rather than on
    ''' losing focus.
    ''' </summary>
    Private Sub txt_digiturk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_digiturk.TextChanged
        My.Settings.exclude_digiturk = txt_digiturk.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_itvpartner_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_itvpartner.LostFocus
        My.Settings.exclude_itvpartner = txt_itvpartner.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_polsat_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_polsat.LostFocus
        My.Settings.exclude_polsat = txt_polsat.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_totaltv_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_totaltv.LostFocus
        My.Settings.exclude_totaltv = txt_totaltv.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_upcdirect_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_upcdirect.LostFocus
        My.Settings.exclude_upcdirect = txt_upcdirect.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_ART_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ART.LostFocus
        My.Settings.exclude_art = txt_ART.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_showtime_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_showtime.LostFocus
        My.Settings.exclude_showtime = txt_showtime.Text
        My.Settings.Save()
    End Sub
    'Button EXCLUDE PROVIDERS

#End Region

End Class
