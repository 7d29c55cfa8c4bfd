' Prompts to save unsaved edits when the form closes, lets the user cancel the close, and calls
' Save_ini once the close goes through.
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmMain_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Save_ini()

    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If m_Doc.fEdit = True Then
            Dim s As String = "変更内容を名前をつけて保存しますか？"
            s = s & vbCr & "「いいえ」をクリックすると保存しないで終了します。"

            ' vbOKCancel (1) plus vbAbortRetryIgnore (2) makes 3, the Yes/No/Cancel button set
            ' that the cases below expect.
            Select Case MsgBox(s, vbOKCancel + vbQuestion + vbAbortRetryIgnore, "終了")
                Case MsgBoxResult.Yes
                    '名前を付けて保存
                    Save_EGD()

                Case MsgBoxResult.No
                    '保存しない
                Case MsgBoxResult.Cancel
                    ' This keeps the form open, so FormClosed and its Save_ini call do not run.
                    e.Cancel = True
            End Select
        End If

    End Sub

    Private Sub frmMain_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
    End Sub
End Class
