' Edits two linked grids backed by the shared mMuhokyou structure: dgvHokyouType shows the type
' rows A to K (row i is mHokyouType(i)), each with a joint kind and three zone texts, and
' dgvMuhokyou shows one row per mMuList entry. On load, settings come from section M_KUBUN of the
' INI file at sInifileName (only until the beam grid has first been shown), go into the combo
' boxes, numeric boxes and both grids, and fLoad becomes 1 so the change handlers start reacting.
' Edits flow back into mMuhokyou through Make_MuhokyouList and Check_HokyouType, and Check_Setugou
' compares each beam's joint id with the joint kind of the type it names, painting mismatches. OK
' commits only when no row mismatches, copying control values into mMuhokyou before
' Save_Muhokyou_Ini writes them out.
Option Strict Off
Option Explicit On
Public Class dlgMuhokyou

    Private nowRow As Short
    ''' <summary>
    ''' Show_dgv_HokyouType and Show_dgv_Muhokyou set this to 0 while they write cells and back to 1
    ''' afterwards; both CellValueChanged handlers, dgvRefresh and the Add/Del buttons act only when
    ''' it is 1, so writes made by the code itself are not treated as user edits.
    ''' </summary>
    Private fLoad As Integer
    Private OldText As String
    ''' <summary>
    ''' Set by Check_Setugou to 1 when at least one beam row's joint id differs from the joint kind
    ''' of its type; OK_Button_Click refuses to commit while it is 1.
    ''' </summary>
    Private fNotMatch As Integer

    Dim dataGridViewComboBox As DataGridViewComboBoxEditingControl = Nothing
    Dim dataGridViewComboBox2 As DataGridViewComboBoxEditingControl = Nothing


    ''' <summary>
    ''' Pressing F4 on a DataGridView combo cell opens its drop-down list, so a single click on the
    ''' joint column both selects the cell and shows the choices.
    ''' </summary>
    Private Sub dgvHokyouType_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHokyouType.CellClick

        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        If (dgv.Columns(e.ColumnIndex).Name = "clmHoSetugou" And TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn) Then

            SendKeys.SendWait("{F4}")

        End If

    End Sub

    Private Function Is_HokyouType(ByVal str As String) As Integer

        Dim i As Integer


        With mMuhokyou
            For i = 0 To 11

                If .mHokyouType(i).fOnOff = 1 And str = .mHokyouType(i).sSign Then
                    Is_HokyouType = 1

                    Exit For

                End If

            Next

        End With

    End Function

    ''' <summary>
    ''' Reads columns 1 to 4 of type rows 1 to 11 into mHokyouType, derives nHoSetugou_6 from the
    ''' joint text with fn_nHoSetugou_6, and sets the colours of column 4 from that kind.
    ''' </summary>
    Private Sub Check_HokyouType()

        Dim row As DataGridViewRow
        Dim i As Integer

        For Each row In Me.dgvHokyouType.SelectedRows()
            i = row.Index + 1
        Next

        ' Row 0 is the hidden '－' entry and is not read back, so mHokyouType(0) keeps whatever
        ' Load_Muhokyou_Ini gave it; rows hidden because their type is off are still read, which
        ' works because Show_dgv_HokyouType fills hidden rows too.
        For i = 1 To 11


            With mMuhokyou
                .mHokyouType(i).sHoSetugou_6 = dgvHokyouType.Rows(i).Cells(1).Value
                ' This must be refreshed here because Is_Setugou, and so Check_Setugou, compares
                ' beam joint ids against nHoSetugou_6, not against the joint text.
                .mHokyouType(i).nHoSetugou_6 = fn_nHoSetugou_6(.mHokyouType(i).sHoSetugou_6)
                .mHokyouType(i).sHoType_1 = dgvHokyouType.Rows(i).Cells(2).Value
                .mHokyouType(i).sHoType_2 = dgvHokyouType.Rows(i).Cells(3).Value
                .mHokyouType(i).sHoType_3 = dgvHokyouType.Rows(i).Cells(4).Value


            End With

            Select Case mMuhokyou.mHokyouType(i).nHoSetugou_6
                Case 2, 5, 6

                    With dgvHokyouType.Rows(i).Cells(4)
                        .Style.BackColor = Color.FromArgb(192, 192, 192)
                        .Style.ForeColor = Color.FromArgb(128, 128, 128)
                    End With


                Case Else

                    With dgvHokyouType.Rows(i).Cells(4)
                        .Style.BackColor = Color.FromArgb(255, 255, 255)
                        .Style.ForeColor = Color.FromArgb(0, 0, 0)

                    End With
            End Select

        Next

    End Sub

    ''' <summary>
    ''' Check_Setugou runs first. A mismatch keeps the dialog open and leaves mMuhokyou and the INI
    ''' file untouched.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim sMsg As String
        Dim res As Integer

        Check_Setugou()

        If fNotMatch = 1 Then
            sMsg = "補強タイプの整合性が不正です。"
            ' The method ends here with nothing copied or saved; the pink cells Check_Setugou just
            ' painted show which beam rows need another type.
            res = MsgBox(sMsg, MsgBoxStyle.Exclamation, "区分設定")

        Else

            dgvRefresh()
            Make_MuhokyouList()

            Set_HariMuhokyou()


            Dim i As Integer

            ' Everything Save_Muhokyou_Ini writes comes from mMuhokyou, so the combo indices,
            ' pitch factors and type rows must be copied in before the save.
            With mMuhokyou
                .nIndex_D1 = cmbMinD1.SelectedIndex
                .nIndex_D2 = cmbMinD2.SelectedIndex
                .nIndex_D3 = cmbMinD3.SelectedIndex
                .nIndex_D4 = cmbMinD4.SelectedIndex
                .nIndex_D5 = cmbMinD5.SelectedIndex
                .nIndex_D6 = cmbMinD6.SelectedIndex

                .dP_150 = nudP150.Value
                .dP_D = nudP_D.Value

                ' Row 0 is not copied, and nHoSetugou_6 is not recomputed here; it keeps the value
                ' last set by Check_HokyouType or by the INI load.
                For i = 1 To 11
                    .mHokyouType(i).sHoSetugou_6 = dgvHokyouType.Rows(i).Cells(1).Value
                    .mHokyouType(i).sHoType_1 = dgvHokyouType.Rows(i).Cells(2).Value
                    .mHokyouType(i).sHoType_2 = dgvHokyouType.Rows(i).Cells(3).Value
                    .mHokyouType(i).sHoType_3 = dgvHokyouType.Rows(i).Cells(4).Value

                Next

            End With

            Save_Muhokyou_Ini()

            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Cancel does not undo edits the change handlers have already pushed into mMuhokyou; when
    ''' fSetMuhokyou is False it clears fSetFirstMuList instead, so the next Load calls
    ''' Load_Muhokyou_Ini again and refills the grids from the file.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        If mMuhokyou.fSetMuhokyou = False Then
            mMuhokyou.fSetFirstMuList = False
        End If


        Me.Close()

    End Sub

    Private Sub dlgMuhokyou_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        With dgvMuhokyou
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
        End With

        With dgvHokyouType

            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            ' Set on the template before RowCount is assigned, so each row created on the next
            ' line takes this header cell type.
            .RowTemplate.HeaderCell = New dgvRowHeaderCell

            ' Twelve rows map one to one onto mHokyouType(0 to 11); row 0 carries the '－' sign
            ' that Check_Setugou treats as no type, and it is kept hidden.
            .RowCount = 12
            .Rows(0).Cells(0).Value = "－"
            .Rows(0).Visible = False
            .Rows(1).Cells(0).Value = "A"
            .Rows(2).Cells(0).Value = "B"
            .Rows(3).Cells(0).Value = "C"
            .Rows(4).Cells(0).Value = "D"
            .Rows(5).Cells(0).Value = "E"
            .Rows(6).Cells(0).Value = "F"
            .Rows(7).Cells(0).Value = "G"
            .Rows(8).Cells(0).Value = "H"
            .Rows(9).Cells(0).Value = "I"
            .Rows(10).Cells(0).Value = "J"
            .Rows(11).Cells(0).Value = "K"

            .AllowUserToOrderColumns = False

            .AllowUserToAddRows = False

            .TopLeftHeaderCell.Value = "補強タイプ"

            .SelectionMode = DataGridViewSelectionMode.CellSelect

            Dim column As DataGridViewColumn
            ' Sorting would reorder the rows and break the row-index-equals-type-index mapping
            ' that every loop over rows 1 to 11 depends on.
            For Each column In dgvHokyouType.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next


        End With


        ' The INI file is read only until the beam grid has been shown once. Show_dgv_Muhokyou
        ' sets fSetFirstMuList, and later openings reuse mMuhokyou as left by the previous
        ' session.
        If mMuhokyou.fSetFirstMuList = False Then
            Load_Muhokyou_Ini()
        End If


        With mMuhokyou
            ' Stored indices must be valid for each combo's item list, since
            ' ComboBox.SelectedIndex throws ArgumentOutOfRangeException for any value below -1 or
            ' past the last item.
            cmbMinD1.SelectedIndex = .nIndex_D1
            cmbMinD2.SelectedIndex = .nIndex_D2
            cmbMinD3.SelectedIndex = .nIndex_D3
            cmbMinD4.SelectedIndex = .nIndex_D4
            cmbMinD5.SelectedIndex = .nIndex_D5
            cmbMinD6.SelectedIndex = .nIndex_D6

            ' NumericUpDown.Value throws if the stored number lies outside the control's Minimum
            ' and Maximum.
            nudP150.Value = .dP_150
            nudP_D.Value = .dP_D

        End With

        ' Show_dgv_Muhokyou sets fSetFirstMuList to True, so from the second opening on, the INI
        ' read above is skipped and mMuhokyou is shown as the previous session left it.
        Show_dgv_HokyouType()
        Show_dgv_Muhokyou()


        fLoad = 1

    End Sub

    ''' <summary>
    ''' Copies the beam grid back into mMuhokyou.mMuList. The list is 1-based and the grid rows are
    ''' 0-based. Columns are 0 sign, 1 floor, 2 joint text, 3 hidden joint id, 4 type, 5–7 zones
    ''' I–III, and 8 haunch.
    ''' </summary>
    Private Sub Make_MuhokyouList()

        Dim iRow As Short
        Dim nID As Short

        With dgvMuhokyou
            ' The grid row for list entry iRow is iRow - 1; Show_dgv_Muhokyou sets RowCount to nMu
            ' so both sides have the same length.
            For iRow = 1 To mMuhokyou.nMu

                With .Rows(iRow - 1)
                    mMuhokyou.mMuList(iRow).sMuSign = .Cells(0).Value
                    mMuhokyou.mMuList(iRow).sMuFL = .Cells(1).Value
                    mMuhokyou.mMuList(iRow).sMuSetugou_19 = .Cells(2).Value
                    mMuhokyou.mMuList(iRow).ret_Setugou_6 = .Cells(3).Value
                    mMuhokyou.mMuList(iRow).sMuHokyouType_AK = .Cells(4).Value
                    ' Val reads the leading number of the cell text, so "0.25" becomes 0.25 and
                    ' text that is not numeric becomes 0. Cell 5 (zone I) is not read back at all,
                    ' because nR1 is recomputed below from zones II and III.
                    mMuhokyou.mMuList(iRow).nR2 = Val(.Cells(6).Value)
                    mMuhokyou.mMuList(iRow).nR3 = Val(.Cells(7).Value)
                    mMuhokyou.mMuList(iRow).fHanch = .Cells(8).Value

                End With

                nID = mMuhokyou.mMuList(iRow).ret_Setugou_6
                mMuhokyou.mMuList(iRow).nR1 = Calc_R1(nID, iRow)

            Next

        End With

    End Sub
    Private Function Calc_R1(ByVal n As Short, ByVal i As Short) As Double

        Dim retR1 As Double
        Dim nR2 As Double
        Dim nR3 As Double

        With dgvMuhokyou.Rows(i - 1)
            nR2 = Val(.Cells(6).Value)
            nR3 = Val(.Cells(7).Value)
        End With


        Select Case n
            Case 0, 3
                ' Math.Round rounds halves to even, so a result of 12.5 hundredths becomes 0.12,
                ' not 0.13.
                retR1 = System.Math.Round((1 - (nR2 + nR3) * 2) * 100) / 100

            Case 1, 4
                retR1 = System.Math.Round((1 - (nR2 + nR3)) * 100) / 100

            Case 2, 5
                retR1 = System.Math.Round((1 - (nR2 * 2)) * 100) / 100
                nR3 = 0
            Case 6
                retR1 = System.Math.Round((1 - nR2) * 10) / 10
                nR3 = 0

        End Select

        Return retR1

    End Function


    ''' <summary>
    ''' Rebuilds the beam grid from mMuList, which is 1-based, into grid rows 0 to nMu - 1. fLoad
    ''' stays 0 during the writes, so the CellValueChanged events they raise return early, and
    ''' setting fSetFirstMuList at the end stops later Loads from reading the INI file.
    ''' </summary>
    Private Sub Show_dgv_Muhokyou()

        Dim iRow As Integer
        Dim nID As Integer

        fLoad = 0
        With dgvMuhokyou
            .RowCount = mMuhokyou.nMu

            For iRow = 1 To mMuhokyou.nMu

                With mMuhokyou
                    nID = .mHokyouType(.mMuList(iRow).nMuHokyouType).nID_nSign

                End With

                With .Rows(iRow - 1)

                    .Cells(0).Value = mMuhokyou.mMuList(iRow).sMuSign
                    .Cells(1).Value = mMuhokyou.mMuList(iRow).sMuFL
                    .Cells(2).Value = mMuhokyou.mMuList(iRow).sMuSetugou_19
                    .Cells(3).Value = mMuhokyou.mMuList(iRow).ret_Setugou_6

                    If mMuhokyou.fSetFirstMuList = False Then
                        .Cells(4).Value = mMuhokyou.mMuList(iRow).sMuHokyouType_AK
                        .Cells(5).Value = mMuhokyou.mMuList(iRow).nR1
                        .Cells(6).Value = mMuhokyou.mMuList(iRow).nR2
                        .Cells(7).Value = mMuhokyou.mMuList(iRow).nR3
                        .Cells(8).Value = mMuhokyou.mMuList(iRow).fHanch

                    Else

                        .Cells(4).Value = mMuhokyou.mMuList(iRow).sMuHokyouType_AK
                        .Cells(5).Value = mMuhokyou.mMuList(iRow).nR1
                        .Cells(6).Value = mMuhokyou.mMuList(iRow).nR2
                        .Cells(7).Value = mMuhokyou.mMuList(iRow).nR3
                        .Cells(8).Value = mMuhokyou.mMuList(iRow).fHanch
                    End If


                End With

            Next

        End With
        fLoad = 1
        mMuhokyou.fSetFirstMuList = True

    End Sub


    Private Sub Show_dgv_Muhokyou_org()

        Dim iRow As Integer
        Dim nID As Short
        Dim nR2 As Double
        Dim nR3 As Double
        Dim fHanch As Short

        fLoad = 0
        With dgvMuhokyou
            .RowCount = mMuhokyou.nMu

            For iRow = 1 To mMuhokyou.nMu

                With .Rows(iRow - 1)

                    .Cells(0).Value = mMuhokyou.mMuList(iRow).sMuSign
                    .Cells(1).Value = mMuhokyou.mMuList(iRow).sMuFL
                    .Cells(2).Value = mMuhokyou.mMuList(iRow).sMuSetugou_19
                    .Cells(3).Value = mMuhokyou.mMuList(iRow).ret_Setugou_6

                    If mMuhokyou.fSetFirstMuList = False Then
                        nID = mMuhokyou.mMuList(iRow).ret_Setugou_6

                        Select Case nID
                            Case 0, 3
                                .Cells(6).Value = nR2

                                With .Cells(7)
                                    .Value = nR3
                                    .ReadOnly = False
                                    .Style.BackColor = Color.FromArgb(255, 255, 255)
                                    .Style.ForeColor = Color.FromArgb(0, 0, 0)
                                End With

                                .Cells(5).Value = Calc_R1(nID, iRow)

                                With .Cells(8)
                                    .Value = fHanch
                                    .ReadOnly = False
                                    .Style.BackColor = Color.FromArgb(255, 255, 255)
                                End With

                            Case 1, 4
                                .Cells(6).Value = nR2

                                With .Cells(7)
                                    .Value = nR3
                                    .ReadOnly = False
                                    .Style.BackColor = Color.FromArgb(255, 255, 255)
                                    .Style.ForeColor = Color.FromArgb(0, 0, 0)
                                End With
                                .Cells(5).Value = Calc_R1(nID, iRow)

                                With .Cells(8)
                                    .Value = fHanch
                                    .ReadOnly = False
                                    .Style.BackColor = Color.FromArgb(255, 255, 255)

                                End With

                            Case 2, 5
                                .Cells(6).Value = nR2

                                With .Cells(7)
                                    .Value = 0
                                    .ReadOnly = True
                                    .Style.BackColor = Color.FromArgb(192, 192, 192)
                                    .Style.ForeColor = Color.FromArgb(128, 128, 128)
                                End With
                                .Cells(5).Value = Calc_R1(nID, iRow)
                                With .Cells(8)
                                    .Value = fHanch
                                    .ReadOnly = True
                                    .Style.BackColor = Color.FromArgb(192, 192, 192)
                                End With
                            Case 6
                                .Cells(6).Value = nR2

                                With .Cells(7)
                                    .Value = 0
                                    .ReadOnly = True
                                    .Style.BackColor = Color.FromArgb(192, 192, 192)
                                    .Style.ForeColor = Color.FromArgb(128, 128, 128)
                                End With
                                .Cells(5).Value = Calc_R1(nID, iRow)

                                With .Cells(8)
                                    .Value = fHanch
                                    .ReadOnly = False
                                    .Style.BackColor = Color.FromArgb(255, 255, 255)

                                End With


                        End Select

                    Else

                        .Cells(4).Value = mMuhokyou.mMuList(iRow).sMuHokyouType_AK
                        .Cells(5).Value = mMuhokyou.mMuList(iRow).nR1
                        .Cells(6).Value = mMuhokyou.mMuList(iRow).nR2
                        .Cells(7).Value = mMuhokyou.mMuList(iRow).nR3
                        .Cells(8).Value = mMuhokyou.mMuList(iRow).fHanch
                    End If


                End With

            Next

        End With
        fLoad = 1
        mMuhokyou.fSetFirstMuList = True

    End Sub

    ''' <summary>
    ''' Shows type rows 1 to 11 whose fOnOff is 1 and hides the others, then fills columns 1 to 4 of
    ''' every row, hidden ones included, from mHokyouType.
    ''' </summary>
    Private Sub Show_dgv_HokyouType()


        ' Without this, writing the joint column would fire dgvHokyouType_CellValueChanged, and
        ' Check_HokyouType would read rows that are only half filled.
        fLoad = 0
        With dgvHokyouType
            Dim i As Integer


            For i = 1 To 11

                If mMuhokyou.mHokyouType(i).fOnOff = 1 Then
                    .Rows(i).Visible = True
                Else
                    .Rows(i).Visible = False

                End If

                With .Rows(i)

                    .Cells(1).Value = mMuhokyou.mHokyouType(i).sHoSetugou_6
                    .Cells(2).Value = mMuhokyou.mHokyouType(i).sHoType_1
                    .Cells(3).Value = mMuhokyou.mHokyouType(i).sHoType_2
                    .Cells(4).Value = mMuhokyou.mHokyouType(i).sHoType_3
                End With

            Next

        End With
        ' fLoad ends as 1 even if it was 0 on entry, so the handlers are live again after any
        ' call.
        fLoad = 1

    End Sub

    ''' <summary>
    ''' Reads keys TYPE_- and TYPE_A to TYPE_K from section M_KUBUN. Each key holds a '|'-separated
    ''' record: sign, id, joint text, joint kind, three zone texts and an on/off flag, followed by
    ''' four empty fields. A missing key falls back to the default record shown, in which only '－'
    ''' and A start switched on. The combo indices and the two pitch factors are read at the end.
    ''' </summary>
    Private Sub Load_Muhokyou_Ini()

        Dim length As Integer
        ' GetPrivateProfileString copies at most the buffer's capacity, so a stored value longer
        ' than 1023 characters is cut short.
        Dim s As System.Text.StringBuilder = New System.Text.StringBuilder(1024)
        Dim cut As String
        Dim sSigns() As String

        With mMuhokyou

            length = GetPrivateProfileString("M_KUBUN", "TYPE_-", "－|0|大梁/剛-剛|0|無補強|補強|不可|1||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            ' A stored record with fewer than eight fields makes sSigns(7) throw
            ' IndexOutOfRangeException, and fields past the eighth are ignored.
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(0)
                .sSign = sSigns(0)
                ' Val turns the numeric fields into numbers; text that is not numeric becomes 0.
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With
            length = GetPrivateProfileString("M_KUBUN", "TYPE_A", "A|1|大梁/剛-剛|0|無補強|補強|不可|1||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(1)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With

            length = GetPrivateProfileString("M_KUBUN", "TYPE_B", "B|2|大梁/剛-剛|0|無補強|補強|不可|0||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(2)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With

            length = GetPrivateProfileString("M_KUBUN", "TYPE_C", "C|3|大梁/剛-剛|0|無補強|補強|不可|0||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(3)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With

            length = GetPrivateProfileString("M_KUBUN", "TYPE_D", "D|4|大梁/剛-剛|0|無補強|補強|不可|0||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(4)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With

            length = GetPrivateProfileString("M_KUBUN", "TYPE_E", "E|5|大梁/剛-剛|0|無補強|補強|不可|0||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(5)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With


            length = GetPrivateProfileString("M_KUBUN", "TYPE_F", "F|6|大梁/剛-剛|0|無補強|補強|不可|0||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(6)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With

            length = GetPrivateProfileString("M_KUBUN", "TYPE_G", "G|7|大梁/剛-剛|0|無補強|補強|不可|0||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(7)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With

            length = GetPrivateProfileString("M_KUBUN", "TYPE_H", "H|8|大梁/剛-剛|0|無補強|補強|不可|0||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(8)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With


            length = GetPrivateProfileString("M_KUBUN", "TYPE_I", "I|9|大梁/剛-剛|0|無補強|補強|不可|0||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(9)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With

            length = GetPrivateProfileString("M_KUBUN", "TYPE_J", "J|10|大梁/剛-剛|0|無補強|補強|不可|0||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(10)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With

            length = GetPrivateProfileString("M_KUBUN", "TYPE_K", "K|11|大梁/剛-剛|0|無補強|補強|不可|0||||", s, s.Capacity, sInifileName)
            cut = s.ToString()
            sSigns = cut.Split("|".ToCharArray())
            With .mHokyouType(11)
                .sSign = sSigns(0)
                .nID_nSign = Val(sSigns(1))
                .sHoSetugou_6 = sSigns(2)
                .nHoSetugou_6 = Val(sSigns(3))
                .sHoType_1 = sSigns(4)
                .sHoType_2 = sSigns(5)
                .sHoType_3 = sSigns(6)
                .fOnOff = Val(sSigns(7))
            End With

            ' These defaults (0, 1, 2, 3, 5, 10) are the values btnDef_Click sets, so a missing
            ' key gives the same selection as the default button.
            .nIndex_D1 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D1", 0, sInifileName)
            .nIndex_D2 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D2", 1, sInifileName)
            .nIndex_D3 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D3", 2, sInifileName)
            .nIndex_D4 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D4", 3, sInifileName)
            .nIndex_D5 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D5", 5, sInifileName)
            .nIndex_D6 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D6", 10, sInifileName)

            ' The defaults 1.5 and 1.0 likewise match btnDef_Click.
            .dP_150 = GetPrivateProfileDbl("M_KUBUN", "P150", 1.5, sInifileName)
            .dP_D = GetPrivateProfileDbl("M_KUBUN", "PD", 1.0, sInifileName)

        End With


    End Sub
    ''' <summary>
    ''' Writes the same record layout Load_Muhokyou_Ini parses, with the sign and id fixed by key
    ''' and the four empty trailing fields appended. A '|' typed inside a zone or joint text would
    ''' become an extra field on the next load and shift the fields after it.
    ''' </summary>
    Private Sub Save_Muhokyou_Ini()


        Dim length As Integer
        Dim sKey As String
        Dim sValue As String

        With mMuhokyou
            With .mHokyouType(0)

                sKey = "TYPE_-"
                ' The '－' and A records store their on/off field as 1 whatever fOnOff holds;
                ' btnDel_Click never switches A off because its search stops at row 2.
                sValue = "－|0|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|1"
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With


            With .mHokyouType(1)

                sKey = "TYPE_A"
                sValue = "A|1|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|1"
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With

            With .mHokyouType(2)

                sKey = "TYPE_B"
                ' From B onward the record stores the current fOnOff, so types added or removed
                ' with btnAdd or btnDel keep that state across sessions.
                sValue = "B|2|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With

            With .mHokyouType(3)

                sKey = "TYPE_C"
                sValue = "C|3|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With

            With .mHokyouType(4)

                sKey = "TYPE_D"
                sValue = "D|4|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With

            With .mHokyouType(5)

                sKey = "TYPE_E"
                sValue = "E|5|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With


            With .mHokyouType(6)

                sKey = "TYPE_F"
                sValue = "F|6|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With

            With .mHokyouType(7)

                sKey = "TYPE_G"
                sValue = "G|7|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With


            With .mHokyouType(8)

                sKey = "TYPE_H"
                sValue = "H|8|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With

            With .mHokyouType(9)

                sKey = "TYPE_I"
                sValue = "I|9|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With

            With .mHokyouType(10)

                sKey = "TYPE_J"
                sValue = "J|10|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With

            With .mHokyouType(11)

                sKey = "TYPE_K"
                sValue = "K|11|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                sValue = sValue & "||||"

                length = WritePrivateProfileString("M_KUBUN", sKey, sValue, sInifileName)

            End With

            ' The indices are the combo SelectedIndex values copied in OK_Button_Click;
            ' Load_Muhokyou_Ini reads them back with GetPrivateProfileInt.
            length = WritePrivateProfileString("M_KUBUN", "IDXMIN_D1", .nIndex_D1, sInifileName)
            length = WritePrivateProfileString("M_KUBUN", "IDXMIN_D2", .nIndex_D2, sInifileName)
            length = WritePrivateProfileString("M_KUBUN", "IDXMIN_D3", .nIndex_D3, sInifileName)
            length = WritePrivateProfileString("M_KUBUN", "IDXMIN_D4", .nIndex_D4, sInifileName)
            length = WritePrivateProfileString("M_KUBUN", "IDXMIN_D5", .nIndex_D5, sInifileName)
            length = WritePrivateProfileString("M_KUBUN", "IDXMIN_D6", .nIndex_D6, sInifileName)

            length = WritePrivateProfileString("M_KUBUN", "P150", .dP_150, sInifileName)
            length = WritePrivateProfileString("M_KUBUN", "PD", .dP_D, sInifileName)


        End With
    End Sub

    Private Sub cmbMinD6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMinD6.SelectedIndexChanged

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        dgvRefresh()

    End Sub

    Private Sub dgvRefresh()

        If fLoad = 1 Then
            Make_MuhokyouList()
            Show_dgv_Muhokyou()

        End If

    End Sub

    ''' <summary>
    ''' Opens the type sign drop-down on a single click, the same way dgvHokyouType_CellClick does
    ''' for the joint column.
    ''' </summary>
    Private Sub dgvMuhokyou_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMuhokyou.CellClick

        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        If (dgv.Columns(e.ColumnIndex).Name = "clmHokyouType" And TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn) Then

            SendKeys.SendWait("{F4}")

        End If

    End Sub

    Private Sub dgvMuhokyou_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMuhokyou.CellContentClick

    End Sub
    Private Sub dgvMuhokyou_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMuhokyou.CellEnter

    End Sub

    ''' <summary>
    ''' Entering any of the four combo columns opens its list. SendKeys.Send queues the key and
    ''' returns, unlike SendWait in the click handlers, which waits for it to be processed.
    ''' </summary>
    Private Sub dgvHokyouType_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHokyouType.CellEnter

        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        Select Case dgv.Columns(e.ColumnIndex).Name
            Case "clmHoSetugou", "clmHoZone1", "clmHoZone2", "clmHoZone3"
                If TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then
                    SendKeys.Send("{F4}")
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Compares each mMuList entry's joint id ret_Setugou_6 with the joint kind of the type named
    ''' by its sign. A mismatch sets the entry's flag and the form's fNotMatch and paints the type
    ''' cell (column 4) pink; a match or the '－' sign resets it to white. Signs are read from
    ''' mMuList, not the grid, so callers refresh mMuList first when the beam grid has changed.
    ''' Example: a beam with joint id 2 given type B whose nHoSetugou_6 is 1 turns pink and blocks
    ''' OK.
    ''' </summary>
    Private Sub Check_Setugou()
        Dim j As Integer
        Dim n2 As Integer

        fNotMatch = 0

        With mMuhokyou


            ' Grid row j - 1 is painted for list entry j, so the grid must have at least nMu rows,
            ' which Show_dgv_Muhokyou ensures.
            For j = 1 To .nMu
                With mMuhokyou.mMuList(j)
                    Select Case .sMuHokyouType_AK

                        Case "－"
                            .fNotMatch = 0
                            dgvMuhokyou.Rows(j - 1).Cells(4).Style.BackColor = Color.FromArgb(255, 255, 255)

                        Case Else
                            ' A sign that matches no switched-on type gives -1, so unless the
                            ' joint id is itself -1 the row is flagged; beams still using a type
                            ' removed by btnDel turn pink this way.
                            n2 = Is_Setugou(.sMuHokyouType_AK)
                            If .ret_Setugou_6 <> n2 Then
                                .fNotMatch = 1
                                fNotMatch = 1
                                dgvMuhokyou.Rows(j - 1).Cells(4).Style.BackColor = Color.FromArgb(255, 128, 128)

                            Else
                                .fNotMatch = 0
                                dgvMuhokyou.Rows(j - 1).Cells(4).Style.BackColor = Color.FromArgb(255, 255, 255)

                            End If

                    End Select
                End With

            Next

        End With


    End Sub


    ''' <summary>
    ''' Searches types 1 to 11 that are switched on and returns the nHoSetugou_6 of the first whose
    ''' sign equals str, or -1 when none does. Row 0 ('－') is not searched.
    ''' </summary>
    Private Function Is_Setugou(ByVal str As String) As Integer

        Dim i As Integer
        Dim fFind As Integer
        Dim retID As Integer

        retID = -1

        With mMuhokyou
            For i = 1 To 11

                With .mHokyouType(i)

                    If .fOnOff = 1 Then
                        If .sSign = str Then
                            fFind = 1
                            retID = .nHoSetugou_6
                            Exit For

                        End If

                    End If


                End With

            Next
        End With

        Return retID

    End Function

    ''' <summary>
    ''' A change in the joint column first re-reads the whole type table, which recomputes
    ''' nHoSetugou_6 and the column 4 colours, and then rechecks every beam against the new kinds.
    ''' </summary>
    Private Sub dgvHokyouType_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHokyouType.CellValueChanged

        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        ' Stops the handler from acting on cells written while the grids are being filled.
        If fLoad <> 1 Then
            Exit Sub
        End If

        If (dgv.Columns(e.ColumnIndex).Name = "clmHoSetugou" And TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn) Then

            Check_HokyouType()

            Check_Setugou()

        End If

    End Sub

    Private Sub Set_HoType()
    End Sub

    Private Sub Set_HoType_List()

        Dim iRow As Integer
        Dim nID As Integer
        Dim nType As Integer
        Dim fFind As Integer


        With mMuhokyou
            For nType = 1 To 11
                fFind = 0
                With .mHokyouType(nType)
                    If .fOnOff = 1 Then
                        nID = .nID_nSign

                        fFind = 1
                    End If

                End With


                If fFind = 1 Then
                    For iRow = 1 To .nMu
                        With .mMuList(iRow)
                            If .nMuHokyouType = nID Then

                            End If
                        End With
                    Next
                End If
            Next

        End With

    End Sub

    Private Sub dgvMuhokyou_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMuhokyou.CellValueChanged
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        If fLoad <> 1 Then
            Exit Sub
        End If


        ' A type sign change runs dgvRefresh first because Check_Setugou reads signs from mMuList,
        ' which only Make_MuhokyouList updates from the grid.
        If (dgv.Columns(e.ColumnIndex).Name = "clmHokyouType" And TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn) Then

            ' dgvRefresh ends in Show_dgv_Muhokyou, which holds fLoad at 0 while it rewrites
            ' cells, so the CellValueChanged events those writes raise return at the guard above
            ' instead of recursing.
            dgvRefresh()

            Check_HokyouType()

            Check_Setugou()

        ElseIf dgv.Columns(e.ColumnIndex).Name = "Zone2" Or dgv.Columns(e.ColumnIndex).Name = "Zone3" Then
            ' A zone II or III edit only needs the redraw, which recomputes zone I; no consistency
            ' check runs for it.
            dgvRefresh()

        End If

    End Sub

    Private Sub dgvMuhokyou_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMuhokyou.CurrentCellChanged

    End Sub

    Private Sub dgvHokyouType_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHokyouType.CellContentClick

    End Sub


    Private Sub dgvHokyouType_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgvHokyouType.Paint
    End Sub

    Private Sub dgvHokyouType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvHokyouType.LostFocus
    End Sub

    Private Sub Label18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label18.Click

    End Sub

    ''' <summary>
    ''' Resets only the combo boxes and numeric boxes, to the same values Load_Muhokyou_Ini falls
    ''' back to. Type rows and the beam grid are untouched, and nothing reaches mMuhokyou or the
    ''' file until OK.
    ''' </summary>
    Private Sub btnDef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDef.Click

        cmbMinD1.SelectedIndex = 0
        cmbMinD2.SelectedIndex = 1
        cmbMinD3.SelectedIndex = 2
        cmbMinD4.SelectedIndex = 3
        cmbMinD5.SelectedIndex = 5
        cmbMinD6.SelectedIndex = 10

        nudP150.Value = 1.5
        nudP_D.Value = 1

    End Sub

    ''' <summary>
    ''' Opens dlg123 modally with this form as its owner; nothing on this form is read or changed
    ''' afterwards.
    ''' </summary>
    Private Sub btn123_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn123.Click
        Dim dlg As dlg123


        dlg = New dlg123
        dlg.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Switches on the lowest-numbered type that is off and shows its row; if all eleven are on,
    ''' nothing changes. Check_HokyouType runs before Show_dgv_HokyouType so edits still in the grid
    ''' are copied into mHokyouType before the grid is refilled from it.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim i As Integer
        Dim s As Integer

        With mMuhokyou

            For i = 1 To 11
                If .mHokyouType(i).fOnOff = 0 Then
                    .mHokyouType(i).fOnOff = 1
                    dgvHokyouType.Rows(i).Visible = True
                    s = 1

                    Exit For
                End If
            Next

        End With


        ' During Load, fLoad is 0 and the grids are not yet consistent, so the refresh and check
        ' are skipped.
        If fLoad = 1 Then
            Check_HokyouType()
            Show_dgv_HokyouType()
            Check_Setugou()
        End If


    End Sub

    ''' <summary>
    ''' Switches off the highest-numbered type that is on, searching from K down to B, so A is never
    ''' switched off here. The removed type's fields stay in mHokyouType and come back if
    ''' btnAdd_Click switches it on again.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Dim i As Integer
        Dim s As String
        Dim ID As Integer

        s = ""

        With mMuhokyou

            For i = 11 To 2 Step -1
                If .mHokyouType(i).fOnOff = 1 Then

                    .mHokyouType(i).fOnOff = 0
                    dgvHokyouType.Rows(i).Visible = False
                    ID = 1
                    s = .mHokyouType(i).sSign
                    Exit For
                End If
            Next

        End With

        If fLoad = 1 Then
            Check_HokyouType()
            Show_dgv_HokyouType()
            Check_Setugou()
        End If
    End Sub

    Private Sub Check_Tekigou()
        Dim i As Integer

        Dim s As String
        Dim sH As String
        Dim s2 As String
        Dim n As Integer

        With dgvMuhokyou
            For i = 0 To .RowCount - 1

                s2 = .Rows(i).Cells(4).Value '補強タイプ記号
                sH = .Rows(i).Cells(2).Value

                If s2 = "－" Then
                    .Rows(i).Cells(4).Style.BackColor = Color.FromArgb(255, 255, 255)
                Else
                    n = Num_AK(s2)

                    s = dgvHokyouType.Rows(n).Cells(1).Value

                End If
            Next i

        End With
    End Sub
    Private Function Check_S1_S2(ByVal S1 As String, ByVal S2 As String) As Integer

    End Function

    ''' <summary>
    ''' Maps sign letters A to K onto type rows 1 to 11; any other text, '－' included, gives 0, the
    ''' hidden row.
    ''' </summary>
    Private Function Num_AK(ByVal str As String) As Integer

        Dim n As Integer

        Select Case str
            Case "A"
                n = 1
            Case "B"
                n = 2
            Case "C"
                n = 3
            Case "D"
                n = 4
            Case "E"
                n = 5
            Case "F"
                n = 6
            Case "G"
                n = 7
            Case "H"
                n = 8
            Case "I"

                n = 9
            Case "J"

                n = 10
            Case "K"

                n = 11

        End Select

        Return n

    End Function

    ''' <summary>
    ''' Runs the consistency check on demand, painting the beam rows without committing anything.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Check_Setugou()
    End Sub

    Private Sub dgvMuhokyou_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMuhokyou.VisibleChanged


    End Sub

    ''' <summary>
    ''' Handling this event keeps DataGridView from showing its default error dialog, for example
    ''' when a combo cell holds a value that is not among its column's items.
    ''' </summary>
    Private Sub dgvHokyouType_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvHokyouType.DataError
        e.Cancel = False

    End Sub
End Class
