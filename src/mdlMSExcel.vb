Module mdlMSExcel

    ''' <summary>
    ''' Writes the totals that Calc_Total left in mTotal to a workbook made from the template
    ''' sSummary_xltx_FullPath, laid out as the quantity table (Print_Suuryou): the project name
    ''' and date beside the template's labels in rows 2 and 3, the header on row 5 (階, 型式,
    ''' 100Φ to 750Φ, 特注, 適用外, 合計), then one row per floor and type with rings, the
    ''' special-order rows and the 適用外 row, with zero counts left blank. The book is saved
    ''' beside the project as "name_数量表.xlsx".
    ''' </summary>
    Public Sub Excel_Out()
        Dim xlApp As Object = CreateObject("Excel.Application")
        xlApp.DisplayAlerts = False
        Dim xlBook As Object = xlApp.Workbooks.Add(sSummary_xltx_FullPath)
        Dim xlSheet As Object = xlBook.Worksheets(1)
        Dim sHead() As String = {"階", "型式", "100Φ", "125Φ", "150Φ", "175Φ", "200Φ", "225Φ", "250Φ", "275Φ", "300Φ", "350Φ", "400Φ", "450Φ", "500Φ", "550Φ", "600Φ", "650Φ", "700Φ", "750Φ"}
        Dim r As Integer = 5, i As Integer, s1 As String = "", sFile As String

        xlSheet.Cells(2, 2).Value = mInp.sProject
        xlSheet.Cells(3, 2).Value = frmMain.DateTimePicker1.Text
        For i = 0 To 19
            xlSheet.Cells(r, i + 1).Value = If(i < 2, sHead(i), frmMain.max_Kei(sHead(i)))
        Next
        xlSheet.Cells(r, 21).Value = If(IsSpecialOption() = 1, "特注", "-")
        xlSheet.Cells(r, 22).Value = If(IsSpecialOption() = 1, "適用外", "-")
        xlSheet.Cells(r, 23).Value = "合計"

        With mTotal
            For i = 1 To .nKai
                With .mKai(i)
                    ' As in the print, the 適用外 row takes the floor of the last floor row.
                    If Put_Row(xlSheet, r, .sKai, "ZE", .ZE) Then s1 = .sKai
                    If Put_Row(xlSheet, r, .sKai, "ZN", .ZN) Then s1 = .sKai
                    If Put_Row(xlSheet, r, .sKai, "ZS", .ZS) Then s1 = .sKai
                End With
            Next
            If IsSpecialOption() = 1 Then
                For i = 1 To .nToku
                    r += 1
                    xlSheet.Cells(r, 1).Value = .mToku(i).sKai
                    xlSheet.Cells(r, 2).Value = .mToku(i).sKata
                    xlSheet.Cells(r, 21).Value = .mToku(i).TC(20)
                    xlSheet.Cells(r, 23).Value = .mToku(i).TC(20)
                Next
            End If
            If .nTG > 0 Then
                r += 1
                xlSheet.Cells(r, 1).Value = s1
                xlSheet.Cells(r, 2).Value = "適用外"
                xlSheet.Cells(r, 22).Value = .nTG
                xlSheet.Cells(r, 23).Value = .nTG
            End If
        End With

        ' Beside the project: the folder and name of the document in use, or for a new project the
        ' .egd folder and the project name.
        Dim tDoc As type_DOC = m_Doc.t_EGD
        If m_Doc.sNowType = "KAP" Then tDoc = m_Doc.t_KAP_CSV
        If m_Doc.sNowType = "bSJ" Then tDoc = m_Doc.t_bSJ_CSV
        sFile = tDoc.sDirectoryName & "\" & If(tDoc.sWithourExt = "", mInp.sProject, tDoc.sWithourExt) & "_数量表.xlsx"
        xlBook.SaveAs(sFile)
        xlBook.Close(False)
        xlApp.Quit()
    End Sub

    ''' <summary>
    ''' Writes one floor/type row when its total (index 0) is above zero: counts 1 to 19 in
    ''' columns 3 to 21 and the total in column 23, as Print_Suuryou prints them.
    ''' </summary>
    Private Function Put_Row(ByVal xlSheet As Object, ByRef r As Integer, ByVal sKai As String, ByVal sKata As String, ByVal n() As Short) As Boolean
        If n(0) <= 0 Then Return False
        r += 1
        xlSheet.Cells(r, 1).Value = sKai
        xlSheet.Cells(r, 2).Value = sKata
        For k As Integer = 1 To 19
            If n(k) > 0 Then xlSheet.Cells(r, k + 2).Value = n(k)
        Next
        xlSheet.Cells(r, 23).Value = n(0)
        Return True
    End Function

End Module
