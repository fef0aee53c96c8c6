Imports System.Reflection
Imports System.Threading
Imports Easy_CCconfig

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread, answers the message boxes and file dialogs they
''' open (recording what the message boxes said), and keeps the program's settings in a folder
''' of the tests' own.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Paths typed into the next file dialogs, in order; none left means Cancel.</summary>
    Public ReadOnly FileAnswers As New Queue(Of String)
    Public ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "easycc-tests-" & Process.GetCurrentProcess().Id)
    Private ReadOnly pump As Control

    Sub New()
        Directory.CreateDirectory(Work)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Work)
        SetAllSettings()
        ' The UI thread uses only locals here: touching this module's fields before this
        ' constructor ends would wait on the constructor itself.
        Dim made As Control = Nothing
        Dim failed As Exception = Nothing
        Dim started As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                Try
                                    made = New Control()
                                    made.CreateControl()
                                    Dim h = made.Handle
                                    Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                                    AddHandler timer.Tick, Sub(o, e) Answer()
                                    timer.Start()
                                Catch ex As Exception
                                    failed = ex
                                End Try
                                started.Set()
                                If failed Is Nothing Then Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        started.WaitOne()
        If failed IsNot Nothing Then Throw New Exception("The UI thread did not start: " & failed.ToString(), failed)
        pump = made
    End Sub

    ''' <summary>Runs the action on the UI thread; its exception fails the test.</summary>
    Public Sub Run(action As Action)
        Dim failure As Exception = Nothing
        pump.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Throw New Exception("On the UI thread: " & failure.ToString(), failure)
    End Sub

    Public Function Run(Of T)(f As Func(Of T)) As T
        Dim result As T
        Run(Sub() result = f())
        Return result
    End Function

    Private Sub Answer()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim name = f.GetType().Name
            If name = "MessageBoxForm" AndAlso f.Visible Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim buttons = CType(f.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button())
                buttons.First(Function(b) b IsNot Nothing).PerformClick()
                Return
            End If
            If f.Visible AndAlso Controls(f).OfType(Of Button)().Any(Function(b) b.Text = "Cancel") AndAlso Controls(f).OfType(Of ComboBox)().Any() AndAlso name <> "exclude" AndAlso name <> "excludesid" AndAlso name <> "Form1" Then
                If FileAnswers.Count = 0 Then
                    Controls(f).OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                Else
                    Dim nameBox = Controls(f).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                    nameBox.Text = FileAnswers.Dequeue()
                    Controls(f).OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                End If
                Return
            End If
        Next
    End Sub

    Public Function Controls(root As Control) As IEnumerable(Of Control)
        Dim all As New List(Of Control)
        For Each c As Control In root.Controls
            all.Add(c)
            all.AddRange(Controls(c))
        Next
        Return all
    End Function

    ''' <summary>
    ''' Mono saves as empty a setting not set since start or Reload that still holds its default.
    ''' The program's App.config covers that for the program; under the test host each setting is
    ''' set to its own value here, so every later save writes it.
    ''' </summary>
    Public Sub SetAllSettings()
        For Each p As Configuration.SettingsProperty In Easy_CCconfig.My.MySettings.Default.Properties
            Easy_CCconfig.My.MySettings.Default(p.Name) = Easy_CCconfig.My.MySettings.Default(p.Name)
        Next
    End Sub

    ''' <summary>A fresh default Form1, shown and loaded, as the program starts it.</summary>
    Public Function NewForm() As Form1
        Return Run(Function()
                       ' Under the test host Application.StartupPath is the host's folder, so the shipped
                       ' channel list is given as the program's custom channelinfo.
                       SetAllSettings()
                       If Easy_CCconfig.My.MySettings.Default.custom_channelinfo = "" Then
                           Easy_CCconfig.My.MySettings.Default.custom_channelinfo = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CCcam.channelinfo")
                       End If
                       Easy_CCconfig.My.MyProject.Forms.Form1 = Nothing
                       Easy_CCconfig.My.MyProject.Forms.exclude = Nothing
                       Easy_CCconfig.My.MyProject.Forms.excludesid = Nothing
                       Dim f = Easy_CCconfig.My.MyProject.Forms.Form1
                       f.Show()
                       Return f
                   End Function)
    End Function

    ''' <summary>Opens the text as Open CFG does.</summary>
    Public Sub Open(f As Form1, text As String)
        Dim file = Path.Combine(NewFolder(), "CCcam.cfg")
        IO.File.WriteAllText(file, text)
        FileAnswers.Enqueue(file)
        Run(Sub() f.btn_ocamcfg.PerformClick())
    End Sub

    ''' <summary>Save CFG to a new file; what it wrote.</summary>
    Public Function Save(f As Form1) As String
        Dim file = Path.Combine(NewFolder(), "CCcam.cfg")
        FileAnswers.Enqueue(file)
        Run(Sub() f.btn_scamcfg.PerformClick())
        Return IO.File.ReadAllText(file)
    End Function

    ''' <summary>Raises LostFocus as leaving the control does.</summary>
    Public Sub Leave(c As Control)
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks a control as the user does (a check box toggles, then Click runs).</summary>
    Public Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Public Sub Key(c As Control, k As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)})
    End Sub

    ''' <summary>Types the text into the box and leaves it.</summary>
    Public Sub Enter(c As Control, text As String)
        c.Text = text
        Leave(c)
    End Sub

    ''' <summary>Selects a row as the user does, with the list focused.</summary>
    Public Sub Pick(list As ListBox, index As Integer)
        list.Focus()
        list.SelectedIndex = index
    End Sub

    Public Function TakeMessages() As List(Of String)
        Dim copy = Messages.ToList()
        Messages.Clear()
        Return copy
    End Function

    Public Function NewFolder() As String
        Dim d = Path.Combine(Work, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function
End Module
