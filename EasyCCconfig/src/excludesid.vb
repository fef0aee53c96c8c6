' Builds a list of SIDs for one Form1 line, either from channel lines held in
' Form1.excludefilereader2 or from SIDs the user types. On load, and again after Load New, the
' comma-separated SIDs in Form1.txt_flineexcludesid are parsed. Eight worker threads then each
' scan one contiguous slice of the channel lines for lines that hold those SIDs, writing matches
' to their own list and marking matched SIDs in one shared array. The UI thread waits for all
' eight, merges their lists in worker order, and appends the SIDs that no line matched, as typed.
' Confirm cuts each listed entry back to its SID prefix and joins the entries with commas into
' Form1.txt_flineexcludesid. When Form1 has lines and btn_flinenew is enabled, it also stores the
' result in Form1's arrays for the current line.
Imports System.Threading
Imports System.Delegate
''' <summary>
''' Each entry in lst_excludelist is either a whole channel line or a SID as typed.
''' btn_confirm_Click keeps only the text up to four characters past the second colon, so both kinds
''' reduce to the same form.
''' </summary>
Public Class excludesid
    
    ''' <summary>
    ''' SIDs parsed from Form1.txt_flineexcludesid, trimmed and in input order. An entry is skipped
    ''' when its text already occurs inside the comma-joined text of earlier entries.
    ''' </summary>
    Dim excludesid_old_array As New ArrayList
    ''' <summary>
    ''' Index-aligned copy of excludesid_old_array. Workers overwrite slot i with "REMOVE" once any
    ''' channel line contains SID i, and the slots left untouched are added to the list as typed.
    ''' </summary>
    Dim excludesid_old_array_unmatched(-1) As String
    ''' <summary>
    ''' Raw, unparsed text of Form1.txt_flineexcludesid. Workers test whether a line's first 16
    ''' characters occur anywhere in it.
    ''' </summary>
    Dim threadexcludesid_text As String
    ''' <summary>
    ''' All eight split fields get the same value, (Count - 1) \ 8 over the channel lines. Each
    ''' worker multiplies its own copy to find where its slice begins and ends.
    ''' </summary>
    Dim threadsplit1 As Integer
    Dim threadsplit2 As Integer
    Dim threadsplit3 As Integer
    Dim threadsplit4 As Integer
    Dim threadsplit5 As Integer
    Dim threadsplit6 As Integer
    Dim threadsplit7 As Integer
    Dim threadsplit8 As Integer
    ''' <summary>
    ''' Ends up as the index of the last channel line, Count - 1. Worker 8 runs up to it, so it also
    ''' takes the rest left by the integer division.
    ''' </summary>
    Dim threadsplit8mod As Integer
    ''' <summary>
    ''' Each _add list is written only by its own worker. The load code points the other three
    ''' per-worker fields at the shared unmatched array, Form1.excludefilereader2 and
    ''' excludesid_old_array, so the only thing the workers write in common is the REMOVE marks.
    ''' </summary>
    Dim sidlisten1_add As New ArrayList
    Dim sidlisten1_unmatched(-1) As String
    Dim s1_excludefilereader2 As New ArrayList
    Dim s1_excludesid_old_array As New ArrayList
    Dim sidlisten2_add As New ArrayList
    Dim sidlisten2_unmatched(-1) As String
    Dim s2_excludefilereader2 As New ArrayList
    Dim s2_excludesid_old_array As New ArrayList
    Dim sidlisten3_add As New ArrayList
    Dim sidlisten3_unmatched(-1) As String
    Dim s3_excludefilereader2 As New ArrayList
    Dim s3_excludesid_old_array As New ArrayList
    Dim sidlisten4_add As New ArrayList
    Dim sidlisten4_unmatched(-1) As String
    Dim s4_excludefilereader2 As New ArrayList
    Dim s4_excludesid_old_array As New ArrayList
    Dim sidlisten5_add As New ArrayList
    Dim sidlisten5_unmatched(-1) As String
    Dim s5_excludefilereader2 As New ArrayList
    Dim s5_excludesid_old_array As New ArrayList
    Dim sidlisten6_add As New ArrayList
    Dim sidlisten6_unmatched(-1) As String
    Dim s6_excludefilereader2 As New ArrayList
    Dim s6_excludesid_old_array As New ArrayList
    Dim sidlisten7_add As New ArrayList
    Dim sidlisten7_unmatched(-1) As String
    Dim s7_excludefilereader2 As New ArrayList
    Dim s7_excludesid_old_array As New ArrayList
    Dim sidlisten8_add As New ArrayList
    Dim sidlisten8_unmatched(-1) As String
    Dim s8_excludefilereader2 As New ArrayList
    Dim s8_excludesid_old_array As New ArrayList

    Dim channelarray As New ArrayList
    Dim channelarraycount As Integer = 0
    Dim txtsearchcount As Integer = 0

    ''' <summary>
    ''' btn_loadsid's handler has no Handles clause, so the click is wired here, after
    ''' InitializeComponent has created the button.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler btn_loadsid.Click, AddressOf btn_loadsid_Click
    End Sub

    ''' <summary>
    ''' Empties every list and counter used by a load, so the next load starts from nothing. The
    ''' per-worker fields refer to the same objects as Form1.excludefilereader2 and
    ''' excludesid_old_array, so their Clear calls empty those objects too.
    ''' </summary>
    Private Function sid_reset()
        txt_search.Text = ""
        ' Form1.excludefilereader2 holds the channel lines that every list and worker in this form
        ' reads.
        Form1.excludefilereader2.Clear()
        System.Array.Clear(Form1.excludefilereader, Form1.excludefilereader.GetLowerBound(0), Form1.excludefilereader.Length)
        excludesid_old_array.Clear()
        ' Array.Clear sets the slots to Nothing but keeps the array's length; the next load
        ' resizes it with ReDim.
        System.Array.Clear(excludesid_old_array_unmatched, excludesid_old_array_unmatched.GetLowerBound(0), excludesid_old_array_unmatched.Length)
        threadexcludesid_text = ""
        threadsplit1 = 0
        threadsplit2 = 0
        threadsplit3 = 0
        threadsplit4 = 0
        threadsplit5 = 0
        threadsplit6 = 0
        threadsplit7 = 0
        threadsplit8 = 0
        threadsplit8mod = 0

        sidlisten1_add.Clear()
        System.Array.Clear(sidlisten1_unmatched, sidlisten1_unmatched.GetLowerBound(0), sidlisten1_unmatched.Length)
        s1_excludefilereader2.Clear()
        s1_excludesid_old_array.Clear()
        sidlisten2_add.Clear()
        System.Array.Clear(sidlisten2_unmatched, sidlisten2_unmatched.GetLowerBound(0), sidlisten2_unmatched.Length)
        s2_excludefilereader2.Clear()
        s2_excludesid_old_array.Clear()
        sidlisten3_add.Clear()
        System.Array.Clear(sidlisten3_unmatched, sidlisten3_unmatched.GetLowerBound(0), sidlisten3_unmatched.Length)
        s3_excludefilereader2.Clear()
        s3_excludesid_old_array.Clear()
        sidlisten4_add.Clear()
        System.Array.Clear(sidlisten4_unmatched, sidlisten4_unmatched.GetLowerBound(0), sidlisten4_unmatched.Length)
        s4_excludefilereader2.Clear()
        s4_excludesid_old_array.Clear()
        sidlisten5_add.Clear()
        System.Array.Clear(sidlisten5_unmatched, sidlisten5_unmatched.GetLowerBound(0), sidlisten5_unmatched.Length)
        s5_excludefilereader2.Clear()
        s5_excludesid_old_array.Clear()
        sidlisten6_add.Clear()
        System.Array.Clear(sidlisten6_unmatched, sidlisten6_unmatched.GetLowerBound(0), sidlisten6_unmatched.Length)
        s6_excludefilereader2.Clear()
        s6_excludesid_old_array.Clear()
        sidlisten7_add.Clear()
        System.Array.Clear(sidlisten7_unmatched, sidlisten7_unmatched.GetLowerBound(0), sidlisten7_unmatched.Length)
        s7_excludefilereader2.Clear()
        s7_excludesid_old_array.Clear()
        sidlisten8_add.Clear()
        System.Array.Clear(sidlisten8_unmatched, sidlisten8_unmatched.GetLowerBound(0), sidlisten8_unmatched.Length)
        s8_excludefilereader2.Clear()
        s8_excludesid_old_array.Clear()

        channelarray.Clear()
        channelarraycount = 0
        txtsearchcount = 0
    End Function

    ''' <summary>
    ''' Each thread is created along with the form and bound to one worker; Start(Me) passes the
    ''' form as the Object parameter. excludesid_Load is the first code to start them.
    ''' </summary>
    Dim sidThread1 As New Thread(AddressOf sidlisten1)
    Dim sidThread2 As New Thread(AddressOf sidlisten2)
    Dim sidThread3 As New Thread(AddressOf sidlisten3)
    Dim sidThread4 As New Thread(AddressOf sidlisten4)
    Dim sidThread5 As New Thread(AddressOf sidlisten5)
    Dim sidThread6 As New Thread(AddressOf sidlisten6)
    Dim sidThread7 As New Thread(AddressOf sidlisten7)
    Dim sidThread8 As New Thread(AddressOf sidlisten8)

    Private Sub sidlisten1(ByVal frmexclude As Object)
        Dim fieldCompare2 As String = ""
        Dim sidtext As String = ""
        Dim frmexcludesid As Form = Nothing
        frmexcludesid = DirectCast(frmexclude, Form)
        ' threadsplit8mod is Count - 1, so an empty channel list gives worker 1 nothing to read.
        For excludefilereaderi2 As Integer = 0 To Math.Min(threadsplit1, threadsplit8mod)
            fieldCompare2 = UCase(s1_excludefilereader2(excludefilereaderi2))
            sidtext = threadexcludesid_text
            ' InStr returns 0 or a 1-based position, and any nonzero position counts as True. A
            ' line's first 16 characters must occur somewhere in the raw SID text before its SIDs
            ' are checked one by one. A line shorter than 16 characters makes Substring throw.
            If InStr(UCase(sidtext), UCase(fieldCompare2.Substring(0, 16))) Then
                For s1_excludesid_old_array_i = 0 To s1_excludesid_old_array.Count - 1
                    Dim channelinfo As String = UCase(s1_excludefilereader2(excludefilereaderi2))
                    ' A line is added once for every listed SID it contains, so a line that holds
                    ' two of them appears twice in sidlisten1_add.
                    If InStr(channelinfo, UCase(s1_excludesid_old_array(s1_excludesid_old_array_i))) Then
                        sidlisten1_add.Add(s1_excludefilereader2(excludefilereaderi2))
                        ' sidlisten1_unmatched is the same array as
                        ' excludesid_old_array_unmatched, so this mark is what the load code reads
                        ' later. Several workers may write the same slot, always with the same
                        ' value.
                        sidlisten1_unmatched(s1_excludesid_old_array_i) = "REMOVE"
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Worker 2 takes threadsplit2 + 1 to 2 * threadsplit2, which is 13 to 24 for 101 lines. With 8
    ''' or fewer lines the split is 0, the range is 1 To 0, and the loop body never runs.
    ''' </summary>
    Private Sub sidlisten2(ByVal frmexclude As Object)
        Dim fieldCompare2 As String = ""
        Dim sidtext As String = ""
        Dim frmexcludesid As Form = Nothing
        frmexcludesid = DirectCast(frmexclude, Form)
        For excludefilereaderi2 As Integer = threadsplit2 + 1 To threadsplit2 * 2
            fieldCompare2 = UCase(s2_excludefilereader2(excludefilereaderi2))
            sidtext = threadexcludesid_text
            ' Same two-step test as worker 1: the line's prefix must be in the raw text, then each
            ' SID is checked against the whole line.
            If InStr(UCase(sidtext), UCase(fieldCompare2.Substring(0, 16))) Then
                For s2_excludesid_old_array_i2 = 0 To s2_excludesid_old_array.Count - 1
                    Dim channelinfo As String = UCase(s2_excludefilereader2(excludefilereaderi2))
                    If InStr(channelinfo, UCase(s2_excludesid_old_array(s2_excludesid_old_array_i2))) Then
                        sidlisten2_add.Add(s2_excludefilereader2(excludefilereaderi2))
                        ' The mark goes into the shared array, as in worker 1.
                        sidlisten2_unmatched(s2_excludesid_old_array_i2) = "REMOVE"
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Worker 3 covers 2 * split + 1 to 3 * split, which is 25 to 36 for 101 lines.
    ''' </summary>
    Private Sub sidlisten3(ByVal frmexclude As Object)
        Dim fieldCompare2 As String = ""
        Dim sidtext As String = ""
        Dim frmexcludesid As Form = Nothing
        frmexcludesid = DirectCast(frmexclude, Form)
        For excludefilereaderi3 As Integer = threadsplit3 * 2 + 1 To threadsplit3 * 3

            fieldCompare2 = UCase(s3_excludefilereader2(excludefilereaderi3))
            sidtext = threadexcludesid_text
            If InStr(UCase(sidtext), UCase(fieldCompare2.Substring(0, 16))) Then
                For s3_excludesid_old_array_i3 = 0 To s3_excludesid_old_array.Count - 1
                    Dim channelinfo As String = UCase(s2_excludefilereader2(excludefilereaderi3))
                    If InStr(channelinfo, UCase(s3_excludesid_old_array(s3_excludesid_old_array_i3))) Then
                        sidlisten3_add.Add(s3_excludefilereader2(excludefilereaderi3))
                        sidlisten3_unmatched(s3_excludesid_old_array_i3) = "REMOVE"
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Worker 4 covers 3 * split + 1 to 4 * split, which is 37 to 48 for 101 lines.
    ''' </summary>
    Private Sub sidlisten4(ByVal frmexclude As Object)
        Dim fieldCompare2 As String = ""
        Dim sidtext As String = ""
        Dim frmexcludesid As Form = Nothing
        frmexcludesid = DirectCast(frmexclude, Form)
        For excludefilereaderi4 As Integer = threadsplit4 * 3 + 1 To threadsplit4 * 4

            fieldCompare2 = UCase(s4_excludefilereader2(excludefilereaderi4))
            sidtext = threadexcludesid_text
            If InStr(UCase(sidtext), UCase(fieldCompare2.Substring(0, 16))) Then
                For s4_excludesid_old_array_i4 = 0 To s4_excludesid_old_array.Count - 1
                    Dim channelinfo As String = UCase(s4_excludefilereader2(excludefilereaderi4))
                    If InStr(channelinfo, UCase(s4_excludesid_old_array(s4_excludesid_old_array_i4))) Then
                        sidlisten4_add.Add(s4_excludefilereader2(excludefilereaderi4))
                        sidlisten4_unmatched(s4_excludesid_old_array_i4) = "REMOVE"
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Worker 5 covers 4 * split + 1 to 5 * split, which is 49 to 60 for 101 lines.
    ''' </summary>
    Private Sub sidlisten5(ByVal frmexclude As Object)
        Dim fieldCompare2 As String = ""
        Dim sidtext As String = ""
        Dim frmexcludesid As Form = Nothing
        frmexcludesid = DirectCast(frmexclude, Form)
        For excludefilereaderi5 As Integer = threadsplit5 * 4 + 1 To threadsplit5 * 5

            fieldCompare2 = UCase(s4_excludefilereader2(excludefilereaderi5))
            sidtext = threadexcludesid_text
            If InStr(UCase(sidtext), UCase(fieldCompare2.Substring(0, 16))) Then
                For s5_excludesid_old_array_i5 = 0 To s5_excludesid_old_array.Count - 1
                    Dim channelinfo As String = UCase(s5_excludefilereader2(excludefilereaderi5))
                    If InStr(channelinfo, UCase(s5_excludesid_old_array(s5_excludesid_old_array_i5))) Then
                        sidlisten5_add.Add(s5_excludefilereader2(excludefilereaderi5))
                        sidlisten5_unmatched(s5_excludesid_old_array_i5) = "REMOVE"
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Worker 6 covers 5 * split + 1 to 6 * split, which is 61 to 72 for 101 lines.
    ''' </summary>
    Private Sub sidlisten6(ByVal frmexclude As Object)
        Dim fieldCompare2 As String = ""
        Dim sidtext As String = ""
        Dim frmexcludesid As Form = Nothing
        frmexcludesid = DirectCast(frmexclude, Form)
        For excludefilereaderi6 As Integer = threadsplit6 * 5 + 1 To threadsplit6 * 6

            fieldCompare2 = UCase(s4_excludefilereader2(excludefilereaderi6))
            sidtext = threadexcludesid_text
            If InStr(UCase(sidtext), UCase(fieldCompare2.Substring(0, 16))) Then
                For s6_excludesid_old_array_i6 = 0 To s6_excludesid_old_array.Count - 1
                    Dim channelinfo As String = UCase(s6_excludefilereader2(excludefilereaderi6))
                    If InStr(channelinfo, UCase(s6_excludesid_old_array(s6_excludesid_old_array_i6))) Then
                        sidlisten6_add.Add(s6_excludefilereader2(excludefilereaderi6))
                        sidlisten6_unmatched(s6_excludesid_old_array_i6) = "REMOVE"
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Worker 7 covers 6 * split + 1 to 7 * split, which is 73 to 84 for 101 lines.
    ''' </summary>
    Private Sub sidlisten7(ByVal frmexclude As Object)
        Dim fieldCompare2 As String = ""
        Dim sidtext As String = ""
        Dim frmexcludesid As Form = Nothing
        frmexcludesid = DirectCast(frmexclude, Form)
        For excludefilereaderi7 As Integer = threadsplit7 * 6 + 1 To threadsplit7 * 7

            fieldCompare2 = UCase(s4_excludefilereader2(excludefilereaderi7))
            sidtext = threadexcludesid_text
            If InStr(UCase(sidtext), UCase(fieldCompare2.Substring(0, 16))) Then
                For s7_excludesid_old_array_i7 = 0 To s7_excludesid_old_array.Count - 1
                    Dim channelinfo As String = UCase(s7_excludefilereader2(excludefilereaderi7))
                    If InStr(channelinfo, UCase(s7_excludesid_old_array(s7_excludesid_old_array_i7))) Then
                        sidlisten7_add.Add(s7_excludefilereader2(excludefilereaderi7))
                        sidlisten7_unmatched(s7_excludesid_old_array_i7) = "REMOVE"
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Worker 8 starts after worker 7's slice and runs to threadsplit8mod, the last index, so it
    ''' also takes the lines the integer division left over. That is 85 to 100 for 101 lines, and 1
    ''' to 4 for 5 lines, where workers 2 to 7 have empty ranges.
    ''' </summary>
    Private Sub sidlisten8(ByVal frmexclude As Object)
        Dim fieldCompare2 As String = ""
        Dim sidtext As String = ""
        Dim frmexcludesid As Form = Nothing
        frmexcludesid = DirectCast(frmexclude, Form)
        For excludefilereaderi8 As Integer = threadsplit8 * 7 + 1 To threadsplit8mod

            fieldCompare2 = UCase(s4_excludefilereader2(excludefilereaderi8))
            sidtext = threadexcludesid_text
            If InStr(UCase(sidtext), UCase(fieldCompare2.Substring(0, 16))) Then
                For s8_excludesid_old_array_i8 = 0 To s8_excludesid_old_array.Count - 1
                    Dim channelinfo As String = UCase(s8_excludefilereader2(excludefilereaderi8))
                    If InStr(channelinfo, UCase(s8_excludesid_old_array(s8_excludesid_old_array_i8))) Then
                        sidlisten8_add.Add(s8_excludefilereader2(excludefilereaderi8))
                        sidlisten8_unmatched(s8_excludesid_old_array_i8) = "REMOVE"
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub listboxupdate1()

    End Sub
    Private Sub listboxupdate2()

    End Sub
    Private Sub listboxupdate3()

    End Sub
    Private Sub listboxupdate4()

    End Sub
    Private Sub listboxupdate5()

    End Sub
    Private Sub listboxupdate6()

    End Sub
    Private Sub listboxupdate7()

    End Sub
    Private Sub listboxupdate8()

    End Sub

    ''' <summary>
    ''' Turns every line-break form into CRLF. CRLF pairs become Chr(7) first so they are not split
    ''' into two breaks; lone LF and lone CR follow, and finally every Chr(7) becomes CRLF. Example:
    ''' x CRLF y LF z gives x CRLF y CRLF z. A Chr(7) already in the input also ends up as CRLF.
    ''' </summary>
    Private Function FixNewLineChars(ByVal Text As String) As String
        Dim replaceText As String = ""
        Dim NewLine As String = vbLf
        Dim CarriageReturn As String = vbCr
        Dim NewReplaceLine As String = "" & Chr(7)
        Text = Replace(Text, vbCrLf, NewReplaceLine)
        Text = Replace(Text, NewLine, NewReplaceLine)
        Text = Replace(Text, CarriageReturn, NewReplaceLine)
        Text = Replace(Text, NewLine & CarriageReturn, NewReplaceLine)
        replaceText = Replace(Text, NewReplaceLine, vbCrLf)
        Return (replaceText)
    End Function
    ''' <summary>
    ''' Repeats the steps of excludesid_Load for a file picked with Load New: shows all channel
    ''' lines, parses the SIDs, runs the eight workers and rebuilds lst_excludelist. It needs
    ''' sid_reset and new Thread objects first, which btn_loadsid_Click provides.
    ''' </summary>
    Private Function sidload2()
        Dim remainingsids As String = ""
        Dim commapos As Integer = 0
        Dim addedsids As String = ""

        ' BeginUpdate and EndUpdate keep the list from redrawing once per added line.
        lst_channels.BeginUpdate()
        For allvar As Integer = 0 To Form1.excludefilereader2.Count - 1
            lst_channels.Items.Add(Form1.excludefilereader2(allvar))
        Next
        lst_channels.EndUpdate()

        remainingsids = Form1.txt_flineexcludesid.Text
        ' A blank or whitespace-only box skips all parsing and all workers, so nothing is added to
        ' lst_excludelist.
        If Trim(remainingsids) <> "" Then
            commapos = InStr(remainingsids, ",")
            ' Without a comma, the whole trimmed text is one entry and needs no duplicate check.
            If commapos = 0 Then
                excludesid_old_array.Add(Trim(remainingsids))
                GoTo skipcommas
            End If
            ' InStr is 1-based, so Substring(0, commapos - 1) is the text before the comma and
            ' Substring(commapos) is what follows it. Example: "AB, CD" gives commapos 3, entry
            ' "AB" and rest " CD"; no comma is left, so the loop ends and the tail is trimmed to
            ' "CD" below.
            Do Until commapos = 0
                Dim excludesid_oldsplit As String = Trim(remainingsids.Substring(0, commapos - 1))
                ' The duplicate test is a substring search in the comma-joined text of earlier
                ' entries, so an entry also counts as seen when it is part of a longer earlier
                ' one.
                If InStr(addedsids, Trim(remainingsids.Substring(0, commapos - 1))) Then
                    GoTo skipaddarray
                End If
                excludesid_old_array.Add(Trim(remainingsids.Substring(0, commapos - 1)))
                addedsids = addedsids & Trim(remainingsids.Substring(0, commapos - 1)) & ","
