' This form loads the print settings from shared variables, lets the user edit them, and before
' any output writes them back through GetOption. Each output button calls GetOption first, which
' takes the row range PA..PB from the active FormData grid and calls SetPage, and skips output
' when PA is greater than PB. Printing runs through PrintDocument1: BeginPrint resets PageNo and
' KeisenF, and each PrintPage stores its event args in PrinterObject before SetPrint and PrintTTM.
' Clipboard mode (chkClip) disables the printer controls through SetOutStyle and sends output
' through PrintClip instead.
Imports System.Drawing.Printing

Class FormPrint

	Private Sub FormPrint_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim Fm As FormData
		Dim i As Integer

		' The active MDI child supplies the window title here and, in GetOption, the grid and row
		' count.
		Fm = FormMain.ActiveMdiChild

		LoadForm(Me)
		Me.Text = Fm.Text & "印刷"

		' On first use PrinterName is Nothing, so it starts as the printer that PrintDocument1's
		' settings report.
		If PrinterName Is Nothing Then PrinterName = PrintDocument1.PrinterSettings.PrinterName
		SetPrinterName(cmbPrinterName)
		' If SetPrinterName added no printers, the form closes before any other control is set up.
		If cmbPrinterName.Items.Count = 0 Then
			Close()
			Exit Sub
		End If
		AdjustControl(chkKomaLen, cmbKomaLen)
		' The selected-rows option is offered only when CheckSelectRow reports a selection;
		' otherwise the all-rows option is forced.
		If CheckSelectRow(Fm.DataGridView1) Then
			optSelect.Checked = True
			optSelect.Enabled = True
		Else
			optAll.Checked = True
			optSelect.Enabled = False
		End If

		grpKoma.Visible = False
		' Menus numbered below pDataL hide the width controls; BeginPrint uses the same split to
		' set KeisenF.
		If MenuNo < pDataL Then
			chkKomaLen.Visible = False
			cmbKomaLen.Visible = False
		Else
			chkKomaLen.Visible = True
			cmbKomaLen.Visible = True
			cmbKomaLen.Items.Clear()
			' The list offers widths 4 to 8, while cmbKomaLen_Leave passes 2 and 20 to
			' CheckTextLeave for typed values.
			For i = 4 To 8
				cmbKomaLen.Items.Add(i)
			Next
			chkKomaLen.Checked = KomaLenF(MenuNo)
			cmbKomaLen.Text = CStr(KomaLen(MenuNo))

			' The subject and time group is shown only for pTableT. Each "Kan" box is enabled only
			' while its parent box is checked, and it holds the inverse of its *AllF flag.
			If MenuNo = pTableT Then
				grpKoma.Visible = True
				chkKamoku.Checked = KamokuF
				chkKamokuKan.Enabled = KamokuF
				chkKamokuKan.Checked = Not KamokuAllF
				chkJikoku.Checked = JikokuF
				chkJikokuKan.Enabled = JikokuF
				chkJikokuKan.Checked = Not JikokuAllF
			End If
		End If

		chkClip.Checked = PrintClipF
		chkTitle.Checked = HTitleF
		chkName.Checked = HNameF
		chkDate.Checked = HDateF
		chkTime.Checked = HTimeF
		chkPage.Checked = HPageF
		txtTitle.Text = HTitle
		If Landscape Then
			optLand.Checked = True
		Else
			optPort.Checked = True
		End If

		txtMarginTop.Text = CStr(MarginTopM)
		txtMarginBottom.Text = CStr(MarginBottomM)
		txtMarginLeft.Text = CStr(MarginLeftM)
		txtMarginRight.Text = CStr(MarginRightM)
		SetOutStyle()

		cmbPrinterName.Select()
	End Sub

	'---------------------------------------------------
	'	ファインキー・ヘルプ表示
	'---------------------------------------------------
	Private Sub FormPrint_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		' F1 opens the printing topic of the help file.
		If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
			System.Windows.Forms.Help.ShowHelp(FormMain, HelpFile, System.Windows.Forms.HelpNavigator.Topic, "ファイル.htm#印刷")
		End If
	End Sub

	Private Sub FormPrint_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		SaveForm(Me, Nothing)
	End Sub

	Private Sub cmbPrinterName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPrinterName.SelectedIndexChanged
		Dim PageSize As PaperSize

		' Changing the printer refills the paper list from that printer's own sizes.
		PrintDocument1.PrinterSettings.PrinterName = cmbPrinterName.Text

		cmbPaperSize.Items.Clear()
		cmbPaperSize.DisplayMember = "PaperName"

		For Each PageSize In PrintDocument1.PrinterSettings.PaperSizes
			cmbPaperSize.Items.Add(PageSize)
			' The size is matched on the name GetOption stores (PaperKey). If several match, the last
			' one stays selected.
			If PaperKey(PageSize) = PaperKind Then
				cmbPaperSize.SelectedIndex = cmbPaperSize.Items.Count - 1
			End If
		Next PageSize
		' When no size matches the stored PaperKind, the first size in the list is selected.
		If cmbPaperSize.SelectedIndex < 0 Then
			cmbPaperSize.SelectedIndex = 0
		End If
	End Sub

	''' <summary>The name of a size's Kind, or its PaperName where the Kind is Custom (as Mono reports most sizes).</summary>
	Private Function PaperKey(ByVal P As PaperSize) As String
		Return If(P.Kind = Printing.PaperKind.Custom, P.PaperName, P.Kind.ToString)
	End Function

	Private Sub chkKamoku_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkKamoku.CheckedChanged
		chkKamokuKan.Enabled = chkKamoku.Checked
	End Sub

	Private Sub chkJikoku_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkJikoku.CheckedChanged
		chkJikokuKan.Enabled = chkJikoku.Checked
	End Sub
	Private Sub chkClip_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkClip.CheckedChanged
		SetOutStyle()
	End Sub

	''' <summary>
	''' Clip mode disables every printer-related control and leaves only btnClip, and off clip mode
	''' does the reverse. Either way the output buttons also depend on UsableA.
	''' </summary>
	Private Sub SetOutStyle()
		If Not chkClip.Checked Then
			cmbPrinterName.Enabled = True
			grpHeader.Enabled = True
			grpPaper.Enabled = True
			grpMargin.Enabled = True
			chkKomaLen.Enabled = True
			cmbKomaLen.Enabled = True
			btnFont.Enabled = True
			btnTitleFont.Enabled = True
			btnPrinter.Enabled = UsableA
			btnPreview.Enabled = UsableA
			btnPrint.Enabled = UsableA
			btnClip.Enabled = False
		Else
			cmbPrinterName.Enabled = False
			grpHeader.Enabled = False
			grpPaper.Enabled = False
			grpMargin.Enabled = False
			chkKomaLen.Enabled = False
			cmbKomaLen.Enabled = False
			btnFont.Enabled = False
			btnTitleFont.Enabled = False
			btnPrinter.Enabled = False
			btnPreview.Enabled = False
			btnPrint.Enabled = False
			btnClip.Enabled = UsableA
		End If
	End Sub
	Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
		GetOption()

		' An empty range shows here as PA > PB. For example, printing all rows with NE = 0 gives
		' PA = 1 and PB = 0.
		If PA > PB Then
			MsgOkE("印刷できるものはありません。")
			Exit Sub
		End If

		Try
			PrintDocument1.DefaultPageSettings = PageSetting
			' Mono's preview sizes each page from the paper alone, so a landscape page is previewed
			' on the paper turned; the print below takes PageSetting again.
			If Landscape AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
				PrintDocument1.DefaultPageSettings = PageSetting.Clone()
				PrintDocument1.DefaultPageSettings.PaperSize = New PaperSize(PaperSize.PaperName, PaperSize.Height, PaperSize.Width)
				PrintDocument1.DefaultPageSettings.Landscape = False
			End If
			FormPreview.PrintPreviewControl1.Document = PrintDocument1
			FormPreview.ShowDialog()
			' If OkF is false when the preview closes, nothing is printed and the form stays open.
			If Not OkF Then Exit Sub

			' PageSetting is assigned again because the Mono branch may have replaced the settings
			' with a turned clone.
			PrintDocument1.DefaultPageSettings = PageSetting
			PrintDialog1.Document = PrintDocument1
			PrintDocument1.Print()
			Me.Close()
		Catch ex As Exception
			MsgOkE(ErrorToString())
		End Try
	End Sub

	''' <summary>
	''' Prints straight to the chosen printer without showing the print dialog.
	''' </summary>
	Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
		GetOption()

		If PA > PB Then
			MsgOkE("印刷できるものはありません。")
			Exit Sub
		End If

		PrintDocument1.DefaultPageSettings = PageSetting
		PrintDialog1.Document = PrintDocument1
		Try
			PrintDocument1.Print()
			Close()
		Catch ex As Exception
			MsgOkE(ErrorToString())
		End Try
	End Sub

	Private Sub btnPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrinter.Click
		GetOption()

		PrintDocument1.DefaultPageSettings = PageSetting
		PrintDialog1.AllowPrintToFile = False
		PrintDialog1.Document = PrintDocument1

		' Here the range is checked only after the dialog, so the dialog appears even when there
		' is nothing to print.
		If PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			If PA > PB Then
				MsgOkE("印刷できるものはありません。")
				Exit Sub
			End If

			Try
				PrintDocument1.Print()
				Me.Close()
			Catch ex As Exception
				MsgOkE(ErrorToString())
			End Try
		End If
	End Sub


	''' <summary>
	''' Sends the output through PrintClip instead of a printer, then closes the form.
	''' </summary>
	Private Sub btnClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClip.Click
		GetOption()

		If PA > PB Then
			MsgOkE("出力できるものはありません。")
			Exit Sub
		End If

		Try
			PrintClip()
			Close()
		Catch ex As Exception
			MsgOkE(ErrorToString())
		End Try
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub btnFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFont.Click
		Dim Dlg As FontDialog = FormMain.FontDialog1

		' The dialog is FormMain's shared FontDialog1, preset with the current printer font. Only
		' OK changes the stored name and size.
		Dlg.Font = New System.Drawing.Font(PrinterFontName, PrinterFontSize)

		If Dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
			PrinterFontName = Dlg.Font.Name
			PrinterFontSize = Dlg.Font.Size
		End If
		Dlg = Nothing
	End Sub

	Private Sub btnTitleFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTitleFont.Click
		Dim Dlg As FontDialog = FormMain.FontDialog1

		' Same flow as btnFont_Click, but for the title font.
		Dlg.Font = New System.Drawing.Font(TitleFontName, TitleFontSize)

		If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
			TitleFontName = Dlg.Font.Name
			TitleFontSize = Dlg.Font.Size
		End If
		Dlg = Nothing
	End Sub

	Private Sub cmbKomaLen_Leave(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles cmbKomaLen.Leave
		With cmbKomaLen
			CheckTextLeave(.Text, 2, 20, 0)
		End With
	End Sub

	Private Sub txtMargin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMarginTop.Leave, txtMarginBottom.Leave, txtMarginLeft.Leave, txtMarginRight.Leave
		' One handler serves all four margin boxes, so the sender is cast to get the box that lost
		' focus.
		With DirectCast(eventSender, System.Windows.Forms.TextBox)
			CheckTextLeave(.Text, 0, 100, 0)
		End With
	End Sub

	Private Sub GetOption()
		Dim Fm As FormData

		Fm = FormMain.ActiveMdiChild

		'印刷範囲の取得
		If optAll.Checked = True Then
			AllPrintF = True
		Else
			AllPrintF = False
		End If
		'コマ幅の取得
		If chkKomaLen.Enabled = True Then
			KomaLenF(MenuNo) = chkKomaLen.Checked
			KomaLen(MenuNo) = IVal(cmbKomaLen.Text)
		End If
		'科目名、開始・終了時刻の印刷の取得
		If MenuNo = pTableT Then
			KamokuF = chkKamoku.Checked
			KamokuAllF = Not chkKamokuKan.Checked
			JikokuF = chkJikoku.Checked
			JikokuAllF = Not chkJikokuKan.Checked
		End If

		PrintClipF = chkClip.Checked

		'ヘッダーの取得
		HTitleF = chkTitle.Checked
		HNameF = chkName.Checked
		HDateF = chkDate.Checked
		HTimeF = chkTime.Checked
		HPageF = chkPage.Checked
		HTitle = txtTitle.Text
		' GetHeader is called only after all the header flags and the title are stored.
		GetHeader()

		With Fm
		'印刷範囲（抽出モードあり）
			If AllPrintF Then
				' All rows means 1 to NE. A selection is clamped to NE: rows 5 to 12 with NE = 10
				' give PA = 5 and PB = 10.
				PA = 1 : PB = .NE
			Else
				GetSelectRows(.DataGridView1, PA, PB)
				If PB > .NE Then PB = .NE
			End If
		End With

		PrinterName = cmbPrinterName.Text
		' PaperKind is kept as PaperKey, and the next load matches sizes on that name.
		PaperSize = cmbPaperSize.SelectedItem
		' The paper is stored under its PaperKey name, which cmbPrinterName_SelectedIndexChanged
		' matches on the next load.
		PaperKind = PaperKey(PaperSize)
		If optLand.Checked = True Then
			Landscape = True
		Else
			Landscape = False
		End If

		MarginTopM = IVal(txtMarginTop.Text)
		MarginBottomM = IVal(txtMarginBottom.Text)
		MarginLeftM = IVal(txtMarginLeft.Text)
		MarginRightM = IVal(txtMarginRight.Text)
		' SetPage runs last, after the printer, paper, orientation and margins are stored.
		SetPage()
	End Sub

	Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
		If MenuNo < pDataL Then
			KeisenF = False
		Else
			KeisenF = True
		End If

		' PageNo is reset for each job, so a preview and the print that follows it both start at
		' page 1.
		PageNo = 1
	End Sub

	Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
		Dim IsPreview As Boolean

		' The document's print controller tells whether this page is going to the preview or to a
		' printer.
		IsPreview = (CType(sender, PrintDocument).PrintController.IsPreview)

		' The page args are stored in PrinterObject before SetPrint and PrintTTM, and its
		' HasMorePages is read after them to find the last page.
		PrinterObject = e
		SetPrint(PrintDocument1, IsPreview)
		PrintTTM()
		If Not PrinterObject.HasMorePages Then
			' After the last preview page, FormPreview.SetPageN is called.
			If IsPreview Then FormPreview.SetPageN()
		End If
	End Sub

End Class
