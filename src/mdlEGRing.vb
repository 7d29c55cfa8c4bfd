' Holds program-wide state as module fields shared by the forms: database and settings file names,
' the hari being edited in iH, the added hari in mHari counted by nHari, and working records used
' for output. Show_Check fills frmCheck by copying each hari into outH before calling
' Show_Check_outH, so outH carries the data between them. Show_ExcelOut asks for confirmation,
' then runs Calc_Total before Excel_Out while frmMain shows progress. Get_SetuType splits a
' combined connection code into left and right types, and Shape_H blanks one side's size and width
' when that side's end flag is set.
Imports System.Runtime.InteropServices

Partial Module mdlEGRing
    ''' <summary>
    ''' Bare file names only; the matching Name and Path fields below start without a value.
    ''' </summary>
    Public sEG_RING203_edb As String = "EG_RING203.edb"
    Public sEG_RING400203_edb As String = "EG_RING400203.edb"
    Public sEG_RING300_edb As String = "EG_RING300.edb"
    Public sEG_RING400300_edb As String = "EG_RING400300.edb"
    Public sJIS_H2_edb As String = "JIS_H2.edb"
    Public sOM_H2_edb As String = "OM_H2.edb"

    Public sInifile As String = "EG_Ring3.ini"
    Public sNGListfile As String = "NG_LIST.lst"

    Public sLoginSection As String = "solvono\EGRing2"
    Public sSummary_xltx As String = "Excel出力_3122.xltx"

    Public sAppPath As String
    Public sDocPath As String
    Public sDBPath As String
    Public sSummary_xltx_FullPath As String

    Public sEG_RING203_Name As String
    Public sEG_RING400203_Name As String
    Public sEG_RING300_Name As String
    Public sEG_RING400300_Name As String
    Public sJIS_H2_Name As String
    Public sOM_H2_Name As String

    Public sInifileName As String
    Public sNGListfileName As String

    Public Const PASSWORD = "PASSWORD_PLACEHOLDER"
    Public Const USERNAME = "eg"

    ''' <summary>
    ''' Declared with upper bound 39, so it holds 40 entries, indexes 0 to 39.
    ''' </summary>
    Public sKatasiki(39) As String
    Public fMainLoad As Short
    Public frm_MQView As frmPrintMQView
    Public mDefF As typeDEFF
    Public m___Doc As typeDOC
    Public m_Doc As typeDOCS

    Public mMuhokyou As typeMU

    Public mTotal As typeTotal
    Public mKAP As typeKAP
    Public mDefToku As typeToku
    Public mTokuList As typeTokuList

    Public mInp As typeINP
    ''' <summary>
    ''' The loop in Show_Check reads entries 1 to nHari, so index 0 is not shown in the list.
    ''' </summary>
    Public mHari() As typeH
    Public nHari As Short
    Public iH As typeH
    Public orgRing() As typeR
    Public orgnRing As Short
    Public orgZone() As typeZ
    Public outH As typeH
    Public CurrentRing As typeR
    Public mTeki As typeTeki
    Public mKankyou As typeKankyou
    Public Divisions100() As Double 'R0
    Public Divisions600() As Double

    Public mPrintList As typePrintList
    Public mH As typeH
    Public mR As typeR
    Public mBL As typeBLine
    Public mRCSV As typeRCSV

    Public sBridge As String
    Public nBridge As Integer
    Public dBridge As Double

    Public nowHari As Short
    Public nowRing As Short

    Public fPrintDocumentK As Short
    Public nPrintKentouK As Short
    Public nPrintMQ As Short
    Public mPrin As typePrin
    Public sInpHariMode As String
    Public mNGList() As typeNG
    Public nNGList As Short
    Public mAuto As typeAuto
    Public mRyo As typeRYOIKI
    Public mInfoHari As typeINFOHARI
    Public mPDoc As typePDOC

    Public gOutSize(1) As Double
    ''' <summary>
    ''' Each array has upper bound 2, giving three elements indexed 0 to 2.
    ''' </summary>
    Public gN1(2) As Short, gN2(2) As Short, gFs(2) As Double
    Public gN1_235(2) As Short, gN2_235(2) As Short, gFs_235(2) As Double 'LV.H 補間値
    Public gTd As Double, gPr As Double 'R補正：下外径

    ''' <summary>
    ''' Check_IdouJudge runs first for every mode; a tMode other than 0 or 1 runs only that call and
    ''' opens no dialog.
    ''' </summary>
    Public Sub Show_Check(ByVal tMode As Short)
        Check_IdouJudge()

        Select Case tMode
            Case 0 '現在選択されている張りの検討書のみ表示します
                frmCheck.dgvCheckEx.Rows.Clear()
                mBL.nBLine = 0
                ' Row data and mBL are both reset, so the dialog shows only what this call adds.
                ReDim mBL.mBline(0)

                ' outH is the input Show_Check_outH works on, so the current hari is copied into
                ' it first.
                outH = iH
                Call Show_Check_outH(1)
                frmCheck.Text = "検討結果（" & outH.inH.sSign & "）"
                frmCheck.ShowDialog()
            Case 1 '追加されている張りの検討書一覧を表示します
                frmCheck.dgvCheckEx.Rows.Clear()
                ' Unlike mode 0, the grid is left with one row before the list is filled.
                frmCheck.dgvCheckEx.RowCount = 1
                mBL.nBLine = 0
                ReDim mBL.mBline(0)

                Dim i As Short
                For i = 1 To nHari
                    outH = mHari(i)
                    ' The argument alternates with the index: i = 1 passes 1, i = 2 passes 0, i =
                    ' 3 passes 1. When nHari is 0 the loop is skipped and the dialog opens with
                    ' only the one row set above.
                    Show_Check_outH((i Mod 2))
                Next i
                frmCheck.Text = "検討結果一覧"
                frmCheck.ShowDialog()
        End Select
    End Sub

    Public Sub Show_CalcSheet()
        frmCalcSheet.ShowDialog()
    End Sub

    Public Sub Show_ExcelOut()
        Dim sg As String
        Dim n As Integer
        sg = "Excelに出力します。"
        sg = sg & vbCr & "よろしいですか？"
        n = MsgBox(sg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excel出力")

        ' Any answer other than Yes returns before the status bar or progress bar is touched.
        If n <> MsgBoxResult.Yes Then Exit Sub

        With frmMain
            .stlInfo.Text = "Excel起動中・・・"
            .ProgressBar1.Visible = True
            .ProgressBar1.Minimum = 0
            .ProgressBar1.Value = 0
        End With

        ' Totals are calculated before export, so Excel_Out runs after Calc_Total has finished.
        Call Calc_Total(1)

        Call Excel_Out()

        ' Clears the status text and the hari count label, and hides the progress bar again.
        With frmMain
            .stlInfo.Text = ""
            .tslHariN.Text = ""
            .ProgressBar1.Visible = False
            .ProgressBar1.Value = 0
        End With
    End Sub

    ''' <summary>
    ''' Cases 0 to 15 pair every left type 0 to 3 with every right type 0 to 3; for example n = 6
    ''' gives left 1 and right 2. Cases 16 to 19 bring in type 4 on one side. Any other n leaves
    ''' both ByRef arguments as the caller passed them.
    ''' </summary>
    Public Sub Get_SetuType(ByVal n As Short, ByRef fLSetuType As Short, ByRef fRSetuType As Short)
        Select Case n
            Case 0 '0 : 接続なし / 接続なし / 支間長（ｍ）
                fLSetuType = 0
                fRSetuType = 0
            Case 1 '1 : 接続なし / 端支間 / 支間長（ｍ）
                fLSetuType = 0
                fRSetuType = 1
            Case 2
                fLSetuType = 1
                fRSetuType = 0
            Case 3
                fLSetuType = 1
                fRSetuType = 1
            Case 4
                fLSetuType = 0
                fRSetuType = 2
            Case 5
                fLSetuType = 0
                fRSetuType = 3
            Case 6
                fLSetuType = 1
                fRSetuType = 2
            Case 7
                fLSetuType = 1
                fRSetuType = 3
            Case 8
                fLSetuType = 2
                fRSetuType = 0
            Case 9
                fLSetuType = 3
                fRSetuType = 0
            Case 10
                fLSetuType = 2
                fRSetuType = 1
            Case 11
                fLSetuType = 3
                fRSetuType = 1
            Case 12
                fLSetuType = 2
                fRSetuType = 2
            Case 13
                fLSetuType = 2
                fRSetuType = 3
            Case 14
                fLSetuType = 3
                fRSetuType = 2
            Case 15
                fLSetuType = 3
                fRSetuType = 3
            Case 16 '単位幅50cm当り
                fLSetuType = 0
                fRSetuType = 4
            Case 17 '終端切れ目
                fLSetuType = 1
                fRSetuType = 4
            Case 18 '終端切れ目 / 端支間 / 支間長（ｍ）
                fLSetuType = 4
                fRSetuType = 0
            Case 19 '終端切れ目 /    /
                fLSetuType = 4
                fRSetuType = 1
        End Select
    End Sub
    ''' <summary>
    ''' Handles each side on its own: a flag value of 1 clears that side's size text and sets its Fw
    ''' to 0, and any other value leaves that side unchanged.
    ''' </summary>
    Public Sub Shape_H(tH As typeH)
        If tH.inH.nchkLTan = 1 Then
            tH.inH.sLHariSize = ""
            tH.inH.LFw = 0
        End If
        If tH.inH.nchkRTan = 1 Then
            tH.inH.sRHariSize = ""
            tH.inH.RFw = 0
        End If
    End Sub
End Module