skipaddarray:
                remainingsids = remainingsids.Substring(commapos)
                commapos = InStr(remainingsids, ",")
            Loop
            ' The text after the last comma is the final entry, checked against earlier entries
            ' the same way.
            If Len(remainingsids) > 0 Then
                If InStr(addedsids, Trim(remainingsids)) Then
                    GoTo skipcommas
                End If
                excludesid_old_array.Add(Trim(remainingsids))
            End If
skipcommas:
            ' The array is sized to the parsed entries and filled with them in the same order, so
            ' slot i of the marks matches entry i.
            ReDim excludesid_old_array_unmatched(excludesid_old_array.Count - 1)
            excludesid_old_array.CopyTo(excludesid_old_array_unmatched)
            Dim s2_iCnt As Integer = 0
            Dim s2_upper As Integer = Form1.excludefilereader2.Count - 1
            ' VB "\" divides as Integer and rounds down, so no chunk but the last runs past the
            ' end. Example: 101 channel lines give 100 \ 8 = 12, and 14 lines give 13 \ 8 = 1.
            s2_iCnt = s2_iCnt + ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit1 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit2 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit3 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit4 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit5 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit6 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit7 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit8 = ((Form1.excludefilereader2.Count - 1) \ 8)
            ' The branch below brings threadsplit8mod to Count - 1 in every case. For 101 lines it
            ' adds 100 - 12 = 88 to 12. For an empty list, (-1) \ 8 is 0, so it subtracts 1. For
            ' one line both values are already 0.
            threadsplit8mod = ((Form1.excludefilereader2.Count - 1) \ 8)
            If s2_iCnt <> Form1.excludefilereader2.Count - 1 Then
                If s2_iCnt < Form1.excludefilereader2.Count - 1 Then
                    s2_iCnt = ((Form1.excludefilereader2.Count - 1) - (s2_iCnt))
                    threadsplit8mod = threadsplit8mod + s2_iCnt
                End If
                If s2_iCnt > Form1.excludefilereader2.Count - 1 Then
                    s2_iCnt = (s2_iCnt - (Form1.excludefilereader2.Count - 1))
                    threadsplit8mod = threadsplit8mod - s2_iCnt
                End If
            End If

            ' These assignments copy references, not contents, so all eight workers read the same
            ' channel list and SID list and mark the same unmatched array.
            sidlisten1_unmatched = excludesid_old_array_unmatched
            s1_excludefilereader2 = Form1.excludefilereader2
            s1_excludesid_old_array = excludesid_old_array
            sidlisten2_unmatched = excludesid_old_array_unmatched
            s2_excludefilereader2 = Form1.excludefilereader2
            s2_excludesid_old_array = excludesid_old_array
            sidlisten3_unmatched = excludesid_old_array_unmatched
            s3_excludefilereader2 = Form1.excludefilereader2
            s3_excludesid_old_array = excludesid_old_array
            sidlisten4_unmatched = excludesid_old_array_unmatched
            s4_excludefilereader2 = Form1.excludefilereader2
            s4_excludesid_old_array = excludesid_old_array
            sidlisten5_unmatched = excludesid_old_array_unmatched
            s5_excludefilereader2 = Form1.excludefilereader2
            s5_excludesid_old_array = excludesid_old_array
            sidlisten6_unmatched = excludesid_old_array_unmatched
            s6_excludefilereader2 = Form1.excludefilereader2
            s6_excludesid_old_array = excludesid_old_array
            sidlisten7_unmatched = excludesid_old_array_unmatched
            s7_excludefilereader2 = Form1.excludefilereader2
            s7_excludesid_old_array = excludesid_old_array
            sidlisten8_unmatched = excludesid_old_array_unmatched
            s8_excludefilereader2 = Form1.excludefilereader2
            s8_excludesid_old_array = excludesid_old_array
            ' Workers read this raw text, not the parsed list, for their first-16-character test.
            threadexcludesid_text = Form1.txt_flineexcludesid.Text

            ' All eight run at once. The Join calls then block the UI thread until each has
            ' finished, so the _add lists and marks are complete before they are read below.
            sidThread1.Start(Me)
            sidThread2.Start(Me)
            sidThread3.Start(Me)
            sidThread4.Start(Me)
            sidThread5.Start(Me)
            sidThread6.Start(Me)
            sidThread7.Start(Me)
            sidThread8.Start(Me)
            sidThread1.Join()
            sidThread2.Join()
            sidThread3.Join()
            sidThread4.Join()
            sidThread5.Join()
            sidThread6.Join()
            sidThread7.Join()
            sidThread8.Join()
            Dim screen_add_list As New ArrayList
            Dim screen_remove_list As New ArrayList
            ' Slices are contiguous and in rising order, so appending the lists in worker order
            ' keeps the lines in channel-file order.
            screen_add_list.AddRange(sidlisten1_add)
            screen_add_list.AddRange(sidlisten2_add)
            screen_add_list.AddRange(sidlisten3_add)
            screen_add_list.AddRange(sidlisten4_add)
            screen_add_list.AddRange(sidlisten5_add)
            screen_add_list.AddRange(sidlisten6_add)
            screen_add_list.AddRange(sidlisten7_add)
            screen_add_list.AddRange(sidlisten8_add)
            ' When there are more matches than Form1.exclude_sid_limit, only the first that many
            ' are kept, in file order, and the limit message is shown; the rest are dropped.
            If screen_add_list.Count > Form1.exclude_sid_limit Then
                For screen_add_list_joini As Integer = 0 To Form1.exclude_sid_limit - 1
                    lst_excludelist.Items.Add(screen_add_list(screen_add_list_joini))
                Next
                MsgBox("SID limit of 120 reached")
            Else
                For screen_add_list_joini As Integer = 0 To screen_add_list.Count - 1
                    lst_excludelist.Items.Add(screen_add_list(screen_add_list_joini))
                Next
            End If
            For screenscreenremoveselect1 As Integer = 0 To lst_excludelist.Items.Count - 1
                Dim screenscreenremoveselecttext1 As String = UCase(lst_excludelist.Items(screenscreenremoveselect1))
                Dim screenscreenremovesidtext1 As String = txt_excludesidcustom.Text
                If InStr(UCase(screenscreenremovesidtext1), UCase(screenscreenremoveselecttext1.Substring(0, 16))) Then
                    For screenscreenremoveselectz1 As Integer = 0 To UBound(excludesid_old_array_unmatched)
                        If InStr(UCase(excludesid_old_array_unmatched(screenscreenremoveselectz1)), screenscreenremoveselecttext1) Then
                            screen_remove_list.Add(screenscreenremoveselecttext1)
                        End If
                    Next
                End If
            Next
            ' SIDs that no channel line contained are still unmarked and are added as typed, after
            ' the matched lines, so SIDs with no line in the current file are kept. Example: with
            ' entries A and B, where only A occurs in a line, the list gets A's line and then B.
            For q1 As Integer = 0 To UBound(excludesid_old_array_unmatched)
                If excludesid_old_array_unmatched(q1) <> "REMOVE" Then
                    lst_excludelist.Items.Add(excludesid_old_array_unmatched(q1))
                End If
            Next

        End If
    End Function

    ''' <summary>
    ''' Runs when the form first loads and does the same work as sidload2, using the threads created
    ''' with the form. For 101 channel lines the worker slices are 0 to 12, 13 to 24 and so on up to
    ''' 85 to 100; the list then gets the matched lines, followed by the unmatched SIDs.
    ''' </summary>
    Private Sub excludesid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim remainingsids As String = ""
        Dim commapos As Integer = 0
        Dim addedsids As String = ""

        lst_channels.BeginUpdate()
        For allvar As Integer = 0 To Form1.excludefilereader2.Count - 1
            lst_channels.Items.Add(Form1.excludefilereader2(allvar))
        Next
        lst_channels.EndUpdate()

        remainingsids = Form1.txt_flineexcludesid.Text
        ' Entries are separated by commas and trimmed, so the space after each comma in the text
        ' Confirm writes does not become part of an entry.
        If Trim(remainingsids) <> "" Then
            commapos = InStr(remainingsids, ",")
            If commapos = 0 Then
                excludesid_old_array.Add(Trim(remainingsids))
                GoTo skipcommas
            End If
            Do Until commapos = 0
                Dim excludesid_oldsplit As String = Trim(remainingsids.Substring(0, commapos - 1))
                If InStr(addedsids, Trim(remainingsids.Substring(0, commapos - 1))) Then
                    GoTo skipaddarray
                End If
                excludesid_old_array.Add(Trim(remainingsids.Substring(0, commapos - 1)))
                addedsids = addedsids & Trim(remainingsids.Substring(0, commapos - 1)) & ","
skipaddarray:
                remainingsids = remainingsids.Substring(commapos)
                commapos = InStr(remainingsids, ",")
            Loop
            If Len(remainingsids) > 0 Then
                If InStr(addedsids, Trim(remainingsids)) Then
                    GoTo skipcommas
                End If
                excludesid_old_array.Add(Trim(remainingsids))
            End If
skipcommas:
            ' ReDim makes a new array, so this must come before the worker fields take its
            ' reference below; taken earlier, they would hold the old zero-length array.
            ReDim excludesid_old_array_unmatched(excludesid_old_array.Count - 1)
            excludesid_old_array.CopyTo(excludesid_old_array_unmatched)
            Dim s2_iCnt As Integer = 0
            Dim s2_upper As Integer = Form1.excludefilereader2.Count - 1
            s2_iCnt = s2_iCnt + ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit1 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit2 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit3 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit4 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit5 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit6 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit7 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit8 = ((Form1.excludefilereader2.Count - 1) \ 8)
            threadsplit8mod = ((Form1.excludefilereader2.Count - 1) \ 8)
            If s2_iCnt <> Form1.excludefilereader2.Count - 1 Then
                If s2_iCnt < Form1.excludefilereader2.Count - 1 Then
                    s2_iCnt = ((Form1.excludefilereader2.Count - 1) - (s2_iCnt))
                    threadsplit8mod = threadsplit8mod + s2_iCnt
                End If
                If s2_iCnt > Form1.excludefilereader2.Count - 1 Then
                    s2_iCnt = (s2_iCnt - (Form1.excludefilereader2.Count - 1))
                    threadsplit8mod = threadsplit8mod - s2_iCnt
                End If
            End If

            sidlisten1_unmatched = excludesid_old_array_unmatched
            s1_excludefilereader2 = Form1.excludefilereader2
            s1_excludesid_old_array = excludesid_old_array
            sidlisten2_unmatched = excludesid_old_array_unmatched
            s2_excludefilereader2 = Form1.excludefilereader2
            s2_excludesid_old_array = excludesid_old_array
            sidlisten3_unmatched = excludesid_old_array_unmatched
            s3_excludefilereader2 = Form1.excludefilereader2
            s3_excludesid_old_array = excludesid_old_array
            sidlisten4_unmatched = excludesid_old_array_unmatched
            s4_excludefilereader2 = Form1.excludefilereader2
            s4_excludesid_old_array = excludesid_old_array
            sidlisten5_unmatched = excludesid_old_array_unmatched
            s5_excludefilereader2 = Form1.excludefilereader2
            s5_excludesid_old_array = excludesid_old_array
            sidlisten6_unmatched = excludesid_old_array_unmatched
            s6_excludefilereader2 = Form1.excludefilereader2
            s6_excludesid_old_array = excludesid_old_array
            sidlisten7_unmatched = excludesid_old_array_unmatched
            s7_excludefilereader2 = Form1.excludefilereader2
            s7_excludesid_old_array = excludesid_old_array
            sidlisten8_unmatched = excludesid_old_array_unmatched
            s8_excludefilereader2 = Form1.excludefilereader2
            s8_excludesid_old_array = excludesid_old_array
            threadexcludesid_text = Form1.txt_flineexcludesid.Text

            ' Start(Me) hands the form to each worker as its parameter. The threads were created
            ' with the form, so this first load can start them directly.
            sidThread1.Start(Me)
            sidThread2.Start(Me)
            sidThread3.Start(Me)
            sidThread4.Start(Me)
            sidThread5.Start(Me)
            sidThread6.Start(Me)
            sidThread7.Start(Me)
            sidThread8.Start(Me)
            sidThread1.Join()
            sidThread2.Join()
            sidThread3.Join()
            sidThread4.Join()
            sidThread5.Join()
            sidThread6.Join()
            sidThread7.Join()
            sidThread8.Join()
            Dim screen_add_list As New ArrayList
            Dim screen_remove_list As New ArrayList
            screen_add_list.AddRange(sidlisten1_add)
            screen_add_list.AddRange(sidlisten2_add)
            screen_add_list.AddRange(sidlisten3_add)
            screen_add_list.AddRange(sidlisten4_add)
            screen_add_list.AddRange(sidlisten5_add)
            screen_add_list.AddRange(sidlisten6_add)
            screen_add_list.AddRange(sidlisten7_add)
            screen_add_list.AddRange(sidlisten8_add)
            ' The limit counts only matched channel lines; the unmatched SIDs appended afterwards
            ' are not counted against it.
            If screen_add_list.Count > Form1.exclude_sid_limit Then
                For screen_add_list_joini As Integer = 0 To Form1.exclude_sid_limit - 1
                    lst_excludelist.Items.Add(screen_add_list(screen_add_list_joini))
                Next
                MsgBox("SID limit of 120 reached")
            Else
                For screen_add_list_joini As Integer = 0 To screen_add_list.Count - 1
                    lst_excludelist.Items.Add(screen_add_list(screen_add_list_joini))
                Next
            End If
            For screenscreenremoveselect1 As Integer = 0 To lst_excludelist.Items.Count - 1
                Dim screenscreenremoveselecttext1 As String = UCase(lst_excludelist.Items(screenscreenremoveselect1))
                Dim screenscreenremovesidtext1 As String = txt_excludesidcustom.Text
                If InStr(UCase(screenscreenremovesidtext1), UCase(screenscreenremoveselecttext1.Substring(0, 16))) Then
                    For screenscreenremoveselectz1 As Integer = 0 To UBound(excludesid_old_array_unmatched)
                        If InStr(UCase(excludesid_old_array_unmatched(screenscreenremoveselectz1)), screenscreenremoveselecttext1) Then
                            screen_remove_list.Add(screenscreenremoveselecttext1)
                        End If
                    Next
                End If
            Next
            ' A slot that still holds its SID means no worker found that SID in any line.
            For q1 As Integer = 0 To UBound(excludesid_old_array_unmatched)
                If excludesid_old_array_unmatched(q1) <> "REMOVE" Then
                    lst_excludelist.Items.Add(excludesid_old_array_unmatched(q1))
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Refills lst_channels with the lines of Form1.excludefilereader2 that contain the search
    ''' text, ignoring case by upper-casing both. An empty search box shows every non-empty line,
    ''' because InStr finds an empty string at position 1.
    ''' </summary>
    Private Function channel_search()
        lst_channels.Items.Clear()
        lst_channels.BeginUpdate()
        For channelindex As Integer = 0 To Form1.excludefilereader2.Count - 1
            Dim channelinfo As String = UCase(Form1.excludefilereader2(channelindex))
            If InStr(channelinfo, UCase(txt_search.Text)) <> 0 Then
                lst_channels.Items.Add(Form1.excludefilereader2(channelindex))
            End If
        Next
        lst_channels.EndUpdate()
        Return (0)
    End Function

    Private Sub txt_search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_search.KeyDown

        ' Only Enter runs the search; other keys just edit the box.
        If e.KeyCode = Keys.Enter Then
            channel_search()
            ' SuppressKeyPress keeps the Enter key from reaching the text box after the search.
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' Builds the comma list for Form1 from lst_excludelist and stores it for the current Form1
    ''' line, then closes this form and returns to Form1.
    ''' </summary>
    Private Sub btn_confirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_confirm.Click
        Dim confirm_arrayextract As New ArrayList
        Dim confirm_combined As String = ""
        For excludefilereadersplit As Integer = 0 To lst_excludelist.Items.Count - 1
            Dim confirm_extractsplit As String = lst_excludelist.Items(excludefilereadersplit)
            ' confirm_truefield is the 1-based position of the first colon, and confirm_truefield2
            ' is the position of the next colon within the text after it, so their sum is the
            ' second colon's position in the whole item. Example: for 4AE0:000000:69d2 followed by
            ' a channel name, 5 + 7 = 12, and the first 12 + 4 = 16 characters, the SID itself,
            ' are kept.
            Dim confirm_truefield As Integer = InStr(lst_excludelist.Items(excludefilereadersplit), ":")
            Dim confirm_truefield2 As Integer = 0
            If confirm_truefield > 0 Then
                confirm_extractsplit = confirm_extractsplit.Substring(confirm_truefield)
                confirm_truefield2 = InStr(confirm_extractsplit, ":")
            End If
            ' Items with no colon are dropped. An item with only one colon keeps four characters
            ' past it, and an item too short to have those four characters is dropped too.
            If confirm_truefield > 0 Then
                confirm_truefield = confirm_truefield + confirm_truefield2
                If Len(lst_excludelist.Items(excludefilereadersplit)) >= confirm_truefield + 4 Then
                    confirm_extractsplit = lst_excludelist.Items(excludefilereadersplit).Substring(0, confirm_truefield + 4)
                    confirm_arrayextract.Add(confirm_extractsplit)
                End If
            End If
            confirm_extractsplit = ""
            confirm_truefield = 0
            confirm_truefield2 = 0
        Next
        ' Entries are joined with ", " and no separator after the last; an empty list gives an
        ' empty string.
        If confirm_arrayextract.Count > 0 Then
            For confirm_arrayextractcount As Integer = 0 To confirm_arrayextract.Count - 1
                If confirm_arrayextractcount <> confirm_arrayextract.Count - 1 Then
                    confirm_combined = confirm_combined + confirm_arrayextract(confirm_arrayextractcount) + ", "
                Else
                    confirm_combined = confirm_combined + confirm_arrayextract(confirm_arrayextractcount)
                End If
            Next
        End If
        Form1.txt_flineexcludesid.Text = confirm_combined
        Dim btn_confirm_temp As String = Form1.txt_flineexcludesid.Text
        ' Trimming leaves an empty box when nothing was kept.
        Form1.txt_flineexcludesid.Text = Trim(Form1.txt_flineexcludesid.Text)
        ' Form1's arrays are written only when Form1 has lines and btn_flinenew is enabled; an
        ' empty result is stored as "None".
        If Form1.lst_flines.Items.Count > 0 And Form1.btn_flinenew.Enabled = True Then
            Form1.fcurrentitemedit = Form1.txt_flineexcludesid.Text
            If Form1.txt_flineexcludesid.Text <> "" Then
                Form1.fcurrentitemedit = Form1.txt_flineexcludesid.Text
            Else
                Form1.fcurrentitemedit = "None"
            End If
            ' When Form1's lines are sorted, fcurrentitem indexes the sorted array and
            ' fline_sortlink maps it to the unsorted index, so both copies get the same value.
            If CBool(Form1.flinesorted) Then
                Form1.fexcludesidsort(Form1.fcurrentitem) = Form1.fcurrentitemedit
                Form1.fexcludesid(CInt(Form1.fline_sortlink(Form1.fcurrentitem))) = Form1.fcurrentitemedit
            End If
            If Not CBool(Form1.flinesorted) Then
                Form1.fexcludesid(Form1.fcurrentitem) = Form1.fcurrentitemedit
            End If

        End If

        ' After closing, the caret goes to the start of the Form1 box with nothing selected, and
        ' focus moves to the host box only when btn_flineadd is enabled.
        Close()
        Form1.txt_flineexcludesid.Select(0, 0)
        If Form1.btn_flineadd.Enabled = True Then
            Form1.txt_flinehost.Focus()
        End If
        Form1.Show()
    End Sub

    ''' <summary>
    ''' Copies the selected channel lines into lst_excludelist, skipping any that an existing entry
    ''' already contains, up to the limit.
    ''' </summary>
    Private Sub btn_transfersid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_transfersid.Click
        Dim alreadylisted As Integer = 0
        ' With nothing selected the bound is -1, which gives an empty array, so nothing is added.
        Dim selectedchannels(0 To lst_channels.SelectedItems.Count - 1) As Object
        lst_channels.SelectedItems.CopyTo(selectedchannels, 0)
        ' Into an empty list, all selected lines go in at once, without the duplicate and limit
        ' checks below, when they are no more than the limit.
        If lst_excludelist.Items.Count = 0 And UBound(selectedchannels) < Form1.exclude_sid_limit Then
            lst_excludelist.Items.AddRange(selectedchannels)
            GoTo transferdone
        End If
        For selectedindex As Integer = 0 To UBound(selectedchannels)
            For listindex As Integer = 0 To lst_excludelist.Items.Count - 1
                ' A selected line counts as present only when an existing entry contains its whole
                ' text. An identical channel line blocks it, but a shorter typed SID does not.
                If InStr(lst_excludelist.Items(listindex), selectedchannels(selectedindex)) Then
                    alreadylisted = 1
                End If
            Next
            If alreadylisted = 0 Then
                ' Once the list holds exclude_sid_limit entries, the message is shown and the
                ' handler stops; lines added before that stay.
                If lst_excludelist.Items.Count > Form1.exclude_sid_limit - 1 Then
                    MsgBox("SID limit of 120 reached")
                    alreadylisted = 0
                    Exit Sub
                End If
                lst_excludelist.Items.Add(selectedchannels(selectedindex))
            End If
            ' Reset for the next selected line.
            alreadylisted = 0
        Next
