Partial Public Class frmInpHari
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkW0 As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblEntyoku_G As System.Windows.Forms.Label
    Friend WithEvents nudEntyoku_G As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblEntyokuW As System.Windows.Forms.Label
    Friend WithEvents lblWL As System.Windows.Forms.Label
    Friend WithEvents lblWLL As System.Windows.Forms.Label
    Friend WithEvents picEntyokuW As System.Windows.Forms.PictureBox
    Friend WithEvents lblWLLL As System.Windows.Forms.Label
    Friend WithEvents lblWWLLL As System.Windows.Forms.Label
    Friend WithEvents lblWWL As System.Windows.Forms.Label
    Friend WithEvents lblWWLL As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Anakei As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcbc1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clm_dMhu1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clm_dQhu1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clm_dMhu2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clm_dQhu2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewTextBoxColumn

    'フォーカス移動：エンターキーを押した際に、次のコントロールへ移動
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    <System.Security.Permissions.UIPermission(System.Security.Permissions.SecurityAction.Demand, Window:=System.Security.Permissions.UIPermissionWindow.AllWindows)>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Masking with Keys.KeyCode strips the modifier bits, so Enter matches whether or not
        ' Shift, Alt or Control is held.
        If (keyData And Keys.KeyCode) = Keys.Enter Then
            ' Alt+Enter and Ctrl+Enter fall through to the base handling; only plain Enter and
            ' Shift+Enter move focus.
            If (keyData And (Keys.Alt Or Keys.Control)) = Keys.None Then
                ' The argument is True for forward, so Enter goes to the next control in tab order
                ' and Shift+Enter to the previous one.
                Me.ProcessTabKey((keyData And Keys.Shift) <> Keys.Shift)
                ' Returning True marks the key as handled, so the base class never processes this
                ' Enter.
                Return True
            End If
        End If
        ' All other keys keep the standard dialog key handling.
        Return MyBase.ProcessDialogKey(keyData)
    End Function
    'フォーカス移動：　－　ここまで　－　－　－　－　－　－　－　－　－　－　－　－　－　－　－　－　－
    Private Sub frmInpHari_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim ret As Integer = 0
        Dim clm_w As Single
        ' Column index 8 is fixed, so the grid must have at least nine columns when the form
        ' closes, or this indexer throws. The width is in whole pixels, so the saved text has no
        ' decimal part.
        clm_w = CSng(Me.dgvRing.Columns(8).Width)
        ' An nchkSType of 1 writes WIDTH8_S and any other value writes WIDTH8, so each mode keeps
        ' its own width under section "dgvRing" of the settings file.
        If mdlEGRing.Environment.nchkSType = 1 Then
            ret = WritePrivateProfileString("dgvRing", "WIDTH8_S", CStr(clm_w), mdlEGRing.sInifileName)
        Else
            ret = WritePrivateProfileString("dgvRing", "WIDTH8", CStr(clm_w), mdlEGRing.sInifileName)
        End If
    End Sub

    Private Sub frmInpHari_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub frmInpHari_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

    End Sub
End Class
