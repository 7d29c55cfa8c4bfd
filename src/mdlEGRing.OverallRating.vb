Partial Module mdlEGRing
#Region "関数"

    '******************************************************************************
    'Function Name : FN_WAO (総合評価)
    'Parameters    :
    '               W     強度評価結果
    '               A     軸力評価結果
    '               O     過積載評価結果
    'Return value  :
    '               総合評価結果
    'Date          : 2000.09.19
    '******************************************************************************
    Private Function FN_WAO(W As Boolean, A As Boolean, O As Boolean) As Integer
        ' The first failing check wins, so failing both strength and overload still returns 1.
        If Not W Then
            Return 1

        ElseIf Not A Then
            Return 2

        ElseIf Not O Then
            Return 3

        Else
            ' Reached only when all three checks pass.
            Return 4
        End If
    End Function


#End Region
End Module
