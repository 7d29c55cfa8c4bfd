Partial Public Class frmInpHari
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstSort As ListBox
    Friend WithEvents btnDelRing As Button
    Friend WithEvents btnRingDetail As Button
    ''' <summary>
    ''' Grid values are held in millimetres and divided by 1000 on read. Column 0 is the ring
    ''' number, 1 the d text, 2 the pitch, 3 the absolute position, 4 E and 6 the options in its
    ''' tooltip. Columns 7 to 9 hold results, 15 the "★" flag, 16 to 29 the entered stresses and
    ''' num_30_sRingType the ring type.
    ''' </summary>
    Friend WithEvents dgvRing As DataGridView

    '2024.11.06項目の番号を定数化 Start
    ' 種類
    Private Const num_10_Fusaiyou As Integer = 10
    ' 前フランジ間
    Private Const num_17_Qhl As Integer = 17
    ' 管台①
    Private Const num_18_Mhy1 As Integer = 18
    ''' <summary>
    ''' Each item has an M column and a Q column, read in M,Q order across columns 16 to 29.
    ''' </summary>
    Private Const num_19_Qhy1 As Integer = 19
    ' 管台②
    Private Const num_20_Mhy2 As Integer = 20
    Private Const num_21_Qhy2 As Integer = 21
    ' 管台③
    Private Const num_22_Mhp1 As Integer = 22
    Private Const num_23_Qhp1 As Integer = 23
    ' 管台④
    Private Const num_24_Mhp2 As Integer = 24
    Private Const num_25_Qhp2 As Integer = 25
    ' 管台⑤
    Private Const num_26_Mhu1 As Integer = 26
    Private Const num_27_Qhu1 As Integer = 27
    ' 管台⑥
    Private Const num_28_Mhu2 As Integer = 28
    Private Const num_29_Qhu2 As Integer = 29
    ' リング種類
    Private Const num_30_sRingType As Integer = 30
    ' 2024.11.06項目の番号を定数化 End


End Class
