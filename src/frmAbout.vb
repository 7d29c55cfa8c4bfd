''' <summary>
''' About box that shows the product version and opens two web pages from link labels. A
''' Ctrl+right-click on the icon opens the hidden option dialog (dlgUraOption). When that dialog is
''' confirmed with OK, the option values held in mKankyou are saved to the INI file and the main
''' form's status label is updated. If nKentou_W2 changed, the main form also recalculates and
''' redraws.
''' </summary>
Public NotInheritable Class frmAbout

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sTitle As String

        ' An empty assembly title falls back to the assembly file name without its extension.
        If My.Application.Info.Title <> "" Then
            sTitle = My.Application.Info.Title
        Else
            sTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        '' ラベルのテキストを設定する
        LabelVersion.Text = String.Format("ver. {0}", Application.ProductVersion.ToString)
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub lblURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub llblURL_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llblURL.LinkClicked
        ' The link is marked visited before the page is opened in the default browser through the
        ' shell.
        llblURL.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.maker.example/")
    End Sub

    Private Sub llblEGRing_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llblEGRing.LinkClicked
        llblEGRing.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.maker.example/technology/iron/eg_ring")
    End Sub

    Private Sub PicIcon_MouseDown(sender As Object, e As MouseEventArgs) Handles picIcon.MouseDown
        Select Case e.Button
            Case MouseButtons.Right
                ' Shift is tested first, so Shift+Ctrl+right-click does nothing. Only Ctrl without
                ' Shift opens the option dialog.
                If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                ElseIf (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                    '裏オプションメニュー
                    Dim fret As Integer
                    With dlgUraOption
                        .StartPosition = FormStartPosition.CenterParent
                    End With
                    ' This snapshot is taken before the dialog runs so that a change to nKentou_W2
                    ' can be detected afterwards.
                    Dim c_nKentou_W2 As Short = mKankyou.nKentou_W2

                    Select Case dlgUraOption.ShowDialog(Me)
                        Case DialogResult.OK
                            ' Return values of the INI writes are ignored. Any result other than
                            ' OK saves nothing.
                            fret = WritePrivateProfileString("OPTION", "nON", mKankyou.nOptionON, sInifileName)
                            fret = WritePrivateProfileString("OPTION", "fCONF", mKankyou.fOptionCON, sInifileName)
                            fret = WritePrivateProfileString("OPTION", "nKentou_W2", mKankyou.nKentou_W2, sInifileName)
                            With frmMain.tslUraOption
                                ' The status label shows only when nOptionON is exactly 1.
                                If mKankyou.nOptionON = 1 Then
                                    .Text = "裏オプションON"
                                    .Visible = True
                                Else
                                    .Text = ""
                                    .Visible = False
                                End If
                            End With
                            If c_nKentou_W2 <> mKankyou.nKentou_W2 Then
                                ' Recalculation runs only when there is at least one item (nHari >
                                ' 0).
                                If nHari > 0 Then
                                    Calc_AllHari("再計算中・・・")
                                    frmMain.Show_Hari(True)
                                End If
                            End If
                            ' The Excel button state is refreshed after every OK, even when
                            ' nothing changed.
                            frmMain.Set_Btn_Excel()
                        Case Else
                    End Select
                ElseIf (Control.ModifierKeys And Keys.Alt) = Keys.Alt Then
                End If

            Case MouseButtons.Left
            Case MouseButtons.Middle
            Case MouseButtons.XButton1
            Case MouseButtons.XButton2
            Case MouseButtons.None
        End Select
    End Sub

    Private Sub picIcon_Click(sender As Object, e As EventArgs) Handles picIcon.Click

    End Sub
End Class