transferdone:
    End Sub

    ''' <summary>
    ''' Shows the expected format for txt_excludesidcustom: entries separated by commas.
    ''' </summary>
    Private Sub btn_customhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_customhelp.Click
        MsgBox("Enter SID's comma separated: 4AE0:000000:69d2, 4AE0:000000:794a")
    End Sub

    ''' <summary>
    ''' Clears only this form's list; nothing reaches Form1 until Confirm.
    ''' </summary>
    Private Sub btn_deleteall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_deleteall.Click
        lst_excludelist.Items.Clear()
    End Sub

    ''' <summary>
    ''' The For bound is read once, so the body runs once per item selected at the start, each time
    ''' removing the item at SelectedIndex.
    ''' </summary>
    Private Sub btn_deleteselected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_deleteselected.Click
        If lst_excludelist.Items.Count > 0 Then
            For mycount = 0 To lst_excludelist.SelectedIndices.Count - 1
                lst_excludelist.Items.RemoveAt(lst_excludelist.SelectedIndex)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Adds the comma-separated entries typed in txt_excludesidcustom. Entries the list already
    ''' covers are dropped, those found in a channel line are added as that whole line, and the rest
    ''' are added as typed, all subject to the limit.
    ''' </summary>
    Private Sub btn_excludesidcustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_excludesidcustom.Click

        Dim screenscreencustomext As String = ""
        Dim screenscreencustomextlist As New ArrayList
        Dim screenscreencustomsplit2 As Integer = 0
        ' An empty box adds nothing.
        If Trim(txt_excludesidcustom.Text) = "" Then Exit Sub
        screenscreencustomext = txt_excludesidcustom.Text
        ' Unlike the load parsing, this parsing does not check the entries against each other for
        ' duplicates.
        screenscreencustomsplit2 = InStr(screenscreencustomext, ",")
        If screenscreencustomsplit2 = 0 Then
            screenscreencustomextlist.Add(Trim(screenscreencustomext))
            GoTo skip3
        End If
        Do Until screenscreencustomsplit2 = 0
            screenscreencustomextlist.Add(Trim(screenscreencustomext.Substring(0, screenscreencustomsplit2 - 1)))
            screenscreencustomext = screenscreencustomext.Substring(screenscreencustomsplit2)
            screenscreencustomsplit2 = InStr(screenscreencustomext, ",")
        Loop
        If Len(screenscreencustomext) > 0 Then
            screenscreencustomextlist.Add(Trim(screenscreencustomext))
        End If
skip3:
        ' screencustomcountsidv tracks the last index of the entry list as entries are removed
        ' below.
        Dim screencustomcountsidv As Integer = screenscreencustomextlist.Count - 1
        Dim screencustomsplit1 As Integer = 0
        Dim screencustomtext1 As String = ""
        Dim screencustomtext2 As String = ""
        screencustomtext2 = txt_excludesidcustom.Text
        ' Text shorter than 16 characters is replaced by a fixed 16-character pattern before the
        ' prefix test below.
        If Len(screencustomtext2) < 16 Then
            screencustomtext2 = "0000:000000:0000"
        End If
        ' First pass: for each listed item whose first 16 characters occur in the typed text,
        ' every entry that the item contains is removed, so entries already present are not added
        ' again.
        For screencustomscreenlist1 As Integer = 0 To lst_excludelist.Items.Count - 1
            screencustomtext1 = lst_excludelist.Items(screencustomscreenlist1)
            If Len(screencustomtext1) >= 16 Then
                screencustomtext1 = screencustomtext1.Substring(0, 16)
            End If
            If InStr(UCase(screencustomtext2), UCase(screencustomtext1)) Then
                Do Until screencustomsplit1 >= (screencustomcountsidv + 1)
                    If InStr(lst_excludelist.Items(screencustomscreenlist1), screenscreencustomextlist(screencustomsplit1)) Then
                        screenscreencustomextlist.RemoveAt(screencustomsplit1)
                        ' Stepping the index back after RemoveAt makes the next pass look at the
                        ' entry that moved into this slot. Example: with entries A, B, C and B
                        ' removed at index 1, the index goes to 0 and then 1, which now holds C,
                        ' and the last index drops from 2 to 1.
                        screencustomsplit1 = screencustomsplit1 - 1
                        screencustomcountsidv = screencustomcountsidv - 1
                    End If
                    screencustomsplit1 = screencustomsplit1 + 1
                Loop
                ' The index restarts at 0 for the next listed item.
                screencustomsplit1 = 0
            End If
        Next
        ' One slot per remaining entry, all starting empty; a slot filled below marks an entry
        ' found in a channel line. When no entries are left, the array has zero length.
        Dim screencustomarray2(screenscreencustomextlist.Count - 1) As String
        For screencustomarray20 As Integer = 0 To UBound(screencustomarray2)
            screencustomarray2(screencustomarray20) = ""
        Next

        screencustomtext1 = ""
        screencustomtext2 = ""
        screencustomtext2 = txt_excludesidcustom.Text
        If Len(screencustomtext2) < 16 Then
            screencustomtext2 = "0000:000000:0000"
        End If
        ' Second pass: a channel line whose first 16 characters occur in the typed text is added
        ' whole for each remaining entry it contains.
        For screencustomscreenlist1 As Integer = 0 To Form1.excludefilereader2.Count - 1
            Dim channelinfo As String = UCase(Form1.excludefilereader2(screencustomscreenlist1))
            screencustomtext1 = channelinfo
            If Len(screencustomtext1) >= 16 Then
                screencustomtext1 = screencustomtext1.Substring(0, 16)
            End If

            If InStr(UCase(screencustomtext2), UCase(screencustomtext1)) Then
                For screencustomsplit1 = 0 To screenscreencustomextlist.Count - 1
                    Dim channelinfo2 As String = UCase(Form1.excludefilereader2(screencustomscreenlist1))
                    Dim channelinfo3 As String = UCase(screenscreencustomextlist(screencustomsplit1))
                    If InStr(channelinfo2, channelinfo3) Then
                        ' Reaching the limit ends the handler at once: lines already added stay,
                        ' and no typed entries are added.
                        If lst_excludelist.Items.Count > Form1.exclude_sid_limit - 1 Then
                            MsgBox("SID limit of 120 reached")
                            Exit Sub
                        End If
                        lst_excludelist.Items.Add(Form1.excludefilereader2(screencustomscreenlist1))
                        screencustomarray2(screencustomsplit1) = Form1.excludefilereader2(screencustomscreenlist1)
                    End If
                Next
            End If
        Next
        ' Third pass: entries found in no channel line are added as typed, still counting against
        ' the limit.
        For screencustomsplit2 As Integer = 0 To screenscreencustomextlist.Count - 1
            If screencustomarray2(screencustomsplit2) = "" Then
                screencustomarray2(screencustomsplit2) = screenscreencustomextlist(screencustomsplit2)
                If lst_excludelist.Items.Count > Form1.exclude_sid_limit - 1 Then
                    MsgBox("SID limit of 120 reached")
                    Exit Sub
                End If
                lst_excludelist.Items.Add(screencustomarray2(screencustomsplit2))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Hides the form without writing to Form1, so Form1.txt_flineexcludesid keeps its previous
    ''' text.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Visible = False
        Form1.txt_flineexcludesid.Focus()
    End Sub

    ''' <summary>
    ''' Load New: takes another channelinfo file, keeps its path for the next start and fills both
    ''' lists again from it. The workers can start only once, so each gets a new Thread.
    ''' </summary>
    Private Sub btn_loadsid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fd As New OpenFileDialog
        fd.Filter = "channelinfo files (*.channelinfo)|*.channelinfo|All files (*.*)|*.*"
        fd.FileName = "CCcam.channelinfo"
        ' The dialog opens in the folder saved by the previous load and proposes a default file
        ' name.
        fd.InitialDirectory = My.Settings.workingdirchaninfo
        ' Cancel leaves the current lists and settings as they are.
        If fd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        ' Both the chosen file and its folder are saved, so the next dialog opens there.
        My.Settings.custom_channelinfo = fd.FileName
        My.Settings.workingdirchaninfo = IO.Path.GetDirectoryName(fd.FileName)
        My.Settings.Save()

        ' sid_reset must run first. It empties excludesid_old_array, which sidload2 appends to,
        ' and Form1.excludefilereader2, before Form1.ListenThread runs.
        sid_reset()
        lst_channels.Items.Clear()
        lst_excludelist.Items.Clear()
        ' sidload2 reads Form1.excludefilereader2 as it stands after this call returns.
        Form1.ListenThread(Form1)
        sidThread1 = New Thread(AddressOf sidlisten1)
        sidThread2 = New Thread(AddressOf sidlisten2)
        sidThread3 = New Thread(AddressOf sidlisten3)
        sidThread4 = New Thread(AddressOf sidlisten4)
        sidThread5 = New Thread(AddressOf sidlisten5)
        sidThread6 = New Thread(AddressOf sidlisten6)
        sidThread7 = New Thread(AddressOf sidlisten7)
        sidThread8 = New Thread(AddressOf sidlisten8)
        sidload2()
    End Sub

    Private Delegate Sub NoParams()


End Class
