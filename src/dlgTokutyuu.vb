''' <summary>
''' Special-order ring settings: edits mDefToku (saved to [TOKU] by Save_ini) and, on OK, puts
''' the ring into the project's special-order list mTokuList under its name sKeiT &amp; sEda, so
''' that beams can refer to it (get_TokuListNo). An entry of the same name is replaced.
''' </summary>
Public Class dlgTokutyuu

    Private Sub dlgTokutyuu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgvRing.RowCount = 2
        dgvRing.Rows(0).HeaderCell.Value = "リング1"
        dgvRing.Rows(1).HeaderCell.Value = "リング2"
        dgvDan.RowCount = 4
        For i As Integer = 0 To 3
            dgvDan.Rows(i).HeaderCell.Value = (i + 1) & "段"
        Next
        ' Stages 1 and 2 are always used; only stages 3 and 4 have a flag.
        dgvDan.Rows(0).Cells(0).ReadOnly = True
        dgvDan.Rows(1).Cells(0).ReadOnly = True

        With mDefToku
            txtKeiT.Text = .sKeiT
            txtEda.Text = .sEda
            nudKei.Value = .dKei
            nudOutSize.Value = .dOutSize
            nudRing_Fw.Value = .dRing_Fw
            nudRing_t.Value = .dRing_t
            nudRing_w.Value = .dRing_w
            Set_Row(dgvRing.Rows(0), .nchkRing1, .dRing1_t, .dRing1_w, .dRing1_wt_min, .dRing1_wt_max)
            Set_Row(dgvRing.Rows(1), .nchkRing2, .dRing2_t, .dRing2_w, .dRing2_wt_min, .dRing2_wt_max)
            Set_Row(dgvDan.Rows(0), 1, .dDan1_Kei, .dDan1_wt_min, .dDan1_wt_max)
            Set_Row(dgvDan.Rows(1), 1, .dDan2_Kei, .dDan2_wt_min, .dDan2_wt_max)
            Set_Row(dgvDan.Rows(2), .nchkDSDan3, .dDan3_Kei, .dDan3_wt_min, .dDan3_wt_max)
            Set_Row(dgvDan.Rows(3), .nchkDSDan4, .dDan4_Kei, .dDan4_wt_min, .dDan4_wt_max)
        End With
    End Sub

    ''' <summary>
    ''' Column 0 is the use flag (1 = checked), the other columns take the values in order.
    ''' </summary>
    Private Sub Set_Row(ByVal row As DataGridViewRow, ByVal nchk As Integer, ByVal ParamArray v() As Double)
        row.Cells(0).Value = (nchk = 1)
        For i As Integer = 0 To v.Length - 1
            row.Cells(i + 1).Value = v(i)
        Next
    End Sub

    ''' <summary>
    ''' The flags are stored as 1 or 0, the values the calculation tests for (mdlEGRing.SpecialRingCheck.vb).
    ''' </summary>
    Private Function Cell(ByVal dgv As DataGridView, ByVal r As Integer, ByVal c As Integer) As Double
        If c = 0 Then Return If(CBool(dgv.Rows(r).Cells(0).Value), 1, 0)
        ' A cleared cell holds no number and counts as 0.
        Dim v As Object = dgv.Rows(r).Cells(c).Value
        Return If(IsNumeric(v), CDbl(v), 0)
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Integer

        dgvRing.EndEdit()
        dgvDan.EndEdit()
        With mDefToku
            .sKeiT = txtKeiT.Text
            .sEda = txtEda.Text
            .dKei = nudKei.Value
            .dOutSize = nudOutSize.Value
            .dRing_Fw = nudRing_Fw.Value
            .dRing_t = nudRing_t.Value
            .dRing_w = nudRing_w.Value
            .nchkRing1 = Cell(dgvRing, 0, 0) : .dRing1_t = Cell(dgvRing, 0, 1) : .dRing1_w = Cell(dgvRing, 0, 2)
            .dRing1_wt_min = Cell(dgvRing, 0, 3) : .dRing1_wt_max = Cell(dgvRing, 0, 4)
            .nchkRing2 = Cell(dgvRing, 1, 0) : .dRing2_t = Cell(dgvRing, 1, 1) : .dRing2_w = Cell(dgvRing, 1, 2)
            .dRing2_wt_min = Cell(dgvRing, 1, 3) : .dRing2_wt_max = Cell(dgvRing, 1, 4)
            .dDan1_Kei = Cell(dgvDan, 0, 1) : .dDan1_wt_min = Cell(dgvDan, 0, 2) : .dDan1_wt_max = Cell(dgvDan, 0, 3)
            .dDan2_Kei = Cell(dgvDan, 1, 1) : .dDan2_wt_min = Cell(dgvDan, 1, 2) : .dDan2_wt_max = Cell(dgvDan, 1, 3)
            .nchkDSDan3 = Cell(dgvDan, 2, 0) : .dDan3_Kei = Cell(dgvDan, 2, 1)
            .dDan3_wt_min = Cell(dgvDan, 2, 2) : .dDan3_wt_max = Cell(dgvDan, 2, 3)
            .nchkDSDan4 = Cell(dgvDan, 3, 0) : .dDan4_Kei = Cell(dgvDan, 3, 1)
            .dDan4_wt_min = Cell(dgvDan, 3, 2) : .dDan4_wt_max = Cell(dgvDan, 3, 3)
        End With

        With mTokuList
            For i = 1 To .n
                If .mTList(i).sKeiT & .mTList(i).sEda = mDefToku.sKeiT & mDefToku.sEda Then Exit For
            Next
            If i > .n Then
                .n = i
                ReDim Preserve .mTList(.n)
            End If
            .mTList(i) = mDefToku
        End With
        m_Doc.fEdit = True

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
