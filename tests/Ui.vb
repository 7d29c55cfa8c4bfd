Imports System.Reflection

' Test helpers: answer the program's modal dialogs (its own forms, and Mono's message boxes and
' file dialogs), reach what the program keeps protected or private, and start its main window once.
Module Ui

    Private Const NonPublicInstance As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ' Runs act on the first visible open form that pick accepts as soon as it shows (e.g. inside
    ' ShowDialog).
    Public Sub AnswerForm(ByVal pick As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If f.Visible AndAlso pick(f) Then
                                        tm.Stop() : tm.Dispose()
                                        act(f)
                                        Return
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ' Runs act on the first open form of type T as soon as it shows (e.g. inside ShowDialog).
    Public Sub Answer(Of T As Form)(ByVal act As Action(Of T))
        AnswerForm(Function(f) TypeOf f Is T, Sub(f) act(DirectCast(f, T)))
    End Sub

    ' Mono's own forms have no type to give Answer: picked by class name (DialogForm for file and
    ' print dialogs, MessageBoxForm for message boxes) and, when title is given, by title.
    Public Sub AnswerNamed(ByVal typeName As String, ByVal act As Action(Of Form), Optional ByVal title As String = Nothing)
        AnswerForm(Function(f) f.GetType().Name = typeName AndAlso (title Is Nothing OrElse f.Text = title), act)
    End Sub

    ' The message of Mono's message box, which draws its text itself (msgbox_text).
    Public Function MessageText(ByVal m As Form) As String
        Return CStr(m.GetType().GetField("msgbox_text", NonPublicInstance).GetValue(m))
    End Function

    ' Answers the next message box with r; got sees the box first (MessageText gives its message,
    ' Text its caption).
    Public Sub AnswerMessage(ByVal r As DialogResult, Optional ByVal got As Action(Of Form) = Nothing)
        AnswerNamed("MessageBoxForm", Sub(m)
                                          If got IsNot Nothing Then got(m)
                                          m.DialogResult = r
                                      End Sub)
    End Sub

    ' The applicability dialog that opening a project or adding the first beam shows, OKed.
    Public Sub OkTekiyou()
        Answer(Of dlgTekiyou)(Sub(d) d.OK_Button.PerformClick())
    End Sub

    ' Raises an event that the test cannot cause otherwise, through the control's protected
    ' On<Event> (e.g. Click on a label or a hidden button, a grid's cell click, a mouse wheel).
    Public Sub Raise(ByVal c As Control, ByVal onEvent As String, Optional ByVal e As EventArgs = Nothing)
        c.GetType().GetMethod(onEvent, NonPublicInstance).Invoke(c, New Object() {If(e, EventArgs.Empty)})
    End Sub

    ' frmMain's own Save_ini (private), which the window runs as it closes.
    Public Sub Save_ini(ByVal f As frmMain)
        GetType(frmMain).GetMethod("Save_ini", NonPublicInstance).Invoke(f, Nothing)
    End Sub

    ' Frees the paint buffers of c and its children (the status bar's progress bar has one once
    ' Calc_AllHari shows it) while the display is still open: else Mono, at exit, finalizes such a
    ' buffer after the control's own finalizer disposed it, and the run ends in a
    ' NullReferenceException after all tests passed.
    Public Sub FreeBuffers(ByVal c As Control)
        GetType(Control).GetMethod("DisposeBackBuffer", NonPublicInstance)?.Invoke(c, Nothing)
        For Each child As Control In c.Controls
            FreeBuffers(child)
        Next
    End Sub

    ' A new empty folder under the system's temporary folder.
    Public Function TempDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "egfiles" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ' The main window, loaded as the program starts it: frmMain's default instance, with the
    ' terms dialog accepted.
    Public Function Main() As frmMain
        Dim f As frmMain = Global.EGRing3.My.MyProject.Forms.frmMain
        If Not f.Visible Then
            ' The runner's own arguments would start batch mode: the window starts with none.
            Dim app As Object = Global.EGRing3.My.MyProject.Application
            app.GetType().GetProperty("InternalCommandLine", NonPublicInstance).SetValue(app, New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
            Answer(Of dlgKiyaku)(Sub(d) d.OK_Button.PerformClick())
            f.Show()
            Application.DoEvents()
        End If
        Return f
    End Function

End Module
