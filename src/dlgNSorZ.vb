''' <summary>
''' Lets the user pick between two choices, recording the pick in the shared mKankyou.nOpt_Z field
''' and then closing.
''' </summary>
Public Class dlgNSorZ

    '  OK ボタンがクリック時に発生します。
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    ' Cancel ボタンをクリック時に発生します。
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs)

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub btnZ_Click(sender As Object, e As EventArgs) Handles btnZ.Click
        ' Z stores 1; DialogResult is not set here, so callers should read nOpt_Z rather than the
        ' dialog result.
        mKankyou.nOpt_Z = 1
        Me.Close()
    End Sub

    Private Sub btnNS_Click(sender As Object, e As EventArgs) Handles btnNS.Click
        ' NS stores 0 in the same field.
        mKankyou.nOpt_Z = 0
        Me.Close()
    End Sub

    Private Sub dlgNSorZ_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Keeps the dialog above other windows.
        Me.TopMost = True
    End Sub
End Class
