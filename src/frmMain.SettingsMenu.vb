' Handles the main form's settings and file menus and its toolbar: each time the options menu
' opens it shows or hides the extra items, it relabels the category-setting item, it logs out by
' blanking a registry value, and it opens modal dialogs. Excel and CSV import and export go to
' other routines of the form. Set_RingCSV_Res copies each ring's judgement results and derived
' sizes from mHari into consecutive rows of mRCSV. The handlers share form-level state in
' mKankyou, mMuhokyou, mHari, nHari and mRCSV.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Private Sub tsmOption_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles tsmOption.Click
        ' Visibility is set again each time the menu opens, so a change to nOptionON takes effect
        ' on the next click; any value other than 1 hides the item.
        If mKankyou.nOptionON = 1 Then
            tsmAddItems.Visible = True
        Else
            tsmAddItems.Visible = False
        End If
        If IsSpecialOption() = 1 Then
            tsmTokutyuu.Visible = True
        Else
            tsmTokutyuu.Visible = False
        End If
    End Sub

    Private Sub Set_Menu_Muhokyou()
        With mMuhokyou
            ' When a setting exists, the item reads as a change and the item that removes the
            ' setting is shown; the "(&C)" keeps Alt+C as the access key in both labels.
            If .fSetMuhokyou = True Then
                tsmMuhokyou.Text = "区分設定変更(&C)"
                tsmDeMuhokyou.Visible = True
            Else
                tsmMuhokyou.Text = "区分設定(&C)"
                tsmDeMuhokyou.Visible = False
            End If
        End With
    End Sub


    Private Sub tsmLogout_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles tsmLogout.Click
        Dim strMes As String
        Dim nID As Integer
        Dim strDateTime As String
        Dim oKey As RegistryKey
        Dim oSubKey As RegistryKey

        strMes = "ログアウトします。"
        nID = MsgBox(strMes, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.OkCancel,
                     "ログアウト")
        ' Any result but OK, including closing the box, leaves the registry and the menu
        ' untouched.
        If nID <> MsgBoxResult.Ok Then
            Exit Sub
        Else
            strDateTime = ""
            'レジストリーの開放
            oKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
            oSubKey = oKey.CreateSubKey("Software\" + sLoginSection)
            ' The value is overwritten with an empty string rather than deleted.
            oSubKey.SetValue("ReleaseKey", strDateTime)
            mMuhokyou.fLogin = 0
            oSubKey.Close()
            oKey.Close()
        End If

        ' Reached only after a confirmed logout, so the item and its separator disappear only
        ' then.
        tsmLogout.Visible = False
        tsmSep1.Visible = False
    End Sub

    Private Sub Set_RingCSV_Res()
        Dim hH As Integer
        Dim nRing As Integer
        ' Row counter starts at 4, so the first ring writes row 5; rows run on across all mHari
        ' entries, e.g. 2 rings then 3 rings fill rows 5 to 9.
        Dim i5C As Integer = 4
        Dim dD As Double
        Dim dTk As Double
        Dim dMin As Double

        For hH = 1 To nHari
            With mHari(hH)
                dTk = .tw * 1000
                For nRing = 1 To .nRing
                    i5C = i5C + 1
                    With .mRing(nRing)
                        ' "-" leaves the column as it was; any other value except "OK", empty
                        ' included, is written as "NG".
                        Select Case .J06_E_NG
                            Case "OK"
                                mRCSV.mLine(i5C).mStr(61) = "OK"
                            Case "-"
                            Case Else
                                mRCSV.mLine(i5C).mStr(61) = "NG"
                        End Select
                        Select Case .J07_LH_NG
                            Case "OK"
                                mRCSV.mLine(i5C).mStr(62) = "OK"
                            Case "-"
                            Case Else
                                mRCSV.mLine(i5C).mStr(62) = "NG"
                        End Select
                        Select Case .J09_P_NG
                            Case "OK"
                                mRCSV.mLine(i5C).mStr(63) = "OK"
                            Case "-"
                            Case Else
                                mRCSV.mLine(i5C).mStr(63) = "NG"
                        End Select
                        ' Unlike the three checks above, an empty J12 value skips the column
                        ' instead of writing "NG".
                        If .J12_N_NG <> "" Then
                            Select Case .J12_N_NG
                                Case "OK"
                                    mRCSV.mLine(i5C).mStr(64) = "OK"
                                Case "-"
                                Case Else
                                    mRCSV.mLine(i5C).mStr(64) = "NG"
                            End Select
                        End If
                        mRCSV.mLine(i5C).mStr(69) = .sDSizeNS
                        If .dOutD > 0 Then
                            mRCSV.mLine(i5C).mStr(70) = CStr(.dOutD * 1000)
                        End If
                        If .dTd > 0 Then
                            ' Allows 6 per stage from nsDan to naDan inclusive, e.g. stages 1 to 3
                            ' give 18; with dTd 0.1 and tw 0.01, dD = 100 - 18 - 10 = 72, and the
                            ' larger value, 72, is written.
                            dMin = (6 * (.naDan - .nsDan + 1))
                            dD = (.dTd * 1000) - dMin - dTk
                            If dMin > dD Then
                                mRCSV.mLine(i5C).mStr(71) = CStr(dMin)
                            Else
                                mRCSV.mLine(i5C).mStr(71) = CStr(dD)
                            End If
                        End If
                    End With
                Next
            End With
        Next
    End Sub

    Private Sub tsmWriteCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmWriteCSV.Click

    End Sub

    Private Sub tsmAddItems_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles tsmAddItems.Click
        Dim dlgAddItem As New dlgAddItems
        Dim nID As System.Windows.Forms.DialogResult

        nID = dlgAddItem.ShowDialog(Me)
        ' Buttons are rebuilt only on OK; the dialog is closed and disposed whatever the result.
        If nID <> System.Windows.Forms.DialogResult.OK Then
        Else
            Set_Btn()
            Set_Btn_Excel()
        End If
        dlgAddItem.Close()
        dlgAddItem.Dispose()

    End Sub

    Private Sub tsmTokutyuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub tsmTokutyuu_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles tsmTokutyuu.Click
        Dim dlgT As New dlgTokutyuu
        ' The dialog result is ignored.
        dlgT.ShowDialog(Me)
        dlgT.Close()
        dlgT.Dispose()
    End Sub

    Private Sub tsbExcel_Click(ByVal sender As System.Object, _
                      ByVal e As System.EventArgs) Handles tsbExcel.Click
        ' The toolbar button and the menu item below share this routine.
        Call Show_ExcelOut()
    End Sub

    Private Sub tsmExcel_Click(ByVal sender As System.Object, _
                       ByVal e As System.EventArgs) Handles tsmExcel.Click
        Call Show_ExcelOut()
    End Sub


    Private Sub tsmbSJ_CSV_Read_Click(sender As Object, e As EventArgs) Handles tsmbSJ_CSV_Read.Click
        Call Open_bSJ_CSV_New()
    End Sub

    Private Sub tsmbSJ_CSV_Out_Click(sender As Object, e As EventArgs) Handles tsmbSJ_CSV_Out.Click
        Call SaveAs_bSJ_CSV_New()
    End Sub

    Private Sub tsmbSJ_Click(sender As Object, e As EventArgs) Handles tsmbSJ.Click

    End Sub

    Private Sub tsm_ibSJ_CSV_Out_Click(sender As Object, e As EventArgs) Handles tsm_ibSJ_CSV_Out.Click
        Call SaveAs_ibSJ_CSV_New()
    End Sub

    Private Sub tsm_ibSJ_CSV_Read_Click(sender As Object, e As EventArgs) Handles tsm_ibSJ_CSV_Read.Click
        Call Open_ibSJ_CSV_New()

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose; the Finally lets the base form
            ' dispose even if a component throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
