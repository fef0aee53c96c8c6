Imports System.IO
Imports nsoftware.IPWorksSSH
Imports ChilkatDotNet2

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a password of len characters drawn only from the 62 letters and digits in fa; a len
    ''' of zero or less returns an empty string.
    ''' </summary>
    Public Function GeneratePassword(ByVal len As Integer) As String
        Dim fa As String = "1234567890qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        Dim tp As Integer
        tp = fa.Length
        Dim rng As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
        Dim rb(0) As Byte
        Dim sb As New System.Text.StringBuilder()
        Dim I As Integer
        For I = 1 To len
            Do
                rng.GetBytes(rb)
            Loop While rb(0) >= 256 - (256 Mod tp)
            sb.Append(fa.Substring(rb(0) Mod tp, 1))
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Runs on tThread1, which Form1_Load starts, and fills excludefilereader2 with the channel
    ''' list. Both excludefilereader arrays must already exist, because Array.Clear and Clear fail
    ''' on Nothing.
    ''' </summary>
    Public Sub ListenThread(ByVal [frmmain] As Object)
        Dim frmMain1 As System.Windows.Forms.Form = Nothing

        frmMain1 = DirectCast([frmmain], System.Windows.Forms.Form)

        Dim zzlet As Integer
        Dim zzlet2 As Integer
        zzlet2 = 0
        Dim zzleti1 As String
        zzleti1 = ""
        Dim zzleti2 As String
        zzleti2 = ""

        excludefilereader2.Clear()
        Array.Clear(excludefilereader, excludefilereader.GetLowerBound(0), excludefilereader.Length)
        Dim customchannelpath As Object
        ' An empty or non-existing custom path falls back to CCcam.channelinfo beside the
        ' executable. If that file is missing too, ReadAllText throws on this thread.
        If My.Settings.custom_channelinfo <> "" Then
            If FileExists(My.Settings.custom_channelinfo) = True Then
                customchannelpath = My.Settings.custom_channelinfo
            Else
                customchannelpath = Application.StartupPath & "\CCcam.channelinfo"
            End If
        Else
            customchannelpath = Application.StartupPath & "\CCcam.channelinfo"
        End If
        Dim zzStr As String
        ' Encoding.Default is the system ANSI code page, so the file is read as ANSI text rather
        ' than UTF-8.
        zzStr = My.Computer.FileSystem.ReadAllText(customchannelpath, System.Text.Encoding.Default)
        excludefilereader = Split(zzStr, vbCrLf)
        For zzlet = 0 To UBound(excludefilereader)
            If Len(excludefilereader(zzlet)) > 0 Then
                ' Only lines whose first character is a digit are kept. Headers, comments and
                ' blank lines are dropped.
                If (IsNumeric(UCase(excludefilereader(zzlet)).Substring(0, 1))) Then
                    If InStr(excludefilereader(zzlet), ControlChars.Quote) <> 0 Then
                        'merge quoted name to single name
                        excludefilereader(zzlet) = Replace(excludefilereader(zzlet), ControlChars.Quote, "-", , 1)
                        ' The first quote becomes "-" and every later quote is removed. For
                        ' example, 1234 "Name" becomes 1234 -Name and then 1234 - Name once the
                        ' space after the dash is added.
                        excludefilereader(zzlet) = Replace(excludefilereader(zzlet), ControlChars.Quote, "", , , CompareMethod.Binary)

                        ' InStr is 1-based, so zzleti1 - 2 is the 0-based index of the character
                        ' just before the first dash.
                        zzleti1 = InStr(excludefilereader(zzlet), "-")

                        zzleti2 = excludefilereader(zzlet).Substring(zzleti1 - 2, 1)

                        'If last character not a "space" add space
                        If excludefilereader(zzlet).Substring(zzleti1 - 2, 1) <> " " Then
                            ' 1234"Name" becomes 1234-Name at this point, and inserting at zzleti1
                            ' - 1 gives 1234 -Name.
                            excludefilereader(zzlet) = excludefilereader(zzlet).Insert(zzleti1 - 1, " ")
                        End If

                        ' The dash is searched for again because the insert above may have moved
                        ' it one place right.
                        zzleti1 = InStr(excludefilereader(zzlet), "-")
                        zzleti2 = excludefilereader(zzlet).Substring(CInt(zzleti1), 1)

                        'If first character not a "space" add space
                        If excludefilereader(zzlet).Substring(zzleti1, 1) <> " " Then
                            excludefilereader(zzlet) = excludefilereader(zzlet).Insert(zzleti1, " ")
                        End If
                    End If

                    excludefilereader2.Add(excludefilereader(zzlet))
                End If
            End If

        Next

    End Sub
    Public Function FileExists(ByVal FileFullPath As String) As Boolean
        Dim zfileinfo As New IO.FileInfo(FileFullPath)
        Return zfileinfo.Exists
    End Function
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tThread1.Start(Me)
        Dim hostcount As Integer
        Dim ftpusercount As Integer
        Dim ftppasscount As Integer
        Dim ftpportcount As Integer
        Dim ftppathcount As Integer
        Dim ftppasvcount As Integer


        If My.Settings.host Is Nothing Then
            My.Settings.host = New ArrayList
        End If

        If My.Settings.ftpuser Is Nothing Then
            My.Settings.ftpuser = New ArrayList
        End If
        If My.Settings.ftppass Is Nothing Then
            My.Settings.ftppass = New ArrayList
        End If
        If My.Settings.ftpport Is Nothing Then
            My.Settings.ftpport = New ArrayList
        End If
        If My.Settings.ftppath Is Nothing Then
            My.Settings.ftppath = New ArrayList
        End If
        If My.Settings.ftppasv Is Nothing Then
            My.Settings.ftppasv = New ArrayList
        End If

        hostcount = My.Settings.host.Count
        ftpusercount = My.Settings.ftpuser.Count
        ftppasscount = My.Settings.ftppass.Count
        ftpportcount = My.Settings.ftpport.Count
        ftppathcount = My.Settings.ftppath.Count
        ftppasvcount = My.Settings.ftppasv.Count


        ' The six setting lists are parallel and indexed together by lasthost. If any length
        ' differs, all of them are cleared so no profile mixes fields from different hosts.
        If hostcount <> ftpusercount Or hostcount <> ftppasscount Or hostcount <> ftpportcount Or hostcount <> ftppathcount Or hostcount <> ftppasvcount Then

            My.Settings.host.Clear()
            My.Settings.ftpuser.Clear()
            My.Settings.ftppass.Clear()
            My.Settings.ftpport.Clear()
            My.Settings.ftppath.Clear()
            My.Settings.ftppasv.Clear()
        End If

        txt_clip1.Text = My.Settings.clip1
        txt_defaultfilter.Text = My.Settings.defaultfilter

        If My.Settings.host.Count > 0 Then
            Dim hostcount1 As Integer
            ' lasthost must be a valid index below host.Count, or Item throws here.
            cmb_host.Text = My.Settings.host.Item(My.Settings.lasthost)
            For hostcount1 = 0 To My.Settings.host.Count - 1
                cmb_host.Items.Add(My.Settings.host.Item(hostcount1))
            Next
            cmb_host.Text = My.Settings.host.Item(My.Settings.lasthost)
            txt_ftpuser.Text = My.Settings.ftpuser.Item(My.Settings.lasthost)
            txt_ftppass.Text = My.Settings.ftppass.Item(My.Settings.lasthost)
            txt_ftpport.Text = My.Settings.ftpport.Item(My.Settings.lasthost)
            txt_path.Text = My.Settings.ftppath.Item(My.Settings.lasthost)
            ' Passive mode is stored as the text "yes". Any other value leaves the box unchecked.
            If My.Settings.ftppasv.Item(My.Settings.lasthost) = "yes" Then
                chk_pasv.Checked = True
            Else
                chk_pasv.Checked = False
            End If
        End If
        flinesorted = False
        clinesorted = False
        ddsorted = False

    End Sub

    Private Sub cmd_getlocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_getlocal.Click

        fullreset()
        flinecount = 0
        clinecount = 0

        lst_flines.Items.Clear()
        lst_clines.Items.Clear()
        lst_config.Items.Clear()

        ' Splits only on CRLF, so a file with bare LF line ends stays as one item.
        linetmplines = Split(txt_config.Text, vbCrLf)
        lst_config.BeginUpdate()

        For flinextmp = 0 To UBound(linetmplines)
            lst_config.Items.Add(linetmplines(flinextmp))
        Next

        lst_config.EndUpdate()
        linetmplines = Nothing

        count = lst_config.Items.Count

        ' The editing buttons are enabled only when the pasted text has more than one line.
        If count > 1 Then
            chk_flinesort.Enabled = True
            btn_flinenew.Enabled = True
            btn_ucamcfg.Enabled = True
            btn_scamcfg.Enabled = True
            btn_clip1paste.Enabled = True
            btn_generatepass.Enabled = True
            chk_clinesort.Enabled = True
            btn_clinenew.Enabled = True
        End If
        ' Friends are scanned before connections. line_search("F") may insert a blank line and
        ' raise count, and the "C" scan then relies on that updated count.
        line_search("F")
        line_search("C")
        If lst_flines.Items.Count > 0 Then

            If lst_flines.SelectedIndex = "-1" Then
                ' SetSelected raises SelectedIndexChanged, but the list is not focused here. The
                ' handler therefore skips line_populate, and it is called explicitly below.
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
    ''' Works on the shared count and index fields rather than locals, so it assumes count matches
    ''' lst_config.Items.Count on entry.
    ''' </summary>
    Private Sub line_search(ByVal linesearchforc As String)

        linextmp2 = count - 1
        clinextmp2 = count - 1
        flinextmp2 = count - 1

        For linextmp = 0 To linextmp2
            linetmpstring = lst_config.Items.Item(linextmp)
            Dim ccharcount As Integer
            ccharcount = Len(linetmpstring)
            If (ccharcount > 2) Then
                Select Case linesearchforc
                    Case "F"

                        flinextmp = linextmp
                        flinextmp2 = linextmp2

                        If InStr(linetmpstring, "# friends") <> 0 Then
                            friendsidentifier = 1

                            ' Skips from the section header past the following lines that contain
                            ' "#", stopping at the first line without one or at the last line.
                            Do Until InStr(linetmpstring, "#") = 0 Or flinextmp = count - 1
                                flinextmp = flinextmp + 1
                                linetmpstring = lst_config.Items.Item(flinextmp)
                            Loop

                            If linetmpstring = vbCrLf Or linetmpstring = "" Then
                                GoTo skipaddingrecord
                            End If
                            ' When the first non-comment line after the header is not empty, a
                            ' blank line is inserted before it. Everything below shifts down one
                            ' place, so the indexes and count are increased to match.
                            lst_config.Items.Insert(flinextmp, "")
                            flinextmp = flinextmp + 1
                            flinextmp2 = flinextmp2 + 1
                            count = count + 1
