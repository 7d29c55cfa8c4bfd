' Test helpers: answer the program's modal dialogs and start its main window once.
Module Ui

    ' Runs act on the first open form of type T as soon as it shows (e.g. inside ShowDialog).
    Public Sub Answer(Of T As Form)(ByVal act As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        tm.Stop() : tm.Dispose()
                                        act(DirectCast(f, T))
                                        Return
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ' The main window, loaded as the program starts it: frmMain's default instance, with the
    ' terms dialog accepted.
    Public Function Main() As frmMain
        Dim f As frmMain = Global.EGRing3.My.MyProject.Forms.frmMain
        If Not f.Visible Then
            ' The runner's own arguments would start batch mode: the window starts with none.
            Dim app As Object = Global.EGRing3.My.MyProject.Application
            app.GetType().GetProperty("InternalCommandLine", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                .SetValue(app, New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
            Answer(Of dlgKiyaku)(Sub(d) d.OK_Button.PerformClick())
            f.Show()
            Application.DoEvents()
        End If
        Return f
    End Function

End Module
