' 補強領域設定
Public Class frmRegion
    ''' <summary>
    ''' Configures the region grid once, when the form loads.
    ''' </summary>
    Private Sub frmRegion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me.dgvRegion
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False

            .RowCount = 7


            .AllowUserToOrderColumns = True


            ' Stops users adding rows, so they cannot grow the grid beyond the row count set
            ' above.
            .AllowUserToAddRows = False

        End With
    End Sub
End Class
