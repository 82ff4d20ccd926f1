' Handles the main window's lifecycle, menus, toolbar and grid context menus, sending each click
' to shared routines according to the clicked item's Tag number and the active grid form. Each
' DropDownOpening handler first copies the active grid's contents into shared state through
' GetForm or GetFormText, then enables items from that state. The selection corners IA, JA, IB and
' JB are shared fields. They are filled by GetSelectCells when a menu opens and read later by the
' click handlers, so a menu must be opened before its command runs. FormNo values are compared
' with pTableT, pTableC and pDataL to tell the plain data forms apart from the two table forms.
Option Strict Off
Option Explicit On
Partial Friend Class FormMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown only in the table context menu, where SetPopUpMenu enables it from UsableA; its clicks
    ''' are handled by MenuModify_Click.
    ''' </summary>
    Public WithEvents pumCopyTable As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Enabled by SetPopUpMenu only while the clipboard holds text; its clicks are handled by
    ''' MenuModify_Click.
    ''' </summary>
    Public WithEvents pumPasteTable As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Refreshes the Edit menu's enabled items before a Ctrl+letter or Delete shortcut is
    ''' processed, so the shortcut acts on the current selection rather than on stale state.
    ''' </summary>
    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' TextF must be False, and the Edit menu enabled, for the shortcut path to run at all.
        If MenuEdit.Enabled = True And TextF = False Then
            Select Case keyData
                ' The range is numeric: Keys.Control is &H20000, so Ctrl+A to Ctrl+Z is &H20041 to
                ' &H2005A. Ctrl+Shift+A is &H30041, which lies outside the range and is not
                ' handled here.
                Case (Keys.A Or Keys.Control) To (Keys.Z Or Keys.Control), Keys.Delete
                    ' Called directly with dummy arguments so that item Enabled states are
                    ' recomputed before the base class matches the shortcut.
                    MenuEdit_DropDownOpening(New Object(), New System.EventArgs())
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        End If
        ' Any other key, or a shortcut while the condition above fails, returns False here without
        ' reaching the base class.
        Return False
    End Function

    'フォームロード時
    Private Sub FormMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The application path, ID and user menu are set up before IniPara and LoadCond, which run
        ' after them.
        Call GetAppPath()
        Call GetID()
        Call SetUserMenu()

        '乱数の初期化
        Call Randomize()
        'Appの設定値、文字列定数の設定
        Call IniPara()
        'ParaCopy1の初期化
        Call ParaCopy1.Initialize()
        '環境設定の読込
        Call LoadCond()
        'ファイル履歴メニュー設定
        Call SetMenuFile()
        'フォント設定
        Call SetScreenFont()
        'ヘルプファイル
        HelpFile = System.IO.Path.Combine(SysPath, "GALBETIAHelp.chm")

        '共通の名称
        RName(0, 1) = "共通"

        'フォームデータ格納変数の設定
        Dim I As Integer
        ' The slots are numbered from 1, and FormNo equals the slot index; other handlers rely on
        ' this when they compare ActiveFormDataNo directly with pTableT or pTableC.
        For I = 1 To NFormData
            FormDataA(I) = New FormData()
            FormDataA(I).FormNo = I
        Next I

        'Mainの表示
        Call SetMainCaption()
        ' The menu check mark and the toolbar visibility both follow ToolbarF, which LoadCond has
        ' just loaded.
        mnuToolBar.Checked = ToolbarF
        Toolbar1.Visible = ToolbarF

        ' Starts with the third direction choice. Index 2 of mnuDirection (3 − 1) and toolbar item
        ' 9 (3 + 6) are checked to match it.
        KeyDirection = 3
        CType(mnuDirection.DropDownItems(KeyDirection - 1), System.Windows.Forms.ToolStripMenuItem).Checked = True
        CType(Toolbar1.Items(KeyDirection + 6), System.Windows.Forms.ToolStripButton).Checked = True

        'UnDo・ReDoデータの初期化
        Call SetMenuDo()
        ' PassP and AllPrintF are given their starting values here, before any file is opened.
        PassP = 0

        AllPrintF = True

        'バージョンアップ案内
        Me.Show()
        ' GetSetting returns the string "True" when no value is stored, and CBool turns it into
        ' the check state.
        mnuHelpStartVerUp.Checked = CBool(GetSetting(ProjectSubFolder, "VerUp", "StartVerUpF", "True"))
        ' The form is shown first, so the StartVerUp step runs with the main window already
        ' visible.
        Call StartVerUp()

        'フォーム設定の読込
        Call LoadForm(Me, Nothing)

        '拡張子チェック
        Call CheckExt(".galbetia")

        'コマンドラインパラメータがファイル名のときは自動でロード
        Dim CMD() As String = System.Environment.GetCommandLineArgs
        ' GetCommandLineArgs puts the program path at index 0, so a length of 2 means exactly one
        ' argument, which is treated as a file to open.
        If CMD.Length = 2 Then
            ' MenuNo 1 gives OpenFile the same mode as the Open menu item, whose Tag is 1.
            MenuNo = 1
            FileName = CMD(1)
            Call OpenFile()
        End If
    End Sub


	''' <summary>
	''' Cancels closing while SettingF is set, or when QuerySaveGALBETIA leaves OkF False, so
	''' unsaved work is never dropped without the user's choice.
	''' </summary>
	Private Sub FormMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '問題設定中
        If SettingF = True Then
            ' While SettingF is True, closing is refused at once and no save prompt is shown.
            eventArgs.Cancel = True
            Exit Sub
        End If

		'表の設定を保存
		Call QuerySaveGALBETIA(Nothing)
		' OkF is the result flag set by QuerySaveGALBETIA; False cancels the close.
		If OkF = False Then
			eventArgs.Cancel = True
			Exit Sub
		End If
	End Sub

	''' <summary>
	''' Runs only after FormClosing has not cancelled, so settings and window layout are saved once,
	''' on a real exit.
	''' </summary>
	Private Sub FormMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		'環境設定の保存
		Call SaveCond()
        Call SaveForm(Me, Nothing)
	End Sub

    'ファイルメニュー
    Private Sub MenuFile_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFile.DropDownOpening
        ' Pulls the active grid's data into shared state, so the counts tested below reflect any
        ' edits not yet committed.
        Call GetForm()
        'メニュー使用可／不可の設定
        If ActiveFormDataNo > 0 Then
            ' Print needs an active data form.
            mnuFilePrint.Enabled = True
        Else
            mnuFilePrint.Enabled = False
        End If
        ' The TT table import is offered only when NT, NC and NDH are all positive.
        If NT > 0 And NC > 0 And NDH > 0 Then
            mnuTTTable.Enabled = True
        Else
            mnuTTTable.Enabled = False
        End If
    End Sub

    '編集メニュー
    Private Sub MenuEdit_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEdit.DropDownOpening
        ' Only the cell text is committed here; GetData is not run, which keeps this refresh light
        ' enough to run on every shortcut key from ProcessCmdKey.
        Call GetFormText()

        '編集メニュー使用・不可・選択項目読込
        mnuCut.Enabled = False
        ' Every item is disabled first, so anything not re-enabled below stays off for the current
        ' form and selection.
        mnuCopy.Enabled = False
        mnuAppend.Enabled = False
        mnuPaste.Enabled = False
        mnuDuplicate.Enabled = False
        mnuDelete.Enabled = False
        mnuLineCut.Enabled = False
        mnuLinePaste.Enabled = False
        mnuLineOrder.Enabled = False
        mnuLineInsert.Enabled = False
        mnuLineDelete.Enabled = False
        mnuSuppT.Enabled = False
        mnuSuppC.Enabled = False
        mnuMove.Enabled = False
        mnuPop.Enabled = False
        mnuPush.Enabled = False
        mnuPushManual.Enabled = False
        mnuFix.Enabled = False
        mnuUnFix.Enabled = False
        mnuDirection.Enabled = False
        mnuClip.Enabled = False

        Dim I, A, CA, CB As Integer
        ' With no active form, or a minimized one, all items stay disabled.
        If ActiveFormDataNo > 0 Then
            With FormDataA(ActiveFormDataNo)
                If .WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
                    ' The selection corners are written into the shared IA, JA, IB and JB, which
                    ' the edit and modify handlers later read.
                    Call GetSelectCells(.DataGridView1, IA, JA, IB, JB)

                    Select Case .FormNo
                        ' Forms numbered below pTableT are plain grids and get the cell editing
                        ' commands.
                        Case Is < pTableT
                            mnuCut.Enabled = True
                            mnuCopy.Enabled = True
                            mnuDelete.Enabled = True
                            ' Paste and Append are enabled only when the clipboard holds non-empty
                            ' text.
                            If Len(My.Computer.Clipboard.GetText) > 0 Then
                                mnuAppend.Enabled = True
                                mnuPaste.Enabled = True
                            End If
                            ' Duplicate needs a selection that spans more than one row, so IA must
                            ' be less than IB.
                            If IA < IB Then
                                mnuDuplicate.Enabled = True
                            End If
                            ' Line commands apply only to forms below pDataL, and only when
                            ' CheckSelectRow accepts the selection as whole rows.
                            If .FormNo < pDataL Then
                                If CheckSelectRow(.DataGridView1) = True Then
                                    mnuLineCut.Enabled = True
                                    If Len(My.Computer.Clipboard.GetText) > 0 Then
                                        mnuLinePaste.Enabled = True
                                        mnuLineOrder.Enabled = True
                                    End If
                                    mnuLineInsert.Enabled = True
                                    mnuLineDelete.Enabled = True
                                End If
                            End If
                            ' The key-direction submenu is available on the plain forms only.
                            mnuDirection.Enabled = True
                        Case pTableT
                            ' On form 8 the first two grid columns are not slots, so slot index =
                            ' grid column - 2. A start in those columns is moved to column 3; a selection
                            ' that lies wholly in them enables no slot action.
                            If JA <= 2 Then JA = 3
                            ' With a single cell, the TTable value picks the commands. Values
                            ' above 0 allow Move, Pop and Fix; 0 allows suppression and possibly
                            ' Push; −1 to −29999 allow UnFix; −30000 and below allow suppression
                            ' with its cancel. For example, A = −5 enables only UnFix.
                            If IA = IB And JA = JB Then
                                CA = ColD(JA - 2)
                                CB = ColH(JA - 2)
                                A = TTable(IA, CA, CB)
                                Select Case A
                                    Case Is > 0
                                        mnuMove.Enabled = True
                                        mnuPop.Enabled = True
                                        mnuFix.Enabled = True
                                    Case 0
                                        mnuSuppT.Enabled = True
                                        mnuSuppTCancel.Enabled = False
                                        NUpKoma = 0
                                        For I = 1 To NX
                                            If CTable(I, CA, CB) = 0 Then
                                                NUpKoma = NUpKoma + 1
                                                CNo(NUpKoma) = I
                                            End If
                                        Next I
                                        If NUpKoma > 0 Then
                                            mnuPush.Enabled = True
                                            mnuPushManual.Enabled = True
                                        End If
                                    Case Is > -30000
                                        mnuUnFix.Enabled = True
                                    Case Else
                                        mnuSuppT.Enabled = True
                                        mnuSuppTCancel.Enabled = True
                                End Select
                            ElseIf JB > 2 Then
                                '選択複数
                                mnuSuppT.Enabled = True
                                ' A range selection that reaches past column 2 enables all bulk
                                ' actions together, since the cells in it may have mixed states.
                                mnuPop.Enabled = True
                                mnuFix.Enabled = True
                                mnuUnFix.Enabled = True
                                mnuSuppTCancel.Enabled = True
                            End If
                            ' Clipboard output for either table follows UsableA.
                            mnuClip.Enabled = UsableA
                        Case pTableC
                            If IA = IB And JA = JB Then
                                ' Unlike form pTableT, this grid's column maps to ColD and ColH
                                ' with no offset of 2.
                                A = CTable(IA, ColD(JA), ColH(JA))
                                ' Uses the same value bands as the pTableT case: above 0, exactly
                                ' 0, −1 to −29999, and −30000 or below.
                                Select Case A
                                    Case Is > 0
                                        mnuPop.Enabled = True
                                        mnuFix.Enabled = True
                                    Case 0
                                        mnuSuppC.Enabled = True
                                        mnuSuppCCancel.Enabled = False
                                    Case Is > -30000
                                        mnuUnFix.Enabled = True
                                    Case Else
                                        mnuSuppC.Enabled = True
                                        mnuSuppCCancel.Enabled = True
                                End Select
                            Else
                                '選択複数
                                mnuSuppC.Enabled = True
                                ' Any multi-cell selection on this form enables the bulk actions,
                                ' with no column limit.
                                mnuPop.Enabled = True
                                mnuFix.Enabled = True
                                mnuUnFix.Enabled = True
                                mnuSuppCCancel.Enabled = True
                            End If
                            mnuClip.Enabled = UsableA
                    End Select
                End If
            End With
        End If
    End Sub

    '表示メニュー
	Private Sub MenuView_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuView.DropDownOpening
		' Every item is disabled first and re-enabled only by the counts. DataL needs NDH > 0;
		' TableT also needs NT > 0, and TableC needs NC > 0.
		Call GetForm()
		mnuDataL.Enabled = False
		mnuTableT.Enabled = False
		mnuTableC.Enabled = False
        If NDH > 0 Then
            mnuDataL.Enabled = True
            If NT > 0 Then mnuTableT.Enabled = True
            If NC > 0 Then mnuTableC.Enabled = True
        End If
	End Sub


	'メインメニュー
	Private Sub MenuMain_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuMain.DropDownOpening
		Call GetForm()
		' The run commands need NT, NC and NDH all positive. The range variants start disabled and
		' are enabled only when the matching table form is active.
		If NT > 0 And NC > 0 And NDH > 0 Then
            mnuTry.Enabled = True
            mnuJustify.Enabled = True
            mnuSure.Enabled = True
            mnuTryRange.Enabled = False
            mnuJustifyRange.Enabled = False
            mnuVerifyRange.Enabled = False
			' The active slot number is compared directly with the form constants; this works
			' because FormNo was set equal to the slot index at load.
			If ActiveFormDataNo > 0 Then
				With FormDataA(ActiveFormDataNo)
					Select Case ActiveFormDataNo
						Case pTableT
                            ' Capturing the selection here gives the range commands the cells to
                            ' act on.
                            Call GetSelectCells(.DataGridView1, IA, JA, IB, JB)
                            mnuJustifyRange.Enabled = True
                            mnuVerifyRange.Enabled = True
						Case pTableC
                            Call GetSelectCells(.DataGridView1, IA, JA, IB, JB)
							mnuTryRange.Enabled = True
					End Select
				End With
			End If
		Else
			mnuTry.Enabled = False
			mnuJustify.Enabled = False
			mnuSure.Enabled = False
		End If
	End Sub
	
	'ツールメニュー
	Private Sub MenuTool_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTool.DropDownOpening
		' Only refreshes shared data from the active form; no items are toggled here.
		Call GetForm()
	End Sub

	'ヘルプメニュー
	Private Sub MenuHelp_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHelp.DropDownOpening
		Call GetForm()
	End Sub
	
    'Form1のデータをセット
    Private Sub GetForm()
        ' Commits the grid text and then runs GetData. Both steps are skipped when no form is
        ' active.
        If ActiveFormDataNo > 0 Then
            Call FormDataA(ActiveFormDataNo).GetText()
            Call GetData(ActiveFormDataNo)
        End If
    End Sub

    'Form1のデータをセット（各数量表モードチェックはしない）
    Private Sub GetFormText()
        ' Runs only the text step of GetForm.
        If ActiveFormDataNo > 0 Then
            Call FormDataA(ActiveFormDataNo).GetText()
        End If
    End Sub

    'Form1のデータをセット（各数量表モードチェックのみ）
    Private Sub GetFormData()
        ' Runs only the GetData step of GetForm; Toolbar1_Click calls it after GetFormText.
        If ActiveFormDataNo > 0 Then
            Call GetData(ActiveFormDataNo)
        End If
    End Sub

    'Main用MouseDownポップアップメニュー
    Sub SetPopUpMenu(ByRef dgv1 As System.Windows.Forms.DataGridView, ByVal X As Integer, ByVal Y As Integer, ByRef FormNo As Integer, ByRef JN As Integer)
        ' Builds and shows the right-click menu for a grid. Plain forms use ContextMenuStrip1 and
        ' the two table forms use ContextMenuStrip2, with items chosen by the same rules as the
        ' Edit menu.
        Dim I, A, CA, CB As Integer
        Call GetSelectCells(dgv1, IA, JA, IB, JB)
        Select Case FormNo
            ' Items are made hidden rather than disabled, so the popup shows only the commands
            ' that apply.
            Case Is < pTableT
                pumCut.Visible = True
                pumCopy.Visible = True
                pumAppend.Visible = False
                pumPaste.Visible = False
                pumDuplicate.Visible = False
                pumDelete.Visible = True
                pumEditSepa1.Visible = False
                pumLineCut.Visible = False
                pumLinePaste.Visible = False
                pumLineOrder.Visible = False
                pumLineInsert.Visible = False
                pumLineDelete.Visible = False
                ' Paste items appear only if the clipboard holds text; Duplicate needs IA < IB.
                If Len(My.Computer.Clipboard.GetText) > 0 Then
                    pumAppend.Visible = True
                    pumPaste.Visible = True
                End If
                If IA < IB Then
                    pumDuplicate.Visible = True
                End If
                If FormNo < pDataL Then
                    If CheckSelectRow(dgv1) = True Then
                        pumEditSepa1.Visible = True
                        pumLineCut.Visible = True
                        pumLineInsert.Visible = True
                        pumLineDelete.Visible = True
                        If Len(My.Computer.Clipboard.GetText()) > 0 Then
                            pumLinePaste.Visible = True
                            pumLineOrder.Visible = True
                        End If
                    End If
                End If
                ContextMenuStrip1.Show(dgv1, New System.Drawing.Point(X, Y))
            Case pTableT
                ' A selection that ends in the first two columns shows no menu at all. A selection
                ' that only starts there is moved to column 3, so that JA − 2 is a valid index for
                ' ColD and ColH.
                If JB <= 2 Then
                    Exit Sub
                ElseIf JA <= 2 Then
                    JA = 3
                End If
                pumSuppT.Visible = False
                pumSuppC.Visible = False
                pumSepaM1.Visible = False
                pumMove.Visible = False
                pumPop.Visible = False
                pumPush.Visible = False
                pumPushManual.Visible = False
                pumFix.Visible = False
                pumUnFix.Visible = False
                If IA = IB And JA = JB Then
                    CA = ColD(JA - 2)
                    CB = ColH(JA - 2)
                    A = TTable(IA, CA, CB)
                    Select Case A
                        Case Is > 0
                            pumMove.Visible = True
                            pumPop.Visible = True
                            pumFix.Visible = True
                        Case 0
                            ' The assignee submenu is rebuilt before pumSuppT is shown, so its
                            ' entries match the current RName list.
                            Call SetMenuTantou()
                            pumSuppT.Visible = True
                            pumSuppTCancel.Visible = False
                            ' Uses the same scan as the Edit menu. CNo(1..NUpKoma) receives the
                            ' rows whose CTable value at this slot is 0, and the push items appear
                            ' only if one exists.
                            NUpKoma = 0
                            For I = 1 To NX
                                If CTable(I, CA, CB) = 0 Then
                                    NUpKoma = NUpKoma + 1
                                    CNo(NUpKoma) = I
                                End If
                            Next I
                            If NUpKoma > 0 Then
                                pumSepaM1.Visible = True
                                pumPush.Visible = True
                                pumPushManual.Visible = True
                            End If
                        Case Is > -30000
                            pumUnFix.Visible = True
                        Case Else
                            Call SetMenuTantou()
                            pumSuppT.Visible = True
                            pumSuppTCancel.Visible = True
                    End Select
                Else
                    ' A multi-cell selection shows every bulk action, plus the separator pumSepaM1
                    ' above them.
                    Call SetMenuTantou()
                    pumSuppT.Visible = True
                    pumSepaM1.Visible = True
                    pumPop.Visible = True
                    pumFix.Visible = True
                    pumUnFix.Visible = True
                    pumSuppTCancel.Visible = True
                End If
                pumCopyTable.Enabled = UsableA
                ' Table paste follows clipboard text; table copy follows UsableA.
                If Len(My.Computer.Clipboard.GetText()) > 0 Then
                    pumPasteTable.Enabled = True
                Else
                    pumPasteTable.Enabled = False
                End If
                ContextMenuStrip2.Show(dgv1, New System.Drawing.Point(X, Y))
            Case pTableC
                pumSuppT.Visible = False
                pumSuppC.Visible = False
                pumSepaM1.Visible = False
                pumMove.Visible = False
                pumPop.Visible = False
                pumPush.Visible = False
                pumPushManual.Visible = False
                pumFix.Visible = False
                pumUnFix.Visible = False
                If IA = IB And JA = JB Then
                    ' Columns map to ColD and ColH directly, with no offset of 2, as in the Edit
                    ' menu's pTableC case.
                    A = CTable(IA, ColD(JA), ColH(JA))
                    Select Case A
                        Case Is > 0
                            pumPop.Visible = True
                            pumFix.Visible = True
                        Case 0
                            pumSuppC.Visible = True
                            pumSuppCCancel.Visible = False
                        Case Is > -30000
                            pumUnFix.Visible = True
                        Case Else
                            pumSuppC.Visible = True
                            pumSuppCCancel.Visible = True
                    End Select
                Else
                    pumSuppC.Visible = True
                    pumSepaM1.Visible = True
                    pumPop.Visible = True
                    pumFix.Visible = True
                    pumUnFix.Visible = True
                    pumSuppCCancel.Visible = True
                End If
                pumCopyTable.Enabled = UsableA
                If Len(My.Computer.Clipboard.GetText()) > 0 Then
                    pumPasteTable.Enabled = True
                Else
                    pumPasteTable.Enabled = False
                End If
                ContextMenuStrip2.Show(dgv1, New System.Drawing.Point(X, Y))
        End Select
    End Sub

    '担当者MenuItem
    Private Sub SetMenuTantou()
        ' Clearing first stops entries from piling up across repeated popups. With NR > 0, the
        ' loop adds NR + 1 items, from index 0 to NR, each tagged with its index.
        pumSuppT1.DropDownItems.Clear()
        If NR > 0 Then
            For I As Integer = 0 To NR
                ' Item 0 uses RName(0, 1), which FormMain_Load sets to the common entry.
                pumSuppT1.DropDownItems.Add(RName(I, 1))
                pumSuppT1.DropDownItems(I).Tag = I
                ' Each new item gets Tantou_Click. The old items were removed by Clear above.
                AddHandler pumSuppT1.DropDownItems(I).Click, AddressOf Tantou_Click
            Next I
        End If
    End Sub

    '担当者設定
    Private Sub Tantou_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        ' The clicked item's Tag is its RName index, stored in PA for later use.
        PA = CInt(DirectCast(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag)
        ' Index 0 maps to SuppressT mode 1 and any other index to mode 8. Columns are shifted by 2
        ' to slot indices, as on form pTableT.
        If PA = 0 Then
            Call SuppressT(1, IA, IB, JA - 2, JB - 2)
        Else
            Call SuppressT(8, IA, IB, JA - 2, JB - 2)
        End If
    End Sub

    'ツールバー
	Private Sub Toolbar1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tsbSave.Click, tsbPrint.Click, tsbUndo.Click, tsbRedo.Click, tsbKeyRight.Click, tsbKeyDown.Click, tsbKeyStop.Click, tsbTry.Click, tsbJustify.Click, tsbSure.Click, tsbPara.Click
		' Every toolbar button's Tag selects the action. The numbers 8 to 10 are not used here.
		Dim NoA As Integer = CInt(DirectCast(eventSender, System.Windows.Forms.ToolStripButton).Tag)
        ' Cell text is committed first, so every action below sees the current edits.
        Call GetFormText()
		Select Case NoA
			Case 1
                '上書き保存
                Call GetFormData()
                Call OverWriteGALBETIA()
			Case 2
                '印刷
                Call GetFormData()
                If ActiveFormDataNo > 0 Then
                    ' The click is sent on as if mnuFilePrint had been chosen, so that item's Tag
                    ' picks the print case in MenuFile_Click.
                    Call MenuFile_Click(mnuFilePrint, New System.EventArgs())
                Else
                    Call MsgOkE("印刷できるものはありません。")
                End If
			Case 3
				'UnDo
                Call UnDo()
			Case 4
				'ReDo
                Call ReDo()
            Case 5
                '左右キー移動の設定
                Call MenuKey_Click(mnuKeyRight, New System.EventArgs())
			Case 6
                '上下キー移動の設定
                Call MenuKey_Click(mnuKeyDown, New System.EventArgs())
			Case 7
				'キー移動停止の設定
                Call MenuKey_Click(mnuKeyStop, New System.EventArgs())
			Case 11
                '試行の実行
                Call GetFormData()
                ' Runs are skipped silently unless NT, NC and NDH are all positive, which matches
                ' the check in MenuMain_DropDownOpening.
                If NT > 0 And NC > 0 And NDH > 0 Then
                    Call MenuTry_Click(mnuTryAll, New System.EventArgs())
                End If
			Case 12
				'調整の実行
                Call GetFormData()
                If NT > 0 And NC > 0 And NDH > 0 Then
                    Call MenuJustify_Click(mnuJustifyAll, New System.EventArgs())
                End If
			Case 13
				'検証の実行
                Call GetFormData()
                If NT > 0 And NC > 0 And NDH > 0 Then
                    Call MenuVerify_Click(mnuVerifyAll, New System.EventArgs())
                End If
			Case 14
				'パラメータの設定
				KXF = True
				SubTitle = ""
				FormPara.ShowDialog()
		End Select
	End Sub
	
	'ファイルメニュー
	Private Sub MenuFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click, mnuFileOpenNew.Click, mnuFileSave.Click, mnuFileSaveName.Click, mnuFileTT.Click, mnuFilePrint.Click, mnuFileName1.Click, mnuFileName2.Click, mnuFileName3.Click, mnuFileName4.Click, mnuFileName5.Click, mnuFileName6.Click, mnuFileName7.Click, mnuFileEnd.Click
		' The item's Tag selects the action; 3, 6 to 8, 10 and 18 are not handled.
		Dim NoA As Integer = CInt(DirectCast(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag)

		Select Case NoA
			Case 1, 2
                '開く
				MenuNo = NoA
                Call QuerySaveGALBETIA(Nothing)
                If OkF = False Then Exit Sub
                Call InputOpenFileName(FileName)
                If OkF = False Then Exit Sub
				Call OpenFile()
			Case 4
                '上書き保存
                Call OverWriteGALBETIA()
			Case 5
                '名前を付けて保存
                Call InputSaveFileName(FileName, ".galbetia")
                If OkF = False Then Exit Sub
                Call SaveGALBETIA()
                Call SetMainCaption()
			Case 9
                '印刷
                If ActiveFormDataNo > 0 Then
                    ' The print dialog reads MenuNo to know which form to print.
                    MenuNo = ActiveFormDataNo
                    FormPrint.ShowDialog()
                End If
			Case 11 To 17
                '履歴から開く
                MenuNo = 1
                Call QuerySaveGALBETIA(Nothing)
                If OkF = False Then Exit Sub
                ' Tags 11 to 17 map to history slots 1 to 7; for example, Tag 13 opens
                ' UserFileName(3).
                FileName = UserFileName(NoA - 10)
                Call OpenFile()
			Case 19
                '終了
                Me.Close()
		End Select
	End Sub

    'ファイルメニュー
    Private Sub MenuTTX_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTTLabel.Click, mnuTTTable.Click
        ' Tags from the label and table items go into MenuNo before the file is chosen. The
        ' ordering means ResetDo runs only after the user has agreed to the save prompt and picked
        ' a file.
        Dim NoA As Integer = CInt(DirectCast(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag)
        MenuNo = NoA
        Call QuerySaveGALBETIA(Nothing)
        If OkF = False Then Exit Sub
        Call InputOpenFileNameTTX(FileNameTTX)
        If OkF = False Then Exit Sub
        Call ResetDo()
        Call LoadTTX()
        ' SetDataAll runs only if LoadTTX leaves OkF True.
        If OkF = False Then Exit Sub
        Call SetDataAll()
    End Sub

    'UnDo・ReDo
    Private Sub MenuDo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUndo.Click, mnuRedo.Click
        ' Tag 1 is Undo and Tag 2 is Redo; these match toolbar buttons 3 and 4, which call the
        ' same routines.
        Dim NoA As Integer = CInt(DirectCast(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag)
        Select Case NoA
            Case 1
                'UnDo
                Call UnDo()
            Case 2
                'ReDo
                Call ReDo()
        End Select
    End Sub

    '編集メニュー（セル）
	Private Sub MenuEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCut.Click, mnuCopy.Click, mnuAppend.Click, mnuPaste.Click, mnuDuplicate.Click, mnuDelete.Click, mnuLineCut.Click, mnuLinePaste.Click, mnuLineOrder.Click, mnuLineInsert.Click, mnuLineDelete.Click, pumCut.Click, pumCopy.Click, pumAppend.Click, pumPaste.Click, pumDuplicate.Click, pumDelete.Click, pumLineCut.Click, pumLinePaste.Click, pumLineOrder.Click, pumLineInsert.Click, pumLineDelete.Click
		' Menu and popup items for the same command carry the same Tag, so EditDo treats them the
		' same.
		Dim NoA As Integer = CInt(DirectCast(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag)
        Call EditDo(NoA)
	End Sub

    '編集メニュー（その他）
    Private Sub MenuModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMove.Click, mnuPop.Click, mnuPush.Click, mnuPushManual.Click, mnuFix.Click, mnuUnFix.Click, pumMove.Click, pumPop.Click, pumPush.Click, pumPushManual.Click, pumFix.Click, pumUnFix.Click, pumCopyTable.Click, pumPasteTable.Click
        ' The action depends on both the active form and the Tag. It uses the selection captured
        ' when the menu or popup was opened; on form pTableT, JA may already have been moved to
        ' column 3.
        Dim NoA As Integer = CInt(DirectCast(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag)
        Select Case ActiveFormDataNo
            Case pTableT
                Select Case NoA
                    Case 4
                        '移動
                        Call MoveT(IA, JA)
                    Case 5
                        '外す
                        Call UpT(IA, IB, JA, JB)
                    Case 6
                        '入れる
                        Call DownT(IA, JA)
                    Case 7
                        '手動で入れる
                        Call DownHT(IA, JA)
                    Case 8
                        '固定
                        Call FixT(IA, IB, JA, JB)
                    Case 9
                        '固定解除
                        Call UnFixT(IA, IB, JA, JB)
                    Case 11
                        'クリップボードへの出力
                        ClipT = GetBlockData(FormDataA(pTableT).DataGridView1, IA, JA, IB, JB)
                        Call SetClipData()
                    Case 12
                        'テーブルの貼り付け
                        Call PasteTable(pTableT, IA, IB, JA, JB)
                End Select
            Case pTableC
                ' Form pTableC handles only Tags 5, 8, 9, 11 and 12; Move and the Push commands do
                ' nothing here.
                Select Case NoA
                    Case 5
                        '外す
                        Call UpC(IA, IB, JA, JB)
                    Case 8
                        '固定
                        Call FixC(IA, IB, JA, JB)
                    Case 9
                        '固定解除
                        Call UnFixC(IA, IB, JA, JB)
                    Case 11
                        'クリップボードへの出力
                        ClipT = GetBlockData(FormDataA(pTableC).DataGridView1, IA, JA, IB, JB)
                        Call SetClipData()
                    Case 12
                        'テーブルの貼り付け
                        Call PasteTable(pTableC, IA, IB, JA, JB)
                End Select
        End Select
    End Sub

    'クリップボードへの出力
    Private Sub MenuClip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClip.Click
        ' Only shows a message pointing to the print dialog's clipboard output; no data is copied
        ' here.
        Call MsgOkI("［ファイル］-［印刷］において、クリップボードへ出力してください。")
    End Sub

    '代入メニュー
    Private Sub MenuSuppT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pumSuppT1.Click, pumSuppT2.Click, pumSuppT3.Click, pumSuppT4.Click, pumSuppT5.Click, pumSuppT6.Click, pumSuppT7.Click, pumSuppTCancel.Click
        ' The item's Tag is passed to SuppressT as the mode number.
        Dim N As Integer = CInt(DirectCast(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag)
        ' When NR > 0, pumSuppT1 holds the submenu built by SetMenuTantou, whose entries go
        ' through Tantou_Click. A click on the parent item itself is therefore ignored.
        If N = 1 And NR > 0 Then
            Exit Sub
        Else
            ' Columns are shifted by 2 from grid to slot indices, the same offset used for form
            ' pTableT elsewhere.
            Call SuppressT(N, IA, IB, JA - 2, JB - 2)
        End If
    End Sub
End Class
