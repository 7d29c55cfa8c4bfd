' Shows the ring-check results in a print preview control and prints them. On load it restores the
' window position, size, state and the two-page orientation flag from the ini file. The toolbar
' changes how many pages show at once, steps through pages, picks a printer and prints through
' frmMain.PrintDocument1. Page position and page totals live in mPDoc, which other code also reads
' and writes, so the page label is rebuilt from mPDoc whenever the form is activated.
Option Strict Off
Option Explicit On

Public Class frmPrintMQView

    ''' <summary>
    ''' Two-page orientation: 0 shows the two pages side by side (2 columns, 1 row) and 1 stacks
    ''' them (1 column, 2 rows). It is loaded from the ini file, set by the two-page buttons and
    ''' read by Set_MQButton.
    ''' </summary>
    Dim fTateYoko As Short

    '日付: 2013/10/30
    ' 処理: フォームのアクティベートイベント
    'ページ数の再表示追加
    '---------------------------------------------------------------
    Private Sub frmPrintMQView_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' The label is rebuilt from mPDoc on every activation, so page counters changed while the
        ' form was inactive still show correctly.
        tstPageMQ.Text = CStr(mPDoc.nNowPageMQ) & " / " & CStr(mPDoc.nTotalMQ)
        ToolStrip1.Refresh()
    End Sub

    Private Sub frmMQView_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim pntT As Point
        Dim SizeT As Point

        ' Keys are read from the "frmKentouView" section. Missing keys fall back to position 0,0
        ' and size 800x600.
        pntT.X = GetPrivateProfileInt("frmKentouView", "LOCATION_X", 0, sInifileName)
        pntT.Y = GetPrivateProfileInt("frmKentouView", "LOCATION_Y", 0, sInifileName)
        SizeT.X = GetPrivateProfileInt("frmKentouView", "SIZE_WIDTH", 800, sInifileName)
        SizeT.Y = GetPrivateProfileInt("frmKentouView", "SIZE_HEIGHT", 600, sInifileName)
        Me.Location = pntT
        Me.Size = SizeT
        Me.WindowState = GetPrivateProfileInt("frmKentouView", "WINDOWSTATE", 0, sInifileName)
        fTateYoko = CShort(GetPrivateProfileInt("frmKentouView", "f_TATEYOKO", 0, sInifileName))
        ExPrintPreviewControlMQ.AutoZoom = True
        tslPrinterName.Text = "[ " & frmMain.PrintDocument1.PrinterSettings.PrinterName & " ]"
    End Sub

    ''' <summary>
    ''' When n is 0, the layout buttons are disabled and one page is shown. Any other value enables
    ''' them and picks the two-page grid from fTateYoko. Either way the page label is cleared and
    ''' paging is disabled.
    ''' </summary>
    Private Sub Set_MQButton(n As Short)
        Select Case n
            Case 0 'リングボタン無効
                tsbP1MQ.Enabled = False
                tsbP2YMQ.Enabled = False
                tsbP2TMQ.Enabled = False
                tstPageMQ.Text = ""
                tsbDNMQ.Enabled = False
                tstPageMQ.Enabled = False
                tsbUPMQ.Enabled = False
                ExPrintPreviewControlMQ.Columns = 1
                ExPrintPreviewControlMQ.Rows = 1
            Case Else 'リングボタン有効
                tsbP1MQ.Enabled = True
                tsbP2YMQ.Enabled = True
                tsbP2TMQ.Enabled = True
                tstPageMQ.Text = ""
                tsbDNMQ.Enabled = False
                tstPageMQ.Enabled = False
                tsbUPMQ.Enabled = False
                ' If fTateYoko is neither 0 nor 1, the grid keeps its current columns and rows.
                Select Case fTateYoko
                    Case 0
                        ExPrintPreviewControlMQ.Columns = 2
                        ExPrintPreviewControlMQ.Rows = 1
                    Case 1
                        ExPrintPreviewControlMQ.Columns = 1
                        ExPrintPreviewControlMQ.Rows = 2
                End Select

        End Select

    End Sub

    Private Sub tsbP1MQ_Click(sender As Object, e As System.EventArgs) Handles tsbP1MQ.Click
        With ExPrintPreviewControlMQ
            .Columns = 1
            .Rows = 1
            .Refresh()
        End With

    End Sub

    Private Sub ExPrintPreviewControlK_Click(sender As Object, e As System.EventArgs) Handles ExPrintPreviewControlMQ.Click

    End Sub

    Private Sub tsbAutoZoom_Click(sender As Object, e As System.EventArgs) Handles tsbAutoZoom.Click
        ExPrintPreviewControlMQ.AutoZoom = True

    End Sub

    Private Sub tsbP2YMQ_Click(sender As Object, e As System.EventArgs) Handles tsbP2YMQ.Click
        With ExPrintPreviewControlMQ
            fTateYoko = 0
            .Columns = 2
            .Rows = 1
            .Refresh()
        End With
    End Sub

    Private Sub tsbP2TMQ_Click(sender As Object, e As System.EventArgs) Handles tsbP2TMQ.Click
        With ExPrintPreviewControlMQ
            fTateYoko = 1
            .Columns = 1
            .Rows = 2
            .Refresh()
        End With
    End Sub

    Private Sub tsbP4MQ_Click(sender As Object, e As System.EventArgs) Handles tsbP4MQ.Click
        With ExPrintPreviewControlMQ
            .Columns = 2
            .Rows = 2
            .Refresh()
        End With
    End Sub

    Private Sub tsbP6MQ_Click(sender As Object, e As System.EventArgs) Handles tsbP6MQ.Click
        With ExPrintPreviewControlMQ
            .Columns = 3
            .Rows = 2
            .Refresh()
        End With
    End Sub

    Private Sub tsbP9MQ_Click(sender As Object, e As System.EventArgs) Handles tsbP9MQ.Click
        With ExPrintPreviewControlMQ
            .Columns = 3
            .Rows = 3
            .Refresh()
        End With
    End Sub


    Private Sub tsbPrintMQ_Click(sender As System.Object, e As System.EventArgs) Handles tsbPrintMQ.Click
        Dim strMessage As String

        ' The counters are reset to page 1 before printing. The page total is the check count
        ' divided by three and rounded up, so 7 gives 3 pages and 0 gives 0.
        With mPDoc
            .npMQ = 1
            .nStartMQ = 1
            .nViewType = 2
            .nNowPageMQ = 1
            .nTotalMQ = CShort(Math.Ceiling(.nCheckNum / 3))
        End With

        frmMain.PrintDocument1.DocumentName = mInp.sProject
        ' The finish message and Close run only after Print returns.
        frmMain.PrintDocument1.Print()

        strMessage = "印刷が終了しました。"
        MsgBox(strMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "リング検討結果の印刷")
        Me.Close()
    End Sub

    Private Sub tsbCloseMQ_Click(sender As Object, e As System.EventArgs) Handles tsbCloseMQ.Click
        Me.Close()

    End Sub

    Private Sub tsbUPK_Click(sender As Object, e As System.EventArgs) Handles tsbUPMQ.Click
        Dim i As Short

        ' Val reads the leading number of the label, so "2 / 5" gives 2 and an empty label gives
        ' 0. With "2 / 5" the label becomes "3 / 5" and StartPage becomes 2, because StartPage
        ' counts from zero.
        i = CShort(Val(tstPageMQ.Text))
        If i >= mPDoc.nTotalMQ Then Exit Sub

        i += 1
        tstPageMQ.Text = CStr(i) & " / " & CStr(mPDoc.nTotalMQ)
        ExPrintPreviewControlMQ.StartPage = CShort(i - 1)
        mPDoc.nNowPageMQ = CShort(i)
        tsbDNMQ.Enabled = True
        ' Up is disabled on the last page, and Down was just enabled because a lower page now
        ' exists.
        If i = mPDoc.nTotalMQ Then tsbUPMQ.Enabled = False

    End Sub

    Private Sub tsbDNMQ_Click(sender As Object, e As System.EventArgs) Handles tsbDNMQ.Click
        Dim i As Short

        i = CShort(Val(tstPageMQ.Text))
        ' Page 1 or an empty label (0) stops here, so StartPage never goes below zero.
        If i <= 1 Then Exit Sub

        i -= 1
        tstPageMQ.Text = CStr(i) & " / " & CStr(mPDoc.nTotalMQ)
        ExPrintPreviewControlMQ.StartPage = CShort(i - 1)
        tsbUPMQ.Enabled = True
        If i = 1 Then tsbDNMQ.Enabled = False
        mPDoc.nNowPageMQ = CShort(i)

    End Sub

    '日付: 2013/10/30
    ' 処理: 印刷設定イベント
    '印刷設定の変更
    '---------------------------------------------------------------
    Private Sub tsbPrintSetMQ_Click(sender As System.Object, e As System.EventArgs) Handles tsbPrintSetMQ.Click
        ' The printer label is reread from frmMain.PrintDocument1 only when the dialog returns OK.
        ' On cancel it keeps the old name.
        If dlgSelectPrinter.ShowDialog() = Windows.Forms.DialogResult.OK Then
            tslPrinterName.Text = "[ " + frmMain.PrintDocument1.PrinterSettings.PrinterName + " ]"
        End If
    End Sub


    Private Sub tslPrinterName_Click(sender As System.Object, e As System.EventArgs) Handles tslPrinterName.Click
    End Sub
End Class
