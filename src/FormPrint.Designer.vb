<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPrint
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents btnTitleFont As System.Windows.Forms.Button
    Public WithEvents txtTitle As System.Windows.Forms.TextBox
    Public WithEvents chkTitle As System.Windows.Forms.CheckBox
    Public WithEvents chkName As System.Windows.Forms.CheckBox
    Public WithEvents chkDate As System.Windows.Forms.CheckBox
    Public WithEvents chkTime As System.Windows.Forms.CheckBox
    Public WithEvents chkPage As System.Windows.Forms.CheckBox
    Public WithEvents grpHeader As System.Windows.Forms.GroupBox
    Public WithEvents btnPreview As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents btnFont As System.Windows.Forms.Button
    Public WithEvents optSelect As System.Windows.Forms.RadioButton
    Public WithEvents optAll As System.Windows.Forms.RadioButton
    Public WithEvents grpRange As System.Windows.Forms.GroupBox
    Public WithEvents Line2 As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpHeader = New System.Windows.Forms.GroupBox()
        Me.btnTitleFont = New System.Windows.Forms.Button()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.chkTitle = New System.Windows.Forms.CheckBox()
        Me.chkName = New System.Windows.Forms.CheckBox()
        Me.chkDate = New System.Windows.Forms.CheckBox()
        Me.chkTime = New System.Windows.Forms.CheckBox()
        Me.chkPage = New System.Windows.Forms.CheckBox()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnFont = New System.Windows.Forms.Button()
        Me.grpRange = New System.Windows.Forms.GroupBox()
        Me.optSelect = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.Line2 = New System.Windows.Forms.Label()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.btnPrinter = New System.Windows.Forms.Button()
        Me.grpPaper = New System.Windows.Forms.GroupBox()
        Me.cmbPaperSize = New System.Windows.Forms.ComboBox()
        Me.lblPaperSize = New System.Windows.Forms.Label()
        Me.FrameOri = New System.Windows.Forms.GroupBox()
        Me.optLand = New System.Windows.Forms.RadioButton()
        Me.optPort = New System.Windows.Forms.RadioButton()
        Me.chkKomaLen = New System.Windows.Forms.CheckBox()
        Me.cmbKomaLen = New System.Windows.Forms.ComboBox()
        Me.grpMargin = New System.Windows.Forms.GroupBox()
        Me.txtMarginRight = New System.Windows.Forms.TextBox()
        Me.txtMarginLeft = New System.Windows.Forms.TextBox()
        Me.txtMarginBottom = New System.Windows.Forms.TextBox()
        Me.txtMarginTop = New System.Windows.Forms.TextBox()
        Me.lblMarginRight = New System.Windows.Forms.Label()
        Me.lblMarginLeft = New System.Windows.Forms.Label()
        Me.lblMarginBottom = New System.Windows.Forms.Label()
        Me.lblMarginTop = New System.Windows.Forms.Label()
        Me.lblPrinterName = New System.Windows.Forms.Label()
        Me.cmbPrinterName = New System.Windows.Forms.ComboBox()
        Me.chkClip = New System.Windows.Forms.CheckBox()
        Me.btnClip = New System.Windows.Forms.Button()
        Me.chkKamoku = New System.Windows.Forms.CheckBox()
        Me.chkJikoku = New System.Windows.Forms.CheckBox()
        Me.grpKoma = New System.Windows.Forms.GroupBox()
        Me.chkJikokuKan = New System.Windows.Forms.CheckBox()
        Me.chkKamokuKan = New System.Windows.Forms.CheckBox()
        Me.grpHeader.SuspendLayout()
        Me.grpRange.SuspendLayout()
        Me.grpPaper.SuspendLayout()
        Me.FrameOri.SuspendLayout()
        Me.grpMargin.SuspendLayout()
        Me.grpKoma.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpHeader
        '
        Me.grpHeader.Controls.Add(Me.btnTitleFont)
        Me.grpHeader.Controls.Add(Me.txtTitle)
        Me.grpHeader.Controls.Add(Me.chkTitle)
        Me.grpHeader.Controls.Add(Me.chkName)
        Me.grpHeader.Controls.Add(Me.chkDate)
        Me.grpHeader.Controls.Add(Me.chkTime)
        Me.grpHeader.Controls.Add(Me.chkPage)
        Me.grpHeader.Location = New System.Drawing.Point(299, 55)
        Me.grpHeader.Margin = New System.Windows.Forms.Padding(4)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Padding = New System.Windows.Forms.Padding(4)
        Me.grpHeader.Size = New System.Drawing.Size(451, 231)
        Me.grpHeader.TabIndex = 8
        Me.grpHeader.TabStop = False
        Me.grpHeader.Text = "ヘッダー"
        '
        'btnTitleFont
        '
        Me.btnTitleFont.Location = New System.Drawing.Point(243, 20)
        Me.btnTitleFont.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTitleFont.Name = "btnTitleFont"
        Me.btnTitleFont.Size = New System.Drawing.Size(172, 31)
        Me.btnTitleFont.TabIndex = 1
        Me.btnTitleFont.Text = "タイトルフォントの設定"
        Me.btnTitleFont.UseVisualStyleBackColor = False
        '
        'txtTitle
        '
        Me.txtTitle.AcceptsReturn = True
        Me.txtTitle.Location = New System.Drawing.Point(43, 60)
        Me.txtTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(371, 22)
        Me.txtTitle.TabIndex = 2
        Me.txtTitle.Text = "Text1"
        '
        'chkTitle
        '
        Me.chkTitle.AutoSize = True
        Me.chkTitle.Location = New System.Drawing.Point(21, 20)
        Me.chkTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTitle.Name = "chkTitle"
        Me.chkTitle.Size = New System.Drawing.Size(73, 19)
        Me.chkTitle.TabIndex = 0
        Me.chkTitle.Text = "タイトル"
        Me.chkTitle.UseVisualStyleBackColor = False
        '
        'chkName
        '
        Me.chkName.AutoSize = True
        Me.chkName.Location = New System.Drawing.Point(21, 90)
        Me.chkName.Margin = New System.Windows.Forms.Padding(4)
        Me.chkName.Name = "chkName"
        Me.chkName.Size = New System.Drawing.Size(86, 19)
        Me.chkName.TabIndex = 3
        Me.chkName.Text = "ファイル名"
        Me.chkName.UseVisualStyleBackColor = False
        '
        'chkDate
        '
        Me.chkDate.AutoSize = True
        Me.chkDate.Location = New System.Drawing.Point(21, 120)
        Me.chkDate.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDate.Name = "chkDate"
        Me.chkDate.Size = New System.Drawing.Size(59, 19)
        Me.chkDate.TabIndex = 4
        Me.chkDate.Text = "日付"
        Me.chkDate.UseVisualStyleBackColor = False
        '
        'chkTime
        '
        Me.chkTime.AutoSize = True
        Me.chkTime.Location = New System.Drawing.Point(21, 150)
        Me.chkTime.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTime.Name = "chkTime"
        Me.chkTime.Size = New System.Drawing.Size(59, 19)
        Me.chkTime.TabIndex = 5
        Me.chkTime.Text = "時刻"
        Me.chkTime.UseVisualStyleBackColor = False
        '
        'chkPage
        '
        Me.chkPage.AutoSize = True
        Me.chkPage.Location = New System.Drawing.Point(21, 180)
        Me.chkPage.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPage.Name = "chkPage"
        Me.chkPage.Size = New System.Drawing.Size(65, 19)
        Me.chkPage.TabIndex = 6
        Me.chkPage.Text = "ページ"
        Me.chkPage.UseVisualStyleBackColor = False
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(322, 506)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(129, 41)
        Me.btnPreview.TabIndex = 13
        Me.btnPreview.Text = "印刷プレビュー"
        Me.btnPreview.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(621, 506)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(129, 41)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(472, 506)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(129, 41)
        Me.btnPrint.TabIndex = 14
        Me.btnPrint.Text = "印刷"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnFont
        '
        Me.btnFont.Location = New System.Drawing.Point(568, 12)
        Me.btnFont.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(129, 31)
        Me.btnFont.TabIndex = 1
        Me.btnFont.Text = "フォントの設定"
        Me.btnFont.UseVisualStyleBackColor = False
        '
        'grpRange
        '
        Me.grpRange.Controls.Add(Me.optSelect)
        Me.grpRange.Controls.Add(Me.optAll)
        Me.grpRange.Location = New System.Drawing.Point(28, 55)
        Me.grpRange.Margin = New System.Windows.Forms.Padding(4)
        Me.grpRange.Name = "grpRange"
        Me.grpRange.Padding = New System.Windows.Forms.Padding(4)
        Me.grpRange.Size = New System.Drawing.Size(161, 101)
        Me.grpRange.TabIndex = 2
        Me.grpRange.TabStop = False
        Me.grpRange.Text = "印刷範囲"
        '
        'optSelect
        '
        Me.optSelect.AutoSize = True
        Me.optSelect.Location = New System.Drawing.Point(21, 60)
        Me.optSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.optSelect.Name = "optSelect"
        Me.optSelect.Size = New System.Drawing.Size(88, 19)
        Me.optSelect.TabIndex = 1
        Me.optSelect.TabStop = True
        Me.optSelect.Text = "選択部分"
        Me.optSelect.UseVisualStyleBackColor = False
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Checked = True
        Me.optAll.Location = New System.Drawing.Point(21, 30)
        Me.optAll.Margin = New System.Windows.Forms.Padding(4)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(65, 19)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = True
        Me.optAll.Text = "すべて"
        Me.optAll.UseVisualStyleBackColor = False
        '
        'Line2
        '
        Me.Line2.Location = New System.Drawing.Point(7, 438)
        Me.Line2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(725, 1)
        Me.Line2.TabIndex = 26
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'btnPrinter
        '
        Me.btnPrinter.Location = New System.Drawing.Point(28, 516)
        Me.btnPrinter.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrinter.Name = "btnPrinter"
        Me.btnPrinter.Size = New System.Drawing.Size(129, 31)
        Me.btnPrinter.TabIndex = 11
        Me.btnPrinter.Text = "詳細設定印刷"
        Me.btnPrinter.UseVisualStyleBackColor = False
        '
        'grpPaper
        '
        Me.grpPaper.Controls.Add(Me.cmbPaperSize)
        Me.grpPaper.Controls.Add(Me.lblPaperSize)
        Me.grpPaper.Controls.Add(Me.FrameOri)
        Me.grpPaper.Location = New System.Drawing.Point(299, 310)
        Me.grpPaper.Margin = New System.Windows.Forms.Padding(4)
        Me.grpPaper.Name = "grpPaper"
        Me.grpPaper.Padding = New System.Windows.Forms.Padding(4)
        Me.grpPaper.Size = New System.Drawing.Size(259, 158)
        Me.grpPaper.TabIndex = 9
        Me.grpPaper.TabStop = False
        Me.grpPaper.Text = "用紙"
        '
        'cmbPaperSize
        '
        Me.cmbPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaperSize.FormattingEnabled = True
        Me.cmbPaperSize.Location = New System.Drawing.Point(72, 22)
        Me.cmbPaperSize.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbPaperSize.Name = "cmbPaperSize"
        Me.cmbPaperSize.Size = New System.Drawing.Size(177, 23)
        Me.cmbPaperSize.TabIndex = 0
        '
        'lblPaperSize
        '
        Me.lblPaperSize.AutoSize = True
        Me.lblPaperSize.Location = New System.Drawing.Point(19, 30)
        Me.lblPaperSize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPaperSize.Name = "lblPaperSize"
        Me.lblPaperSize.Size = New System.Drawing.Size(42, 15)
        Me.lblPaperSize.TabIndex = 1
        Me.lblPaperSize.Text = "サイズ"
        '
        'FrameOri
        '
        Me.FrameOri.Controls.Add(Me.optLand)
        Me.FrameOri.Controls.Add(Me.optPort)
        Me.FrameOri.Location = New System.Drawing.Point(21, 72)
        Me.FrameOri.Margin = New System.Windows.Forms.Padding(4)
        Me.FrameOri.Name = "FrameOri"
        Me.FrameOri.Padding = New System.Windows.Forms.Padding(4)
        Me.FrameOri.Size = New System.Drawing.Size(196, 62)
        Me.FrameOri.TabIndex = 1
        Me.FrameOri.TabStop = False
        Me.FrameOri.Text = "向き"
        '
        'optLand
        '
        Me.optLand.AutoSize = True
        Me.optLand.Location = New System.Drawing.Point(109, 22)
        Me.optLand.Margin = New System.Windows.Forms.Padding(4)
        Me.optLand.Name = "optLand"
        Me.optLand.Size = New System.Drawing.Size(43, 19)
        Me.optLand.TabIndex = 1
        Me.optLand.TabStop = True
        Me.optLand.Text = "横"
        Me.optLand.UseVisualStyleBackColor = True
        '
        'optPort
        '
        Me.optPort.AutoSize = True
        Me.optPort.Location = New System.Drawing.Point(21, 22)
        Me.optPort.Margin = New System.Windows.Forms.Padding(4)
        Me.optPort.Name = "optPort"
        Me.optPort.Size = New System.Drawing.Size(43, 19)
        Me.optPort.TabIndex = 0
        Me.optPort.TabStop = True
        Me.optPort.Text = "縦"
        Me.optPort.UseVisualStyleBackColor = True
        '
        'chkKomaLen
        '
        Me.chkKomaLen.AutoSize = True
        Me.chkKomaLen.Location = New System.Drawing.Point(28, 395)
        Me.chkKomaLen.Margin = New System.Windows.Forms.Padding(4)
        Me.chkKomaLen.Name = "chkKomaLen"
        Me.chkKomaLen.Size = New System.Drawing.Size(222, 19)
        Me.chkKomaLen.TabIndex = 5
        Me.chkKomaLen.Text = "コマ幅を　□□□□　に固定する"
        Me.chkKomaLen.UseVisualStyleBackColor = True
        '
        'cmbKomaLen
        '
        Me.cmbKomaLen.FormattingEnabled = True
        Me.cmbKomaLen.Location = New System.Drawing.Point(101, 393)
        Me.cmbKomaLen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbKomaLen.MaxLength = 2
        Me.cmbKomaLen.Name = "cmbKomaLen"
        Me.cmbKomaLen.Size = New System.Drawing.Size(65, 23)
        Me.cmbKomaLen.TabIndex = 6
        '
        'grpMargin
        '
        Me.grpMargin.Controls.Add(Me.txtMarginRight)
        Me.grpMargin.Controls.Add(Me.txtMarginLeft)
        Me.grpMargin.Controls.Add(Me.txtMarginBottom)
        Me.grpMargin.Controls.Add(Me.txtMarginTop)
        Me.grpMargin.Controls.Add(Me.lblMarginRight)
        Me.grpMargin.Controls.Add(Me.lblMarginLeft)
        Me.grpMargin.Controls.Add(Me.lblMarginBottom)
        Me.grpMargin.Controls.Add(Me.lblMarginTop)
        Me.grpMargin.Location = New System.Drawing.Point(581, 310)
        Me.grpMargin.Margin = New System.Windows.Forms.Padding(4)
        Me.grpMargin.Name = "grpMargin"
        Me.grpMargin.Padding = New System.Windows.Forms.Padding(4)
        Me.grpMargin.Size = New System.Drawing.Size(169, 158)
        Me.grpMargin.TabIndex = 10
        Me.grpMargin.TabStop = False
        Me.grpMargin.Text = "余白(㎜)"
        '
        'txtMarginRight
        '
        Me.txtMarginRight.Location = New System.Drawing.Point(81, 118)
        Me.txtMarginRight.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMarginRight.MaxLength = 3
        Me.txtMarginRight.Name = "txtMarginRight"
        Me.txtMarginRight.Size = New System.Drawing.Size(51, 22)
        Me.txtMarginRight.TabIndex = 3
        '
        'txtMarginLeft
        '
        Me.txtMarginLeft.Location = New System.Drawing.Point(81, 86)
        Me.txtMarginLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMarginLeft.MaxLength = 3
        Me.txtMarginLeft.Name = "txtMarginLeft"
        Me.txtMarginLeft.Size = New System.Drawing.Size(51, 22)
        Me.txtMarginLeft.TabIndex = 2
        '
        'txtMarginBottom
        '
        Me.txtMarginBottom.Location = New System.Drawing.Point(81, 55)
        Me.txtMarginBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMarginBottom.MaxLength = 3
        Me.txtMarginBottom.Name = "txtMarginBottom"
        Me.txtMarginBottom.Size = New System.Drawing.Size(51, 22)
        Me.txtMarginBottom.TabIndex = 1
        '
        'txtMarginTop
        '
        Me.txtMarginTop.Location = New System.Drawing.Point(81, 22)
        Me.txtMarginTop.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMarginTop.MaxLength = 3
        Me.txtMarginTop.Name = "txtMarginTop"
        Me.txtMarginTop.Size = New System.Drawing.Size(51, 22)
        Me.txtMarginTop.TabIndex = 0
        '
        'lblMarginRight
        '
        Me.lblMarginRight.AutoSize = True
        Me.lblMarginRight.Location = New System.Drawing.Point(19, 121)
        Me.lblMarginRight.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMarginRight.Name = "lblMarginRight"
        Me.lblMarginRight.Size = New System.Drawing.Size(37, 15)
        Me.lblMarginRight.TabIndex = 3
        Me.lblMarginRight.Text = "右端"
        '
        'lblMarginLeft
        '
        Me.lblMarginLeft.AutoSize = True
        Me.lblMarginLeft.Location = New System.Drawing.Point(19, 90)
        Me.lblMarginLeft.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMarginLeft.Name = "lblMarginLeft"
        Me.lblMarginLeft.Size = New System.Drawing.Size(37, 15)
        Me.lblMarginLeft.TabIndex = 2
        Me.lblMarginLeft.Text = "左端"
        '
        'lblMarginBottom
        '
        Me.lblMarginBottom.AutoSize = True
        Me.lblMarginBottom.Location = New System.Drawing.Point(19, 59)
        Me.lblMarginBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMarginBottom.Name = "lblMarginBottom"
        Me.lblMarginBottom.Size = New System.Drawing.Size(37, 15)
        Me.lblMarginBottom.TabIndex = 1
        Me.lblMarginBottom.Text = "下端"
        '
        'lblMarginTop
        '
        Me.lblMarginTop.AutoSize = True
        Me.lblMarginTop.Location = New System.Drawing.Point(19, 26)
        Me.lblMarginTop.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMarginTop.Name = "lblMarginTop"
        Me.lblMarginTop.Size = New System.Drawing.Size(37, 15)
        Me.lblMarginTop.TabIndex = 0
        Me.lblMarginTop.Text = "上端"
        '
        'lblPrinterName
        '
        Me.lblPrinterName.AutoSize = True
        Me.lblPrinterName.Location = New System.Drawing.Point(25, 20)
        Me.lblPrinterName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrinterName.Name = "lblPrinterName"
        Me.lblPrinterName.Size = New System.Drawing.Size(75, 15)
        Me.lblPrinterName.TabIndex = 62
        Me.lblPrinterName.Text = "プリンター名"
        '
        'cmbPrinterName
        '
        Me.cmbPrinterName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrinterName.FormattingEnabled = True
        Me.cmbPrinterName.Location = New System.Drawing.Point(128, 15)
        Me.cmbPrinterName.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbPrinterName.Name = "cmbPrinterName"
        Me.cmbPrinterName.Size = New System.Drawing.Size(375, 23)
        Me.cmbPrinterName.Sorted = True
        Me.cmbPrinterName.TabIndex = 0
        '
        'chkClip
        '
        Me.chkClip.AutoSize = True
        Me.chkClip.Location = New System.Drawing.Point(28, 443)
        Me.chkClip.Margin = New System.Windows.Forms.Padding(4)
        Me.chkClip.Name = "chkClip"
        Me.chkClip.Size = New System.Drawing.Size(195, 19)
        Me.chkClip.TabIndex = 7
        Me.chkClip.Text = "出力先をクリップボードにする"
        Me.chkClip.UseVisualStyleBackColor = False
        '
        'btnClip
        '
        Me.btnClip.Location = New System.Drawing.Point(172, 506)
        Me.btnClip.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClip.Name = "btnClip"
        Me.btnClip.Size = New System.Drawing.Size(129, 41)
        Me.btnClip.TabIndex = 12
        Me.btnClip.Text = "クリップボードへ"
        Me.btnClip.UseVisualStyleBackColor = False
        '
        'chkKamoku
        '
        Me.chkKamoku.AutoSize = True
        Me.chkKamoku.Location = New System.Drawing.Point(21, 30)
        Me.chkKamoku.Margin = New System.Windows.Forms.Padding(4)
        Me.chkKamoku.Name = "chkKamoku"
        Me.chkKamoku.Size = New System.Drawing.Size(139, 19)
        Me.chkKamoku.TabIndex = 0
        Me.chkKamoku.Text = "科目名を印刷する"
        Me.chkKamoku.UseVisualStyleBackColor = False
        '
        'chkJikoku
        '
        Me.chkJikoku.AutoSize = True
        Me.chkJikoku.Location = New System.Drawing.Point(21, 100)
        Me.chkJikoku.Margin = New System.Windows.Forms.Padding(4)
        Me.chkJikoku.Name = "chkJikoku"
        Me.chkJikoku.Size = New System.Drawing.Size(192, 19)
        Me.chkJikoku.TabIndex = 2
        Me.chkJikoku.Text = "開始・終了時刻を印刷する"
        Me.chkJikoku.UseVisualStyleBackColor = False
        '
        'grpKoma
        '
        Me.grpKoma.Controls.Add(Me.chkJikokuKan)
        Me.grpKoma.Controls.Add(Me.chkKamokuKan)
        Me.grpKoma.Controls.Add(Me.chkKamoku)
        Me.grpKoma.Controls.Add(Me.chkJikoku)
        Me.grpKoma.Location = New System.Drawing.Point(28, 186)
        Me.grpKoma.Name = "grpKoma"
        Me.grpKoma.Size = New System.Drawing.Size(250, 169)
        Me.grpKoma.TabIndex = 3
        Me.grpKoma.TabStop = False
        Me.grpKoma.Text = "コマの設定"
        '
        'chkJikokuKan
        '
        Me.chkJikokuKan.AutoSize = True
        Me.chkJikokuKan.Location = New System.Drawing.Point(42, 128)
        Me.chkJikokuKan.Margin = New System.Windows.Forms.Padding(4)
        Me.chkJikokuKan.Name = "chkJikokuKan"
        Me.chkJikokuKan.Size = New System.Drawing.Size(150, 19)
        Me.chkJikokuKan.TabIndex = 3
        Me.chkJikokuKan.Text = "監督のみに印刷する"
        Me.chkJikokuKan.UseVisualStyleBackColor = False
        '
        'chkKamokuKan
        '
        Me.chkKamokuKan.AutoSize = True
        Me.chkKamokuKan.Location = New System.Drawing.Point(42, 58)
        Me.chkKamokuKan.Margin = New System.Windows.Forms.Padding(4)
        Me.chkKamokuKan.Name = "chkKamokuKan"
        Me.chkKamokuKan.Size = New System.Drawing.Size(150, 19)
        Me.chkKamokuKan.TabIndex = 1
        Me.chkKamokuKan.Text = "監督のみに印刷する"
        Me.chkKamokuKan.UseVisualStyleBackColor = False
        '
        'FormPrint
        '
        Me.AcceptButton = Me.btnPrint
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(763, 564)
        Me.Controls.Add(Me.grpKoma)
        Me.Controls.Add(Me.btnClip)
        Me.Controls.Add(Me.chkClip)
        Me.Controls.Add(Me.lblPrinterName)
        Me.Controls.Add(Me.cmbPrinterName)
        Me.Controls.Add(Me.grpMargin)
        Me.Controls.Add(Me.cmbKomaLen)
        Me.Controls.Add(Me.chkKomaLen)
        Me.Controls.Add(Me.grpPaper)
        Me.Controls.Add(Me.btnPrinter)
        Me.Controls.Add(Me.grpHeader)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnFont)
        Me.Controls.Add(Me.grpRange)
        Me.Controls.Add(Me.Line2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPrint"
        Me.Text = "印刷の設定"
        Me.grpHeader.ResumeLayout(False)
        Me.grpHeader.PerformLayout()
        Me.grpRange.ResumeLayout(False)
        Me.grpRange.PerformLayout()
        Me.grpPaper.ResumeLayout(False)
        Me.grpPaper.PerformLayout()
        Me.FrameOri.ResumeLayout(False)
        Me.FrameOri.PerformLayout()
        Me.grpMargin.ResumeLayout(False)
        Me.grpMargin.PerformLayout()
        Me.grpKoma.ResumeLayout(False)
        Me.grpKoma.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Public WithEvents btnPrinter As System.Windows.Forms.Button
    Friend WithEvents grpPaper As System.Windows.Forms.GroupBox
    Friend WithEvents FrameOri As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaperSize As System.Windows.Forms.Label
    Friend WithEvents optLand As System.Windows.Forms.RadioButton
    Friend WithEvents optPort As System.Windows.Forms.RadioButton
    Friend WithEvents chkKomaLen As System.Windows.Forms.CheckBox
    Friend WithEvents cmbKomaLen As System.Windows.Forms.ComboBox
    Friend WithEvents grpMargin As System.Windows.Forms.GroupBox
    Friend WithEvents txtMarginRight As System.Windows.Forms.TextBox
    Friend WithEvents txtMarginLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtMarginBottom As System.Windows.Forms.TextBox
    Friend WithEvents txtMarginTop As System.Windows.Forms.TextBox
    Friend WithEvents lblMarginRight As System.Windows.Forms.Label
    Friend WithEvents lblMarginLeft As System.Windows.Forms.Label
    Friend WithEvents lblMarginBottom As System.Windows.Forms.Label
    Friend WithEvents lblMarginTop As System.Windows.Forms.Label
    Friend WithEvents lblPrinterName As System.Windows.Forms.Label
    Friend WithEvents cmbPrinterName As System.Windows.Forms.ComboBox
    Public WithEvents chkClip As System.Windows.Forms.CheckBox
    Public WithEvents btnClip As System.Windows.Forms.Button
    Public WithEvents chkKamoku As System.Windows.Forms.CheckBox
    Public WithEvents chkJikoku As System.Windows.Forms.CheckBox
    Friend WithEvents grpKoma As System.Windows.Forms.GroupBox
    Public WithEvents chkJikokuKan As System.Windows.Forms.CheckBox
    Public WithEvents chkKamokuKan As System.Windows.Forms.CheckBox
End Class
