''' <summary>
''' Grid whose copy puts only the plain-text form of the base clipboard content into a new data
''' object.
''' </summary>
Public Class DataGridViewEx
    Inherits DataGridView

    Public Overrides Function GetClipboardContent() As DataObject
        ' ベース関数から(全体の)クリップボードコンテンツを取得する
        Dim cbc = MyBase.GetClipboardContent()
        ' Nothing from the base means there is nothing to copy.
        If cbc Is Nothing Then Return Nothing
        '新しく作成した DataObject オブジェクト（目的のデータにする）
        Dim dgvdo = New DataObject()
        ' HTML を除き、テキスト（すなわち、CF_STRING/CF_TEXT）を設定する
        dgvdo.SetData(DataFormats.Text, True, cbc.GetData(DataFormats.Text))
        Return dgvdo
    End Function
End Class
