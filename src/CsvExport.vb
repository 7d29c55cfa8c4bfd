''' <summary>
''' Writes the rows of mdlEGRing.mRCSV to the named file as Shift_JIS CSV text, replacing any
''' existing file, with every field wrapped in double quotes and each row ended by CR LF.
''' </summary>
Module CsvExport
    Public Sub Write_bSJ_CSV(sRingCSVFilaname As String)
        '***************************************************************************************
        '　処理内容：指定CSVファイルにリング計算書を出力する
        '　引数：　　sRingCSVFilaname:出力するCSVファイルネーム
        '　作成日：2020年12月8日
        '***************************************************************************************

        Dim iLine As Integer
        Dim i As Short
        Dim objSw1 As System.IO.StreamWriter

        objSw1 = New System.IO.StreamWriter(sRingCSVFilaname, False, System.Text.Encoding.GetEncoding("shift_jis"))


        Dim sCSV As String
        With mdlEGRing.mRCSV
            ' Only rows 1 to nLine-1 are written; row 0 is never output.
            For iLine = 1 To .nLine - 1

                With .mLine(iLine)

                    sCSV = .mStr(0)
                    For i = 1 To .nStr
                        ' Fields 0 to nStr are joined by "","" and the outer quotes are added
                        ' after the loop, so fields a and b become "a","b".
                        sCSV = sCSV & """,""" & .mStr(i)
                    Next
                End With
                sCSV = """" & sCSV & """"

                objSw1.Write(sCSV & vbCrLf)

            Next

        End With


        objSw1.Close()

    End Sub

End Module
