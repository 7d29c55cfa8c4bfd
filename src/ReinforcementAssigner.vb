''' <summary>
''' Fills each mHari entry's reinforcement fields from the mMuhokyou list and converts beam
''' connection codes to the 0–6 scheme. Set_HariMuhokyou loops over mHari entries 1 to nHari and
''' builds a key from Get_Sign(sSign) and sFL. It then searches mMuList for the first entry whose
''' sMuSign and sMuFL form the same key, and copies that entry's type, radii and fHanch.
''' fn_nMuSetugou_6 turns a 0–19 connection code and a beam type into a 0–6 code. fn_sHoSetugou_6
''' and fn_nHoSetugou_6 convert between that code and its label.
''' </summary>
Module ReinforcementAssigner
    Public Sub Set_HariMuhokyou()
        Dim t1 As Short, t2 As Short
        Dim ss As String, sfl As String
        Dim nS As Short, nSKbn As Short
        Dim nHosetugou_6 As Short

        For t1 = 1 To nHari
            With mHari(t1).inH
                ss = Get_Sign(.sSign)
                sfl = .sFL
                nS = .nSetugou
                nSKbn = .indexSyubetu
                ' nTgt is reset for each beam, and 0 means no match. A beam with no match keeps
                ' whatever reinforcement fields it already had.
                Dim nTgt As Short = 0

                ' Exit For makes the first matching entry win, so later duplicates of the same key
                ' are ignored. If nMu is 0, nothing matches.
                For t2 = 1 To mMuhokyou.nMu
                    With mMuhokyou.mMuList(t2)
                        If ss & sfl = .sMuSign & .sMuFL Then
                            nTgt = t2
                            Exit For
                        End If
                    End With
                Next

                If nTgt > 0 Then
                    ' nHokyouType holds the list index of the match, not a code read from the
                    ' entry.
                    .nHokyouType = nTgt
                    .sHokyouType_AK = mMuhokyou.mMuList(nTgt).sMuHokyouType_AK
                    .nR1 = mMuhokyou.mMuList(nTgt).nR1
                    .nR2 = mMuhokyou.mMuList(nTgt).nR2
                    .nR3 = mMuhokyou.mMuList(nTgt).nR3
                    .fHanch = mMuhokyou.mMuList(nTgt).fHanch

                    ' An entry whose type is "－" gets -1 without the beam's connection code being
                    ' looked at.
                    If mMuhokyou.mMuList(nTgt).sMuHokyouType_AK = "－" Then
                        .nSetugou_6 = -1
                    Else
                        ' This can still give -1 when nS falls outside 0–19.
                        nHosetugou_6 = fn_nMuSetugou_6(nSKbn, nS)
                        .nSetugou_6 = nHosetugou_6
                    End If
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' An out-of-range code leaves the result unassigned, so the caller gets Nothing.
    ''' </summary>
    Public Function fn_sHoSetugou_6(ByVal tnHoSetugou_6 As Integer) As String
        Select Case tnHoSetugou_6
            Case 0 : fn_sHoSetugou_6 = "大梁/剛-剛"
            Case 1 : fn_sHoSetugou_6 = "大梁/剛-ピン"
            Case 2 : fn_sHoSetugou_6 = "大梁/ピン-ピン"
            Case 3 : fn_sHoSetugou_6 = "小梁/剛-剛"
            Case 4 : fn_sHoSetugou_6 = "小梁/剛-ピン"
            Case 5 : fn_sHoSetugou_6 = "小梁/ピン-ピン"
            Case 6 : fn_sHoSetugou_6 = "片持ち梁/片持ち"
            Case Else : Exit Function
        End Select
    End Function

    ''' <summary>
    ''' An unknown label returns the Integer default 0, the same value that "大梁/剛-剛" returns.
    ''' </summary>
    Public Function fn_nHoSetugou_6(ByVal tsHoSetugou_6 As String) As Integer
        Select Case tsHoSetugou_6
            Case "大梁/剛-剛" : fn_nHoSetugou_6 = 0
            Case "大梁/剛-ピン" : fn_nHoSetugou_6 = 1
            Case "大梁/ピン-ピン" : fn_nHoSetugou_6 = 2
            Case "小梁/剛-剛" : fn_nHoSetugou_6 = 3
            Case "小梁/剛-ピン" : fn_nHoSetugou_6 = 4
            Case "小梁/ピン-ピン" : fn_nHoSetugou_6 = 5
            Case "片持ち梁/片持ち" : fn_nHoSetugou_6 = 6
            Case Else : Exit Function
        End Select
    End Function

    Public Function fn_nMuSetugou_6(ByVal tnMuSyubetu_3 As Integer, ByVal tMuSetugou_19 As Integer) As Integer
        ' Ｒ階梁　断面算定FILEのH梁接合条件から、MUHOKYOU.TXTの梁接合条件コード（逆スラブ）を得る
        ' nMuSetugou_6 = 0:大梁/剛-剛 1:大梁/剛-ピン 2:大梁/ピン-ピン 
        '                3:小梁/剛-剛 4:小梁/剛-ピン 5:小梁/ピン-ピン 6:片持梁/片持梁
        fn_nMuSetugou_6 = -1

        ' Each block of four codes shares one result. For example, code 5 with type 1 gives 4, and
        ' code 5 with any other type gives 1.
        Select Case tMuSetugou_19
            Case 0 To 3     ' 大梁　剛-剛の場合
                Select Case tnMuSyubetu_3
                    Case 1   '小梁
                        fn_nMuSetugou_6 = 3
                    Case Else
                        fn_nMuSetugou_6 = 0
                End Select
            Case 4 To 7     ' 大梁　剛-ピンの場合
                Select Case tnMuSyubetu_3
                    Case 1   '小梁
                        fn_nMuSetugou_6 = 4
                    Case Else
                        fn_nMuSetugou_6 = 1
                End Select
            ' Codes 8–11 give the same results as 4–7.
            Case 8 To 11
                Select Case tnMuSyubetu_3
                    Case 1   '小梁
                        fn_nMuSetugou_6 = 4
                    Case Else
                        fn_nMuSetugou_6 = 1
                End Select

            ' Type 1 gets the small-beam code here, and every other type the girder code, as in the earlier ranges.
            ' For example, type 2 gives 0 for code 0 and 2 for code 12.
            Case 12 To 15     ' 大梁　ピンーピンの場合
                Select Case tnMuSyubetu_3
                    Case 1   '小梁
                        fn_nMuSetugou_6 = 5
                    Case Else
                        fn_nMuSetugou_6 = 2
                End Select
            ' Cantilever codes give 6 whatever the beam type.
            Case 16 To 17       'S階片持梁　又は、
                fn_nMuSetugou_6 = 6

            Case 18 To 19       ' R階片持梁の場合
                fn_nMuSetugou_6 = 6

        End Select

    End Function

End Module
