Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmKAP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmKAPImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEGExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveKAP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmKAPRImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEGRExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmKAPRelease = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmbSJ = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmbSJ_CSV_Read = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmbSJ_CSV_Out = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsm_ibSJ_CSV_Read = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm_ibSJ_CSV_Out = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmWriteCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHariAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHariEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHariCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHariCopyM = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHariDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMoveTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMovePrev = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMoveNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMoveLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmView = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmKekka = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmTekiyou = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmKankyou = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMuhokyou = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDeMuhokyou = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAddItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmTokutyuu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmLogout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmTorisetu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmKiyaku = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbCSVImport = New System.Windows.Forms.ToolStripButton()
        Me.tsbCSVExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbTekiyou = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarSeparatorHari = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbHariAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbHariEdit = New System.Windows.Forms.ToolStripButton()
        Me.tsbHariCopy = New System.Windows.Forms.ToolStripButton()
        Me.tsbHariDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbUp = New System.Windows.Forms.ToolStripButton()
        Me.tsbDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbKekka = New System.Windows.Forms.ToolStripButton()
        Me.tsbCalc = New System.Windows.Forms.ToolStripButton()
        Me.tsbExcel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslPW = New System.Windows.Forms.ToolStripLabel()
        Me.tsbRegion = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsCopyM = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsMoveTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsMovePrev = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsMoveNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsMoveLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.stlInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslHariN = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.tslDiffH = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslUraOption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.タイプ指定 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.応力 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProject = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.dgvHari = New System.Windows.Forms.DataGridView()
        Me.dgvHRing = New System.Windows.Forms.DataGridView()
        Me.dgvZone = New System.Windows.Forms.DataGridView()
        Me.lstSort = New System.Windows.Forms.ListBox()
        Me.PictureE = New System.Windows.Forms.PictureBox()
        Me.Picture123 = New System.Windows.Forms.PictureBox()
        Me.cmbKentou = New ComboBoxEx()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.dgvHari, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvHRing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvZone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture123, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmEdit, Me.tsmView, Me.tsmOption, Me.tsmHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(984, 24)
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNew, Me.tsmOpen, Me.tsmSave, Me.tsmSaveAs, Me.ToolStripMenuItem3, Me.tsmKAP, Me.tsmbSJ, Me.tsmWriteCSV, Me.ToolStripSeparator4, Me.tsmPrint, Me.tsmExcel, Me.tsmExit})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Text = "ファイル(&F)"
        Me.tsmNew.Name = "tsmNew"
        Me.tsmNew.Text = "新規作成(&N)"
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.Text = "開く(&O)..."
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.Text = "上書き保存(&S)"
        Me.tsmSaveAs.Name = "tsmSaveAs"
        Me.tsmSaveAs.Text = "名前を付けて保存(&A)..."
        '
        'tsmKAP
        '
        Me.tsmKAP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmKAPImport, Me.tsmEGExport, Me.tsmSaveKAP, Me.ToolStripSeparator7, Me.tsmKAPRImport, Me.tsmEGRExport, Me.ToolStripSeparator9, Me.tsmKAPRelease})
        Me.tsmKAP.Name = "tsmKAP"
        Me.tsmKAP.Text = "KAP連携(&K)"
        Me.tsmKAPImport.Name = "tsmKAPImport"
        Me.tsmKAPImport.Text = "KAP.csv読み込み(&I)..."
        Me.tsmEGExport.Name = "tsmEGExport"
        Me.tsmEGExport.Text = "EG.csv書き出し(&E)..."
        Me.tsmSaveKAP.Name = "tsmSaveKAP"
        Me.tsmSaveKAP.Text = "KAP.csv書き出し(&K)..."
        Me.tsmKAPRImport.Name = "tsmKAPRImport"
        Me.tsmKAPRImport.Text = "KAPRange.csv読み込み(&R)..."
        Me.tsmEGRExport.Name = "tsmEGRExport"
        Me.tsmEGRExport.Text = "EGRange.csv書き出し(&G)..."
        Me.tsmKAPRelease.Name = "tsmKAPRelease"
        Me.tsmKAPRelease.Text = "KAP連携解除(&L)"
        '
        'tsmbSJ
        '
        Me.tsmbSJ.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmbSJ_CSV_Read, Me.tsmbSJ_CSV_Out, Me.ToolStripSeparator11, Me.tsm_ibSJ_CSV_Read, Me.tsm_ibSJ_CSV_Out})
        Me.tsmbSJ.Name = "tsmbSJ"
        Me.tsmbSJ.Text = "bSJ連携(&B)"
        Me.tsmbSJ_CSV_Read.Name = "tsmbSJ_CSV_Read"
        Me.tsmbSJ_CSV_Read.Text = "bSJ CSV読み込み(&R)..."
        Me.tsmbSJ_CSV_Out.Name = "tsmbSJ_CSV_Out"
        Me.tsmbSJ_CSV_Out.Text = "bSJ CSV書き出し(&W)..."
        Me.tsm_ibSJ_CSV_Read.Name = "tsm_ibSJ_CSV_Read"
        Me.tsm_ibSJ_CSV_Read.Text = "ibSJ読み込み(&I)..."
        Me.tsm_ibSJ_CSV_Out.Name = "tsm_ibSJ_CSV_Out"
        Me.tsm_ibSJ_CSV_Out.Text = "ibSJ書き出し(&O)..."
        Me.tsmWriteCSV.Name = "tsmWriteCSV"
        Me.tsmWriteCSV.Text = "CSV出力"
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.Text = "印刷(&P)..."
        Me.tsmExcel.Name = "tsmExcel"
        Me.tsmExcel.Text = "Excel出力(&X)..."
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.Text = "終了(&X)"
        '
        'tsmEdit
        '
        Me.tsmEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmHariAdd, Me.tsmHariEdit, Me.tsmHariCopy, Me.tsmHariCopyM, Me.tsmHariDelete, Me.ToolStripMenuItem4, Me.tsmMoveTop, Me.tsmMovePrev, Me.tsmMoveNext, Me.tsmMoveLast})
        Me.tsmEdit.Name = "tsmEdit"
        Me.tsmEdit.Text = "編集(&E)"
        Me.tsmHariAdd.Name = "tsmHariAdd"
        Me.tsmHariAdd.Text = "梁の追加(&A)..."
        Me.tsmHariEdit.Name = "tsmHariEdit"
        Me.tsmHariEdit.Text = "梁の編集(&E)..."
        Me.tsmHariCopy.Name = "tsmHariCopy"
        Me.tsmHariCopy.Text = "梁のコピー(&C)"
        Me.tsmHariCopyM.Name = "tsmHariCopyM"
        Me.tsmHariCopyM.Text = "梁を最後にコピー(&M)"
        Me.tsmHariDelete.Name = "tsmHariDelete"
        Me.tsmHariDelete.Text = "梁の削除(&D)"
        Me.tsmMoveTop.Name = "tsmMoveTop"
        Me.tsmMoveTop.Text = "先頭へ移動(&T)"
        Me.tsmMovePrev.Name = "tsmMovePrev"
        Me.tsmMovePrev.Text = "一つ上へ移動(&U)"
        Me.tsmMoveNext.Name = "tsmMoveNext"
        Me.tsmMoveNext.Text = "一つ下へ移動(&N)"
        Me.tsmMoveLast.Name = "tsmMoveLast"
        Me.tsmMoveLast.Text = "最後へ移動(&L)"
        '
        'tsmView
        '
        Me.tsmView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmKekka, Me.tsmCalc})
        Me.tsmView.Name = "tsmView"
        Me.tsmView.Text = "表示(&V)"
        Me.tsmKekka.Name = "tsmKekka"
        Me.tsmKekka.Text = "検討結果一覧(&R)..."
        Me.tsmCalc.Name = "tsmCalc"
        Me.tsmCalc.Text = "計算書(&C)..."
        '
        'tsmOption
        '
        Me.tsmOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmTekiyou, Me.tsmKankyou, Me.ToolStripMenuItem6, Me.tsmMuhokyou, Me.tsmDeMuhokyou, Me.ToolStripSeparator10, Me.tsmAddItems, Me.tsmTokutyuu, Me.tsmSep1, Me.tsmLogout})
        Me.tsmOption.Name = "tsmOption"
        Me.tsmOption.Text = "設定(&S)"
        Me.tsmTekiyou.Name = "tsmTekiyou"
        Me.tsmTekiyou.Text = "適用範囲(&T)..."
        Me.tsmKankyou.Name = "tsmKankyou"
        Me.tsmKankyou.Text = "環境設定(&K)..."
        Me.tsmMuhokyou.Name = "tsmMuhokyou"
        Me.tsmMuhokyou.Text = "区分設定(&C)"
        Me.tsmDeMuhokyou.Name = "tsmDeMuhokyou"
        Me.tsmDeMuhokyou.Text = "区分設定解除(&R)"
        Me.tsmAddItems.Name = "tsmAddItems"
        Me.tsmAddItems.Text = "追加項目(&I)..."
        Me.tsmTokutyuu.Name = "tsmTokutyuu"
        Me.tsmTokutyuu.Text = "特注リング設定(&O)..."
        Me.tsmLogout.Name = "tsmLogout"
        Me.tsmLogout.Text = "ログアウト(&L)"
        '
        'tsmHelp
        '
        Me.tsmHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmTorisetu, Me.tsmKiyaku, Me.tsmAbout})
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Text = "ヘルプ(&H)"
        Me.tsmTorisetu.Name = "tsmTorisetu"
        Me.tsmTorisetu.Text = "取扱説明書(&M)"
        Me.tsmKiyaku.Name = "tsmKiyaku"
        Me.tsmKiyaku.Text = "使用許諾(&K)..."
        Me.tsmAbout.Name = "tsmAbout"
        Me.tsmAbout.Text = "バージョン情報(&A)..."
        Me.tsmWriteCSV.Visible = False
        Me.tsmDeMuhokyou.Visible = False
        Me.tsmSep1.Visible = False
        Me.tsmLogout.Visible = False
        Me.tsmExcel.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbOpen, Me.tsbSave, Me.tsbSaveAs, Me.ToolStripSeparator1, Me.tsbCSVImport, Me.tsbCSVExport, Me.ToolStripSeparator2, Me.tsbPrint, Me.ToolStripSeparator3, Me.tsbTekiyou, Me.ToolbarSeparatorHari, Me.tsbHariAdd, Me.tsbHariEdit, Me.tsbHariCopy, Me.tsbHariDelete, Me.ToolStripButton10, Me.tsbUp, Me.tsbDown, Me.ToolStripSeparator6, Me.tsbKekka, Me.tsbCalc, Me.tsbExcel, Me.ToolStripSeparator5, Me.tslPW, Me.tsbRegion, Me.ToolStripSeparator8})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(984, 25)
        Me.tsbOpen.Name = "tsbOpen"
        Me.tsbOpen.Text = "開く"
        Me.tsbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Text = "保存"
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSaveAs.Name = "tsbSaveAs"
        Me.tsbSaveAs.Text = "別名保存"
        Me.tsbSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.tsbCSVImport.Name = "tsbCSVImport"
        Me.tsbCSVImport.Text = "CSV読込"
        Me.tsbCSVImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbCSVExport.Name = "tsbCSVExport"
        Me.tsbCSVExport.Text = "CSV出力"
        Me.tsbCSVExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Text = "印刷"
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.tsbTekiyou.Name = "tsbTekiyou"
        Me.tsbTekiyou.Text = "適用範囲"
        Me.tsbTekiyou.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolbarSeparatorHari.Name = "ToolbarSeparatorHari"
        Me.tsbHariAdd.Name = "tsbHariAdd"
        Me.tsbHariAdd.Text = "追加"
        Me.tsbHariAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbHariEdit.Name = "tsbHariEdit"
        Me.tsbHariEdit.Text = "編集"
        Me.tsbHariEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbHariCopy.Name = "tsbHariCopy"
        Me.tsbHariCopy.Text = "コピー"
        Me.tsbHariCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbHariDelete.Name = "tsbHariDelete"
        Me.tsbHariDelete.Text = "削除"
        Me.tsbHariDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.tsbUp.Name = "tsbUp"
        Me.tsbUp.Text = "↑"
        Me.tsbUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbDown.Name = "tsbDown"
        Me.tsbDown.Text = "↓"
        Me.tsbDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.tsbKekka.Name = "tsbKekka"
        Me.tsbKekka.Text = "結果一覧"
        Me.tsbKekka.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbCalc.Name = "tsbCalc"
        Me.tsbCalc.Text = "計算書"
        Me.tsbCalc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbExcel.Name = "tsbExcel"
        Me.tsbExcel.Text = "Excel"
        Me.tsbExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.tslPW.Name = "tslPW"
        Me.tslPW.Text = "PW"
        Me.tsbRegion.Name = "tsbRegion"
        Me.tsbRegion.Text = "領域"
        Me.tsbRegion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.tsbExcel.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsAdd, Me.cmsEdit, Me.cmsCopy, Me.cmsCopyM, Me.cmsDelete, Me.ToolStripMenuItem5, Me.cmsMoveTop, Me.cmsMovePrev, Me.cmsMoveNext, Me.cmsMoveLast})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.cmsAdd.Name = "cmsAdd"
        Me.cmsAdd.Text = "梁の追加(&A)"
        Me.cmsEdit.Name = "cmsEdit"
        Me.cmsEdit.Text = "梁の編集(&E)"
        Me.cmsCopy.Name = "cmsCopy"
        Me.cmsCopy.Text = "梁のコピー(&C)"
        Me.cmsCopyM.Name = "cmsCopyM"
        Me.cmsCopyM.Text = "梁を最後にコピー(&M)"
        Me.cmsDelete.Name = "cmsDelete"
        Me.cmsDelete.Text = "梁の削除(&D)"
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.cmsMoveTop.Name = "cmsMoveTop"
        Me.cmsMoveTop.Text = "先頭へ移動(&T)"
        Me.cmsMovePrev.Name = "cmsMovePrev"
        Me.cmsMovePrev.Text = "一つ上へ移動(&U)"
        Me.cmsMoveNext.Name = "cmsMoveNext"
        Me.cmsMoveNext.Text = "一つ下へ移動(&N)"
        Me.cmsMoveLast.Name = "cmsMoveLast"
        Me.cmsMoveLast.Text = "最後へ移動(&L)"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stlInfo, Me.tslHariN, Me.ProgressBar1, Me.tslDiffH, Me.tslUraOption})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 639)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(984, 22)
        Me.stlInfo.Name = "stlInfo"
        Me.stlInfo.Text = ""
        Me.tslHariN.Name = "tslHariN"
        Me.tslHariN.Text = ""
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.tslDiffH.Name = "tslDiffH"
        Me.tslDiffH.Text = ""
        Me.tslUraOption.Name = "tslUraOption"
        Me.tslUraOption.Text = "裏オプションON"
        Me.stlInfo.Spring = True
        Me.stlInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ProgressBar1.Size = New System.Drawing.Size(200, 16)
        Me.ProgressBar1.Visible = False
        Me.tslUraOption.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtProject)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.DateTimePicker1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cmbKentou)
        Me.Panel1.Controls.Add(Me.txtPassword)
        Me.Panel1.Controls.Add(Me.lstSort)
        Me.Panel1.Controls.Add(Me.PictureE)
        Me.Panel1.Controls.Add(Me.Picture123)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 36)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "物件名"
        '
        'txtProject
        '
        Me.txtProject.Location = New System.Drawing.Point(60, 8)
        Me.txtProject.Name = "txtProject"
        Me.txtProject.Size = New System.Drawing.Size(300, 19)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(372, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "日付"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(408, 8)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(140, 19)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(560, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "検討方法"
        '
        'cmbKentou
        '
        Me.cmbKentou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKentou.Location = New System.Drawing.Point(620, 8)
        Me.cmbKentou.Name = "cmbKentou"
        Me.cmbKentou.Size = New System.Drawing.Size(200, 20)
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(832, 8)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(100, 19)
        '
        'lstSort
        '
        Me.lstSort.Location = New System.Drawing.Point(940, 4)
        Me.lstSort.Name = "lstSort"
        Me.lstSort.Size = New System.Drawing.Size(20, 20)
        Me.lstSort.Sorted = True
        Me.lstSort.Visible = False
        '
        'PictureE
        '
        Me.PictureE.Image = New System.Drawing.Bitmap(1, 1)
        Me.PictureE.Location = New System.Drawing.Point(960, 4)
        Me.PictureE.Name = "PictureE"
        Me.PictureE.Size = New System.Drawing.Size(1, 1)
        Me.PictureE.Visible = False
        '
        'Picture123
        '
        Me.Picture123.Image = New System.Drawing.Bitmap(1, 1)
        Me.Picture123.Location = New System.Drawing.Point(962, 4)
        Me.Picture123.Name = "Picture123"
        Me.Picture123.Size = New System.Drawing.Size(1, 1)
        Me.Picture123.Visible = False
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 85)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Panel1.Controls.Add(Me.dgvHari)
        Me.SplitContainer2.Panel2.Controls.Add(Me.dgvHRing)
        Me.SplitContainer2.Panel2.Controls.Add(Me.dgvZone)
        Me.SplitContainer2.Size = New System.Drawing.Size(984, 554)
        Me.SplitContainer2.SplitterDistance = 330
        '
        'dgvHari
        '
        Me.dgvHari.AllowUserToAddRows = False
        Me.dgvHari.AllowUserToDeleteRows = False
        Me.dgvHari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHari.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn29, Me.Column2, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn34, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8})
        Me.dgvHari.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHari.Name = "dgvHari"
        Me.dgvHari.ReadOnly = True
        Me.dgvHari.RowHeadersWidth = 24
        Me.dgvHari.MultiSelect = False
        Me.dgvHari.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Column1
        '
        Me.Column1.HeaderText = "階"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 40
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.HeaderText = "通り"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        Me.DataGridViewTextBoxColumn30.Width = 70
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.HeaderText = "梁符号"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        Me.DataGridViewTextBoxColumn29.Width = 70
        '
        'Column2
        '
        Me.Column2.HeaderText = "接合部"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 150
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.HeaderText = "L0"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        Me.DataGridViewTextBoxColumn33.Width = 60
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.HeaderText = "梁サイズ"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        Me.DataGridViewTextBoxColumn31.Width = 150
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.HeaderText = "F値"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        Me.DataGridViewTextBoxColumn32.Width = 45
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.HeaderText = "w"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.ReadOnly = True
        Me.DataGridViewTextBoxColumn34.Width = 60
        '
        'Column4
        '
        Me.Column4.HeaderText = "補強タイプ"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 70
        '
        'Column5
        '
        Me.Column5.HeaderText = "R1"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 40
        '
        'Column6
        '
        Me.Column6.HeaderText = "R2"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 40
        '
        'Column7
        '
        Me.Column7.HeaderText = "R3"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 40
        '
        'Column8
        '
        Me.Column8.HeaderText = "ハンチ"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 45
        '
        'dgvHRing
        '
        Me.dgvHRing.AllowUserToAddRows = False
        Me.dgvHRing.AllowUserToDeleteRows = False
        Me.dgvHRing.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHRing.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.タイプ指定, Me.応力, Me.DataGridViewTextBoxColumn25})
        Me.dgvHRing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHRing.Name = "dgvHRing"
        Me.dgvHRing.ReadOnly = True
        Me.dgvHRing.RowHeadersWidth = 24
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "No"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Width = 40
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "d"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.Width = 50
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "リング"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.Width = 90
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "Lh'"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        Me.DataGridViewTextBoxColumn23.Width = 60
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.HeaderText = "E"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Width = 50
        '
        'タイプ指定
        '
        Me.タイプ指定.HeaderText = "S/N指定"
        Me.タイプ指定.Name = "タイプ指定"
        Me.タイプ指定.ReadOnly = True
        Me.タイプ指定.Width = 60
        '
        '応力
        '
        Me.応力.HeaderText = "応力"
        Me.応力.Name = "応力"
        Me.応力.ReadOnly = True
        Me.応力.Width = 40
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.HeaderText = "判定"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Width = 90
        '
        'dgvZone
        '
        Me.dgvZone.AllowUserToAddRows = False
        Me.dgvZone.AllowUserToDeleteRows = False
        Me.dgvZone.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvZone.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn2})
        Me.dgvZone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvZone.Name = "dgvZone"
        Me.dgvZone.ReadOnly = True
        Me.dgvZone.RowHeadersWidth = 24
        Me.dgvZone.Visible = False
        '
        'Column3
        '
        Me.Column3.HeaderText = "リング"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 90
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Lh'の範囲"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 200
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Eの範囲"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 120
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "EGリング検討"
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EGリング検討ソフト Ver.3"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.dgvHari, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvHRing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvZone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture123, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
