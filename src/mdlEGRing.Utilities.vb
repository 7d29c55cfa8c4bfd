' Supplies shared helpers for the mdlEGRing module. LoadForceTables fills the module-level mDefF
' arrays from two profile files, and Get_DNS and Get_Katasiki turn a type string into a 1–39 index
' in the range those arrays are filled. The Round_* functions, Check_D_OK and Get_Fillet_Size
' convert values for calculation, with Get_Fillet_Size looking sizes up in two data files and
' falling back to a thickness table. Check_Login sets mMuhokyou.fLogin from a check call chosen by
' process bitness, and Do_Logout clears it and blanks a registry value. Draw_String,
' Draw_RotaString and RotateAt place text around an anchor point on a Graphics using a 1–9 keypad
' code.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Partial Module mdlEGRing
    ''' <summary>
    ''' Holds two parallel groups of four arrays, one group per profile file read by
    ''' LoadForceTables; in each group, entries at the same index belong to the same type, and
    ''' element 0 is never filled by that loader.
    ''' </summary>
    Public Structure typeDEFF
        Dim F_DefF() As Double 'リングＤ０
        Dim ForceN1() As Double 'リング付属数１（溶射広＆バーリング穴数）
        Dim ForceN2() As Double 'リング付属数２
        Dim F_OutSize() As Double 'リング外郭・幅・ピッチ
        Dim F235_DefF() As Double 'リングＤ０
        Dim Force235N1() As Double 'リング付属数１（溶射広＆バーリング穴数）
        Dim Force235N2() As Double 'リング付属数２
        Dim F235_OutSize() As Double 'リング外郭・幅・ピッチ

        ''' <summary>
        ''' Sizes every array to 33 elements (0–32); LoadForceTables re-sizes them to 40 itself, so
        ''' indexes above 32 are only valid after that call.
        ''' </summary>
        Sub Initialize()
            ReDim F_DefF(32)
            ReDim ForceN1(32)
            ReDim ForceN2(32)
            ReDim F_OutSize(32)
            ReDim F235_DefF(32)
            ReDim Force235N1(32)
            ReDim Force235N2(32)
            ReDim F235_OutSize(32)
        End Sub
    End Structure
    Public Structure typeRYOIKI
        Dim n As Short
        ''' <summary>
        ''' VBFixedArray(5) means six elements, 0 to 5; Initialize must run before mR is used.
        ''' </summary>
        <VBFixedArray(5)> Dim mR() As typeAD

        Sub Initialize()
            ReDim mR(5)
        End Sub
    End Structure
    Public Structure OK_OneZone
        Dim dzh1 As Double
        Dim dzh2 As Double
        Dim dLength As Double
        Dim fSelect As Integer
    End Structure
    ''' <summary>
    ''' Both structures use 32-bit Integer fields in the same order as the Win32 POINT and RECT
    ''' layouts.
    ''' </summary>
    Public Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure
    Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure
    ''' <summary>
    ''' Resizes all eight arrays of mDefF to 40 elements, discarding earlier contents, then fills
    ''' indexes 1–39 from key "&lt;sKatasiki(i)&gt;_W" in section DATA of each of two profile files;
    ''' sKatasiki and both file names must be set first.
    ''' </summary>
    Sub LoadForceTables()
        Dim i As Short
        Dim i_result As Integer
        Dim mStringBuilder As New System.Text.StringBuilder
        Dim s1 As String
        Dim s2() As String

        With mDefF
            ReDim .F_DefF(39)
            ReDim .ForceN1(39)
            ReDim .ForceN2(39)
            ReDim .F_OutSize(39)
            ReDim .F235_DefF(39)
            ReDim .Force235N1(39)
            ReDim .Force235N2(39)
            ReDim .F235_OutSize(39)

            ' A key missing from the file yields the default "0|0|0|0", so that type's four values
            ' become 0; a stored value with fewer than four pipe-separated fields makes s2(3)
            ' throw.
            For i = 1 To 39
                'EGリング300
                i_result = GetPrivateProfileString("DATA", sKatasiki(i) & "_W", "0|0|0|0", mStringBuilder, mStringBuilder.Capacity, sEG_RING300_Name)
                s1 = mStringBuilder.ToString
                '  個数１　|　個数２　|　リング幅　|　D0
                s2 = s1.Split(CChar("|"))
                ' Val turns each field into a number, giving 0 for text that does not start with
                ' one, e.g. "12|3|45.5|0.2" gives ForceN1 12, ForceN2 3, F_OutSize 45.5 and F_DefF
                ' 0.2.
                .ForceN1(i) = Val(s2(0))
                .ForceN2(i) = Val(s2(1))
                .F_OutSize(i) = Val(s2(2))
                .F_DefF(i) = Val(s2(3))
            Next

            ' Same field order as the first loop, but stored in the 235-named arrays from the
            ' second file, so both groups share index meaning.
            For i = 1 To 39
                'EGリング400,300
                i_result = GetPrivateProfileString("DATA", sKatasiki(i) & "_W", "0|0|0|0", mStringBuilder, mStringBuilder.Capacity, sEG_RING400300_Name)
                s1 = mStringBuilder.ToString
                '  個数１　|　個数２　|　リング幅　|　D0
                s2 = s1.Split(CChar("|"))
                .Force235N1(i) = Val(s2(0))
                .Force235N2(i) = Val(s2(1))
                .F235_OutSize(i) = Val(s2(2))
                .F235_DefF(i) = Val(s2(3))
            Next
        End With
    End Sub
    ''' <summary>
    ''' Sizes 100–300 take three slots each in E, N, S order and 350–600 take two in N, S order,
    ''' e.g. "150ZN" gives 8 and "400ZS" gives 31; matching is exact and case-sensitive.
    ''' </summary>
    Function Get_DNS(ByVal sType As String) As Short
        Select Case sType
            Case "100ZE" : Get_DNS = 1
            Case "100ZN" : Get_DNS = 2
            Case "100ZS" : Get_DNS = 3

            Case "125ZE" : Get_DNS = 4
            Case "125ZN" : Get_DNS = 5
            Case "125ZS" : Get_DNS = 6

            Case "150ZE" : Get_DNS = 7
            Case "150ZN" : Get_DNS = 8
            Case "150ZS" : Get_DNS = 9

            Case "175ZE" : Get_DNS = 10
            Case "175ZN" : Get_DNS = 11
            Case "175ZS" : Get_DNS = 12

            Case "200ZE" : Get_DNS = 13
            Case "200ZN" : Get_DNS = 14
            Case "200ZS" : Get_DNS = 15

            Case "225ZE" : Get_DNS = 16
            Case "225ZN" : Get_DNS = 17
            Case "225ZS" : Get_DNS = 18

            Case "250ZE" : Get_DNS = 19
            Case "250ZN" : Get_DNS = 20
            Case "250ZS" : Get_DNS = 21

            Case "275ZE" : Get_DNS = 22
            Case "275ZN" : Get_DNS = 23
            Case "275ZS" : Get_DNS = 24

            Case "300ZE" : Get_DNS = 25
            Case "300ZN" : Get_DNS = 26
            Case "300ZS" : Get_DNS = 27

            Case "350ZN" : Get_DNS = 28
            Case "350ZS" : Get_DNS = 29


            Case "400ZN" : Get_DNS = 30
            Case "400ZS" : Get_DNS = 31
                Return Get_DNS

            Case "450ZN" : Get_DNS = 32
            Case "450ZS" : Get_DNS = 33
                Return Get_DNS

            Case "500ZN" : Get_DNS = 34
            Case "500ZS" : Get_DNS = 35
                Return Get_DNS

            Case "550ZN" : Get_DNS = 36
            Case "550ZS" : Get_DNS = 37

            Case "600ZN" : Get_DNS = 38
            Case "600ZS" : Get_DNS = 39

            ' Any code not listed, including an empty string, falls back to 1, the slot of
            ' "100ZE".
            Case Else
                Return 1
        End Select

    End Function
    ''' <summary>
    ''' Each Round_* helper scales by a power of ten, rounds halves away from zero and scales back:
    ''' Round_6mm keeps five decimals, Round_3mm two, Round_2mm one, Round_1mm none, Round_2M four
    ''' and Round_1M three, e.g. Round_2mm(0.25) rounds 2.5 to 3, giving 0.3, and Round_1mm(-2.5)
    ''' gives -3.
    ''' </summary>
    Function Round_6mm(ByVal n As Double) As Double

        Round_6mm = Math.Round(n * 100000, MidpointRounding.AwayFromZero) / 100000
    End Function
    Function Round_3mm(ByVal n As Double) As Double

        Round_3mm = Math.Round(n * 100, MidpointRounding.AwayFromZero) / 100
    End Function
    Function Round_2mm(ByVal n As Double) As Double

        Round_2mm = Math.Round(n * 10, MidpointRounding.AwayFromZero) / 10
    End Function
    Function Round_1mm(ByVal n As Double) As Double

        Round_1mm = Math.Round(n * 1, MidpointRounding.AwayFromZero) / 1
    End Function
    Function Round_2M(ByVal n As Double) As Double

        Round_2M = Math.Round(n * 10000, MidpointRounding.AwayFromZero) / 10000
    End Function
    Function Round_1M(ByVal n As Double) As Double

        Round_1M = Math.Round(n * 1000, MidpointRounding.AwayFromZero) / 1000
    End Function
    Sub Copy_mRing(ByRef mRing1 As typeR, ByVal mRing2 As typeR)

        mRing1 = mRing2
    End Sub
    ''' <summary>
    ''' Returns 2 for any d when isToku is 1; otherwise d×1000 is compared as text with the listed
    ''' sizes, so only an exact printed value matches: 0.125 gives "125", while 0.1251 matches no
    ''' entry and returns 0.
    ''' </summary>
    Function Check_D_OK(ByVal d As Double, ByVal isToku As Short) As Short
        'D0 から Liner品種を探す

        If isToku = 1 Then
            Check_D_OK = 2
        Else
            Select Case CStr(d * 1000)
                Case "100", "125", "150", "175", "200", "225", "250", "275", "300", "350", "400", "450", "500", "550", "600", "650", "700", "750"

                    ' For a listed size the result is -1 when it exceeds mTeki.dd_600 and 1
                    ' otherwise, so it depends on that setting at call time.
                    If 750 < (d * 1000) Then
                        Check_D_OK = -2

                    ElseIf mTeki.dd_600 < (d * 1000) Then
                        Check_D_OK = -1
                    Else
                        Check_D_OK = 1
                    End If
                Case Else
                    Check_D_OK = 0
            End Select
        End If

    End Function
    ''' <summary>
    ''' Steps the thickness difference up to a table value with each bound inclusive, e.g. 9 gives
    ''' 8, 15 gives 13, anything above 40 gives 27, and zero or negative input gives 6.
    ''' </summary>
    Function Get_Fillet_t(ByVal ttw As Double) As Double
        '母材の差厚から加工部板厚を求める
        If ttw <= 6 Then
            Get_Fillet_t = 6
        ElseIf ttw <= 9 Then
            Get_Fillet_t = 8
        ElseIf ttw <= 12 Then
            Get_Fillet_t = 10
        ElseIf ttw <= 14 Then
            Get_Fillet_t = 11
        ElseIf ttw <= 16 Then
            Get_Fillet_t = 13
        ElseIf ttw <= 19 Then
            Get_Fillet_t = 13
        ElseIf ttw <= 22 Then
            Get_Fillet_t = 14
        ElseIf ttw <= 25 Then
            Get_Fillet_t = 16
        ElseIf ttw <= 28 Then
            Get_Fillet_t = 17
        ElseIf ttw <= 32 Then
            Get_Fillet_t = 20
        ElseIf ttw <= 36 Then
            Get_Fillet_t = 22
        ElseIf ttw <= 40 Then
            Get_Fillet_t = 24
        ElseIf ttw <= 45 Then
            Get_Fillet_t = 27
        Else
            Get_Fillet_t = 27
        End If

    End Function
    ''' <summary>
    ''' Takes the larger of the values found for tsSize in the two files, so a real value from
    ''' either file wins over the other's -1 not-found result.
    ''' </summary>
    Function Get_Fillet_Size(ByVal tsSize As String) As Double
        Dim n1 As Double
        Dim n2 As Double
        Dim s1() As String
        Dim di As Double


        n1 = Get_Fillet_edb(sJIS_H2_Name, tsSize)
        n2 = Get_Fillet_edb(sOM_H2_Name, tsSize)
        If n1 > n2 Then
            Get_Fillet_Size = n1
        Else
            Get_Fillet_Size = n2
        End If
        ' -1 remains only when neither file has the size; the thickness is then parsed from the
        ' "x"-separated text: "R1/2▲8000 - 200 x 13" splits into two pieces, Val(" 13") is 13 and
        ' Get_Fillet_t(13) returns 11, while text with no "x" gives Val 0 and so 6.
        If Get_Fillet_Size = -1 Then
            '   R1/2▲8000 - 200 x 13
            s1 = tsSize.Split(CChar("x"))
            di = Val(s1(Math.Min(2, s1.Length - 1)))
            Get_Fillet_Size = Get_Fillet_t(di)
        End If

    End Function
    ''' <summary>
    ''' Reads a Shift-JIS text file line by line and returns field 1 of the first line after
    ''' "[DATA]" containing tsSize, or -1 when there is no "[DATA]" line or no match; a missing file
    ''' makes the FileStream constructor throw.
    ''' </summary>
    Function Get_Fillet_edb(ByVal tedbFilename As String, ByVal tsSize As String) As Double
        Dim fs As System.IO.FileStream
        Dim sr As System.IO.StreamReader
        Dim cData(2) As Char
        Dim sArray() As String

        fs = New System.IO.FileStream(tedbFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
        sr = New System.IO.StreamReader(fs, System.Text.Encoding.GetEncoding("shift-jis"))

        Get_Fillet_edb = -1

        '[カラー]|2|10
        ' 作業|9|

        Dim sLine As String
        Dim s1() As String
        Dim nFlag As Short

        nFlag = -1

        sLine = sr.ReadLine
        ' In VB, Nothing = "" is True, so the loop ends at end of file and also at the first blank
        ' line; lines after a blank line are never searched.
        Do Until sLine = ""
            s1 = Split(sLine, ",")
            ' nFlag is -1 until the "[DATA]" header, 0 while searching the lines after it, and 1
            ' once a match is taken.
            If nFlag = -1 Then
                If sLine = "[DATA]" Then nFlag = 0
            ElseIf nFlag = 0 Then

                ' Matching is by substring, so a size text also matches a longer line containing
                ' it, and the first such line in file order wins.
                If 0 <= sLine.IndexOf(tsSize) Then
                    '[DATA]
                    '54  |2100|4178|350|900|301|4930|1959|700|1700|1700|700|2700|-1|0|0
                    sArray = sLine.Split(CType("|", Char))
                    ' e.g. "54  |2100|4178|..." splits on "|" and Val of field 1 gives 2100.
                    Get_Fillet_edb = Val(sArray(1))
                    nFlag = 1
                    Exit Do
                End If
            End If
            sLine = sr.ReadLine
        Loop

        If nFlag <> -1 Then
            If nFlag = 0 Then
                'データがない
            ElseIf nFlag = 1 Then
                'データある。
            End If
        Else
            'ファイルがない
        End If
        sr.Close()
        fs.Close()

    End Function
    ''' <summary>
    ''' Compares doubles exactly with no tolerance, so values differing only by floating-point
    ''' rounding, such as 0.1 + 0.2 and 0.3, are marked "★".
    ''' </summary>
    Function Check_Eq(ByVal a As Double, ByVal b As Double) As String
        '等しければ""、そうでなければ"★"を返す

        If a = b Then
            Check_Eq = ""
        Else
            Check_Eq = "★"
        End If

    End Function
    ''' <summary>
    ''' Returns the text before the first "-", e.g. "R1-200" gives "R1"; a string with no hyphen, or
    ''' one starting with "-", is returned whole.
    ''' </summary>
    Function Get_Sign(ByVal s1 As String) As String
        Dim n As Short

        n = s1.IndexOf("-")
        If n > 0 Then
            Get_Sign = s1.Substring(0, n)
        Else
            Get_Sign = s1
        End If
    End Function
    ''' <summary>
    ''' Picks the 32- or 64-bit check call by IntPtr.Size and stores its result in mMuhokyou.fLogin;
    ''' for any other size fLogin keeps its previous value.
    ''' </summary>
    Function Check_Login() As Integer
        With mMuhokyou
            If IntPtr.Size = 4 Then
                .fLogin = pivoCryptCheck_CU(sLoginSection, "EG")
            ElseIf IntPtr.Size = 8 Then
                .fLogin = pivoCryptCheck_CU64(sLoginSection, "EG")
            End If
            ' For any result other than 1 or 0, SerialNumber is read from
            ' HKCU\Software\<sLoginSection>, defaulting to "" when the value is absent.
            If .fLogin <> 1 And .fLogin <> 0 Then

                'シリアルナンバー取得
                Dim hKy As RegistryKey
                hKy = Registry.CurrentUser.OpenSubKey("Software\" & sLoginSection, False)
                .sSerialNumber = DirectCast(hKy.GetValue("SerialNumber", ""), String)
                hKy.Close()
            End If
        End With
        Check_Login = mMuhokyou.fLogin
    End Function
    ''' <summary>
    ''' Places sStr so (x, y) sits at one of nine spots around its measured box: codes 1–3 put the
    ''' text above the point, 4–6 centre it vertically, 7–9 put it below; codes 1, 4, 7 start it at
    ''' x, 2, 5, 8 centre it and 3, 6, 9 end it at x.
    ''' </summary>
    Public Sub Draw_String(ByVal g As Graphics, ByVal fnt As Font, ByVal tBrushes As Brush, ByVal x As Single, ByVal y As Single, ByVal sStr As String, ByVal nOrigin As Integer)

        '1 ２ ３
        '４ ５ ６
        '７ ８ ９
        Dim oX As Single
        Dim oY As Single
        Dim sfPenString As New System.Drawing.StringFormat
        ' A layout width of 1000 means wider text is measured as wrapped; W and H from this size
        ' drive every offset below.
        Dim SF As SizeF = g.MeasureString(sStr, fnt, 1000, sfPenString)
        Dim lx, ly, W, H As Single

        W = SF.Width
        H = SF.Height
        Select Case nOrigin
            Case 1
                oX = x
                oY = y - H
                lx = x + W / 2
                ly = y - H / 2
            Case 2
                oX = x - W / 2
                oY = y - H
                lx = x
                ly = y - H / 2
            Case 3
                oX = x - W
                oY = y - H
                lx = x - W / 2
                ly = y - H / 2
            Case 4
                oX = x
                oY = y - H / 2
                lx = x + W / 2
                ly = y
            Case 5
                oX = x - W / 2
                oY = y - H / 2
                lx = x
                ly = y
            Case 6
                oX = x - W
                oY = y - H / 2
                lx = x - W / 2
                ly = y
            Case 7
                oX = x
                oY = y
                lx = x + W / 2
                ly = y + H / 2
            Case 8
                oX = x - W / 2
                lx = x
                ly = y + H / 2
                oY = y
            Case 9
                oX = x - W
                oY = y
                lx = x - W / 2
                ly = y + H / 2
        End Select
        ' A code outside 1–9 leaves oX and oY at 0, so the text is drawn at the Graphics origin.
        g.DrawString(sStr, fnt, tBrushes, oX, oY)
    End Sub
    ''' <summary>
    ''' Draws sStr turned -90 degrees so it reads bottom to top, using the same 1–9 code as
    ''' Draw_String with W running vertically and H horizontally; tRect 1 or 2 returns the
    ''' surrounding box through the ByRef bounds, and tRect 1 also paints it.
    ''' </summary>
    Public Sub Draw_RotaString(ByVal g As Graphics, ByVal fnt As Font, ByVal tBrushes As Brush, ByVal x As Single, ByVal y As Single, ByVal sStr As String, ByVal nOrigin As Integer, Optional ByVal tRect As Integer = -1, Optional ByRef tX1 As Single = -1, Optional ByRef tY1 As Single = -1, Optional ByRef tX2 As Single = -1, Optional ByRef tY2 As Single = -1)

        '1 ２ ３
        '４ ５ ６
        '７ ８ ９
        Dim oX As Single
        Dim oY As Single
        Dim sfPenString As New System.Drawing.StringFormat
        Dim SF As SizeF = g.MeasureString(sStr, fnt, 1000, sfPenString)
        Dim W, H As Single

        W = SF.Width
        H = SF.Height

        Dim lx, ly As Single
        ' lx, ly is the centre of the rotated text in unrotated coordinates, e.g. code 1 puts it
        ' H/2 left of x and W/2 above y.
        Select Case nOrigin
            Case 1
                lx = x - H / 2
                ly = y - W / 2
            Case 2
                lx = x - H / 2
                ly = y
            Case 3
                lx = x - H / 2
                ly = y + W / 2
            Case 4
                lx = x
                ly = y - W / 2
            Case 5
                lx = x
                ly = y
            Case 6
                lx = x
                ly = y + W / 2
            Case 7
                lx = x + H / 2
                ly = y - W / 2
            Case 8
                lx = x + H / 2
                ly = y
                oY = y
            Case 9
                lx = x + H / 2
                ly = y + W / 2
        End Select
        If tRect = 1 Or tRect = 2 Then
            Dim wkH, wkW, wkX, wkY As Single
            Dim mPen As Pen

            ' The box adds 2 units on every side, its horizontal size taken from the text height
            ' and its vertical size from the width; tX1 and tX2 are the left and right edges, tY2
            ' the top and tY1 the bottom.
            wkH = H + 4
            wkW = W + 4
            wkX = lx - wkH / 2
            wkY = ly - wkW / 2

            ' The box is drawn before RotateAt changes the transform, so it is not rotated; tRect
            ' 2 returns the bounds without drawing.
            If tRect = 1 Then
                g.FillRectangle(Brushes.White, wkX, wkY, wkH, wkW)
                mPen = New Pen(Color.Black, 1.0F)
                g.DrawRectangle(mPen, wkX, wkY, wkH, wkW)
                mPen.Dispose()
            End If
            tX1 = wkX
            tY2 = wkY
            tX2 = tX1 + wkH
            tY1 = tY2 + wkW
        End If

        ' After rotating -90 degrees about the origin, a drawing point (u, v) lands on (v, -u), so
        ' drawing at (-y, x) lands on (x, y); each case offsets from that, e.g. code 5 draws at
        ' (-(y + W/2), x - H/2) to centre the text on the point.
        RotateAt(g, 0, 0, -90)
        Select Case nOrigin
            Case 1
                oX = -y
                oY = x - H
            Case 2
                oX = -(y + W / 2)
                oY = x - H
            Case 3
                oX = -(y + W)
                oY = x - H
            Case 4
                oX = -y
                oY = x - H / 2
            Case 5
                oX = -(y + W / 2)
                oY = x - H / 2
            Case 6
                oX = -(y + W)
                oY = x - H / 2
            Case 7
                oX = -y
                oY = x
            Case 8
                oX = -(y + W / 2)
                oY = x
            Case 9
                oX = -(y + W)
                oY = x
        End Select
        g.DrawString(sStr, fnt, tBrushes, oX, oY)
        ' Also discards any transform the caller had set on g, which RotateAt had already
        ' replaced.
        g.ResetTransform()
    End Sub
    ''' <summary>
    ''' Resets the transform, then appends a translation by (-cx, -cy), the rotation and the
    ''' translation back, giving a rotation of angle degrees about (cx, cy) with any earlier
    ''' transform lost.
    ''' </summary>
    Public Sub RotateAt(ByVal gr As Graphics, ByVal cx As Integer, ByVal cy As Integer, ByVal angle As Single)

        gr.ResetTransform()
        gr.TranslateTransform(-cx, -cy, Drawing2D.MatrixOrder.Append)
        gr.RotateTransform(angle, Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(cx, cy, Drawing2D.MatrixOrder.Append)
    End Sub
    ''' <summary>
    ''' Returns 1 only when nOptionON is exactly 1 and fOpt_Tokutyuu is non-zero, otherwise 0.
    ''' </summary>
    Function IsSpecialOption() As Integer
        With mKankyou
            If (.nOptionON = 1) And (.fOpt_Tokutyuu <> 0) Then
                IsSpecialOption = 1
            Else
                IsSpecialOption = 0
            End If
        End With
    End Function
    ''' <summary>
    ''' Returns the first index 1–39 whose sKatasiki entry equals sKata exactly; with no match the
    ''' loop falls through and the Short default 0 is returned.
    ''' </summary>
    Public Function Get_Katasiki(ByVal sKata As String) As Short
        Dim i As Short

        For i = 1 To 39
            If sKata = sKatasiki(i) Then
                Get_Katasiki = i
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Opens the 64-bit view of HKCU, creates Software\&lt;sLoginSection&gt; if absent, writes an
    ''' empty ReleaseKey and sets fLogin to 0; SerialNumber is left as it is.
    ''' </summary>
    Public Sub Do_Logout()
        Dim key As Microsoft.Win32.RegistryKey
        Dim sReleaseKey As String = ""

        key = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64)
        Dim sSubKey = key.CreateSubKey("Software\" & sLoginSection)

        sSubKey.SetValue("ReleaseKey", sReleaseKey)
        mMuhokyou.fLogin = 0
        'キーを閉じる
        sSubKey.Close()
        key.Close()
    End Sub
    ''' <summary>
    ''' FN_dgvComboText and FN_dgvComboIndex are inverses for 1 and "S指定" and for 2 and "N指定"; any
    ''' other number maps to "なし", which maps back to 0, so 5 round-trips to 0.
    ''' </summary>
    Function FN_dgvComboText(ByVal n As Short) As String

        Select Case n
            Case 1
                Return "S指定"
            Case 2
                Return "N指定"
            Case Else
                Return "なし"
        End Select
    End Function
    Function FN_dgvComboIndex(ByVal s As String) As Short

        Select Case s
            Case "S指定"
                Return 1
            Case "N指定"
                Return 2
            Case Else
                Return 0
        End Select
    End Function
    Public Enum enmSyubetu As Short
        Hij = 0
        YT = 1
        YH = 2
    End Enum
    Public Enum enmSTG As Short
        Tee_Ryo = 12
        Tee_Ttu = 13
        Tee_Rry = 14
        Tee_Bry = 15
    End Enum
    Public Enum fOptMode As Short
        ''' <summary>
        ''' -1 is the value of CShort(True) in VB.
        ''' </summary>
        iON = -1
    End Enum
    ''' <summary>
    ''' With no declared return type and Option Strict Off the result is typed Object; td is
    ''' multiplied by 1000 and "Φ" appended, e.g. 0.125 gives "125Φ", while 0 gives "---Φ".
    ''' </summary>
    Function FN_d_Φ(ByVal td As Double)

        If td = 0 Then
            Return "---Φ"
        Else
            Return CStr(td * 1000) & "Φ"
        End If

    End Function
End Module
