''' <summary>
''' Shows a read-only grid of results, copies the whole grid to the clipboard on request, and draws
''' a double rule under selected rows. Which rows get the rule comes from IsBLine, which checks each
''' painted row index against the list held in mBL. Because that check uses row positions, the load
''' handler turns off column sorting so the row order cannot change under it.
''' </summary>
Public Class frmCheck
    Private Sub frmCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With dgvCheckEx
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToOrderColumns = False
            .ReadOnly = True
        End With


        ' Sorting would reorder rows while the rule stays tied to a row index, so every column is
        ' made not sortable.
        Dim col As DataGridViewColumn
        For Each col In dgvCheckEx.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next col


    End Sub

    Private Sub dgvCheck_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)


    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckCopy.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim msg As String
        With dgvCheckEx
            ' GetClipboardContent copies only selected cells, so multi-selection is turned on long
            ' enough for SelectAll to take in every cell.
            .MultiSelect = True
            .SelectAll()
            ' An empty grid has no selected cells, so nothing is copied and no message appears.
            If .GetCellCount(DataGridViewElementStates.Selected) > 0 Then
                Clipboard.SetDataObject(.GetClipboardContent)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                msg = "クリップボードにコピーしました。"
                MsgBox(msg, vbInformation, "検討結果一覧")
            End If
            .MultiSelect = False
            .ClearSelection()
        End With
        ' This resets the cursor on the empty-grid path too.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckClose.Click
        Me.Close()
    End Sub

    Private Sub picSokumen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Function Get_HariNo___(ByVal n As Short) As Short


    End Function


    Private Sub dgvCheckEx_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCheckEx.CellContentClick

    End Sub

    ''' <summary>
    ''' Linear search of mBline from 1 to nBLine; returns False when there is no match or nBLine is
    ''' below 1.
    ''' </summary>
    Private Function IsBLine(ByVal n As Short) As Boolean
        Dim i As Short
        With mBL
            For i = 1 To .nBLine
                If n = .mBline(i) Then
                    IsBLine = True
                    Exit For
                End If
            Next i
        End With
    End Function

    Private Sub dgvCheckEx_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvCheckEx.RowPostPaint
        Dim p1 As New Pen(Color.Black, 1)
        Dim p2 As New Pen(Color.White, 1)
        If IsBLine(CShort(e.RowIndex)) Then
            ' The rule starts after the row header when the header is shown.
            Dim xmin As Integer = IIf(Me.dgvCheckEx.RowHeadersVisible, Me.dgvCheckEx.RowHeadersWidth, 0)
            Dim y As Integer = e.RowBounds.Top + e.RowBounds.Height - 1
            ' The rule ends at the right edge of the last visible column, pulled left by the
            ' scroll offset.
            Dim xmax As Integer = xmin + Me.dgvCheckEx.Columns.GetColumnsWidth(DataGridViewElementStates.Visible) - Me.dgvCheckEx.HorizontalScrollingOffset
            ' For a row with Top 100 and Height 22, y is 121, so black lines fall at 121 and 119,
            ' with white at 120.
            e.Graphics.DrawLine(p1, xmin, y, xmax, y)
            e.Graphics.DrawLine(p1, xmin, y - 2, xmax, y - 2)
            e.Graphics.DrawLine(p2, xmin, y - 1, xmax, y - 1)
        End If
        p1.Dispose()
        p2.Dispose()
    End Sub
End Class
