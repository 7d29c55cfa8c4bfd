''' <summary>
''' Row header cell of the classification grid: draws the header without the current-row arrow,
''' so the header column stays blank beside the A to K rows.
''' </summary>
Public Class dgvRowHeaderCell
    Inherits DataGridViewRowHeaderCell

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle,
                                  ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object,
                                  ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle,
                                  ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle,
                     advancedBorderStyle, paintParts And Not DataGridViewPaintParts.ContentForeground)
    End Sub

End Class