skipaddingrecord:

                            ' Records the index of the first line after the header and any
                            ' inserted blank line.
                            flinestart_count = flinextmp
                            linetmpstring = lst_config.Items.Item(flinextmp)

                        End If

                        ' Leading spaces are trimmed, so an indented F: line still matches.
                        linetmpstring = Trim(linetmpstring)

                        If Len(linetmpstring) > 2 Then
                            ' The prefix must include the space: "F: " matches but "F:x" does not.
                            If linetmpstring.Substring(0, 3) = linesearchforc & ": " And Len(linetmpstring) > 2 Then
                                EnableFlines()
                                flineadd("", 0)
                            End If
                            If Len(linetmpstring) > 5 Then
                                ' Lines starting with #F!!!# are also treated as friend lines,
                                ' even though they begin with "#".
                                If linetmpstring.Substring(0, 6) = "#F!!!#" Then
                                    EnableFlines()
                                    flineadd("", 0)
                                End If

                            End If
                        End If
                        ' The scan resumes from wherever the header skip stopped, so header and
                        ' comment lines are not examined a second time.
                        linextmp = flinextmp
                        linextmp2 = flinextmp2

                    Case "C"
                        clinextmp = linextmp
                        clinextmp2 = linextmp2

                        If InStr(linetmpstring, "# connections") <> 0 Then
                            connectionsidentifier = 1

                            Do Until InStr(linetmpstring, "#") = 0 Or clinextmp = count - 1
                                clinextmp = clinextmp + 1
                                linetmpstring = lst_config.Items.Item(clinextmp)

                            Loop


                            If linetmpstring = vbCrLf Or linetmpstring = "" Then
                                GoTo skipaddingrecordc
                            End If
                            lst_config.Items.Insert(clinextmp, "")
                            clinextmp = clinextmp + 1
                            clinextmp2 = clinextmp2 + 1
                            count = count + 1
skipaddingrecordc:

                            clinestart_count = clinextmp
                            linetmpstring = lst_config.Items.Item(clinextmp)

                        End If
                        linetmpstring = Trim(linetmpstring)
                        If Len(linetmpstring) > 2 Then
                            If linetmpstring.Substring(0, 3) = linesearchforc & ": " And Len(linetmpstring) > 2 Then
                                EnableClines()
                                clineadd("", 0)
                            End If
                            If Len(linetmpstring) > 5 Then
                                If linetmpstring.Substring(0, 6) = "#C!!!#" Then
                                    EnableClines()
                                    clineadd("", 0)
                                End If
                            End If
                        End If
                        linextmp = clinextmp
                        linextmp2 = clinextmp2

                End Select
            End If
        Next
    End Sub

    Private Sub lst_flines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_flines.Click
        If lst_flines.Items.Count > 0 Then
            btn_flinenew.Enabled = True
        End If
    End Sub

    Private Sub lst_flines_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_flines.SelectedIndexChanged
        If (lst_flines.SelectedIndex <> "-1" And lst_flines.Items.Count > 0) Then
            fcurrentitem = lst_flines.SelectedIndex
        End If
        ' The list is repopulated only when the user changes the selection. Selections set in code
        ' while another control has focus do not trigger it.
        If lst_flines.Focused = True Then
            line_populate("F")
        End If

    End Sub

End Class
