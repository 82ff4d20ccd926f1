Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.MenuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepa1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveName = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepa2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileTT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTTLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTTTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepa3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepa4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileName1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileName2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileName3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileName4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileName5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileName6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileName7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepa5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepa1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAppend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepa2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLineCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLinePaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLineOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLineInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLineDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepa3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSuppT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppT1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppT2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppT3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppT4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppT5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppT6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppT7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppT8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppTCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppC1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppC2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppC3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppC4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppC5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuppCCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepa4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPush = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPushManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFix = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUnFix = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepa5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDirection = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKeyRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKeyDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKeyStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClip = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataR = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataG = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataD = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSepa1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTableC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTableT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTryAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTryRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTryReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJustify = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJustifyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJustifyRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSure = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVerifyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVerifyRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPara = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAuxN = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolSepa1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHomePage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSepa1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpVerUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpStartVerUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSepa2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSepa1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton()
        Me.tsbSepa2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbUndo = New System.Windows.Forms.ToolStripButton()
        Me.tsbRedo = New System.Windows.Forms.ToolStripButton()
        Me.tsbSepa3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbKeyRight = New System.Windows.Forms.ToolStripButton()
        Me.tsbKeyDown = New System.Windows.Forms.ToolStripButton()
        Me.tsbKeyStop = New System.Windows.Forms.ToolStripButton()
        Me.tsbSepa4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbTry = New System.Windows.Forms.ToolStripButton()
        Me.tsbJustify = New System.Windows.Forms.ToolStripButton()
        Me.tsbSure = New System.Windows.Forms.ToolStripButton()
        Me.tsbSepa5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPara = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.pumCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumAppend = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumEditSepa1 = New System.Windows.Forms.ToolStripSeparator()
        Me.pumLineCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumLinePaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumLineOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumLineInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumLineDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.pumSuppT = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppT1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppT2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppT3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppT4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppT5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppT6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppT7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppTCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppC = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppC1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppC2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppC3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppC4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppC5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSuppCCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumSepaM1 = New System.Windows.Forms.ToolStripSeparator()
        Me.pumMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumPop = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumPush = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumPushManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumFix = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumUnFix = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.pumCopyTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.pumPasteTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu.SuspendLayout()
        Me.Toolbar1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFile, Me.MenuEdit, Me.MenuView, Me.MenuMain, Me.MenuTool, Me.MenuHelp})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(671, 28)
        Me.MainMenu.TabIndex = 1
        '
        'MenuFile
        '
        Me.MenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpen, Me.mnuFileOpenNew, Me.mnuFileSepa1, Me.mnuFileSave, Me.mnuFileSaveName, Me.mnuFileSepa2, Me.mnuFileTT, Me.mnuFileSepa3, Me.mnuFilePrint, Me.mnuFileSepa4, Me.mnuFileName1, Me.mnuFileName2, Me.mnuFileName3, Me.mnuFileName4, Me.mnuFileName5, Me.mnuFileName6, Me.mnuFileName7, Me.mnuFileSepa5, Me.mnuFileEnd})
        Me.MenuFile.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.MenuFile.Name = "MenuFile"
        Me.MenuFile.Size = New System.Drawing.Size(80, 24)
        Me.MenuFile.Text = "ファイル(&F)"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileOpen.Tag = "1"
        Me.mnuFileOpen.Text = "開く(&O)..."
        '
        'mnuFileOpenNew
        '
        Me.mnuFileOpenNew.Name = "mnuFileOpenNew"
        Me.mnuFileOpenNew.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileOpenNew.Tag = "2"
        Me.mnuFileOpenNew.Text = "新規に開く(&N)..."
        '
        'mnuFileSepa1
        '
        Me.mnuFileSepa1.Name = "mnuFileSepa1"
        Me.mnuFileSepa1.Size = New System.Drawing.Size(213, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileSave.Tag = "4"
        Me.mnuFileSave.Text = "上書き保存(&S)"
        '
        'mnuFileSaveName
        '
        Me.mnuFileSaveName.Name = "mnuFileSaveName"
        Me.mnuFileSaveName.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileSaveName.Tag = "5"
        Me.mnuFileSaveName.Text = "名前を付けて保存(&A)..."
        '
        'mnuFileSepa2
        '
        Me.mnuFileSepa2.Name = "mnuFileSepa2"
        Me.mnuFileSepa2.Size = New System.Drawing.Size(213, 6)
        '
        'mnuFileTT
        '
        Me.mnuFileTT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTTLabel, Me.mnuTTTable})
        Me.mnuFileTT.Name = "mnuFileTT"
        Me.mnuFileTT.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileTT.Tag = "7"
        Me.mnuFileTT.Text = "時間番から(&T)"
        '
        'mnuTTLabel
        '
        Me.mnuTTLabel.Name = "mnuTTLabel"
        Me.mnuTTLabel.Size = New System.Drawing.Size(157, 24)
        Me.mnuTTLabel.Tag = "1"
        Me.mnuTTLabel.Text = "ラベル名(&D)..."
        '
        'mnuTTTable
        '
        Me.mnuTTTable.Name = "mnuTTTable"
        Me.mnuTTTable.Size = New System.Drawing.Size(157, 24)
        Me.mnuTTTable.Tag = "2"
        Me.mnuTTTable.Text = "時間割(&M)..."
        '
        'mnuFileSepa3
        '
        Me.mnuFileSepa3.Name = "mnuFileSepa3"
        Me.mnuFileSepa3.Size = New System.Drawing.Size(213, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Size = New System.Drawing.Size(216, 24)
        Me.mnuFilePrint.Tag = "9"
        Me.mnuFilePrint.Text = "印刷(&P)..."
        '
        'mnuFileSepa4
        '
        Me.mnuFileSepa4.Name = "mnuFileSepa4"
        Me.mnuFileSepa4.Size = New System.Drawing.Size(213, 6)
        '
        'mnuFileName1
        '
        Me.mnuFileName1.Name = "mnuFileName1"
        Me.mnuFileName1.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileName1.Tag = "11"
        Me.mnuFileName1.Visible = False
        '
        'mnuFileName2
        '
        Me.mnuFileName2.Name = "mnuFileName2"
        Me.mnuFileName2.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileName2.Tag = "12"
        Me.mnuFileName2.Visible = False
        '
        'mnuFileName3
        '
        Me.mnuFileName3.Name = "mnuFileName3"
        Me.mnuFileName3.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileName3.Tag = "13"
        Me.mnuFileName3.Visible = False
        '
        'mnuFileName4
        '
        Me.mnuFileName4.Name = "mnuFileName4"
        Me.mnuFileName4.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileName4.Tag = "14"
        Me.mnuFileName4.Visible = False
        '
        'mnuFileName5
        '
        Me.mnuFileName5.Name = "mnuFileName5"
        Me.mnuFileName5.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileName5.Tag = "15"
        Me.mnuFileName5.Visible = False
        '
        'mnuFileName6
        '
        Me.mnuFileName6.Name = "mnuFileName6"
        Me.mnuFileName6.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileName6.Tag = "16"
        Me.mnuFileName6.Visible = False
        '
        'mnuFileName7
        '
        Me.mnuFileName7.Name = "mnuFileName7"
        Me.mnuFileName7.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileName7.Tag = "17"
        Me.mnuFileName7.Visible = False
        '
        'mnuFileSepa5
        '
        Me.mnuFileSepa5.Name = "mnuFileSepa5"
        Me.mnuFileSepa5.Size = New System.Drawing.Size(213, 6)
        Me.mnuFileSepa5.Visible = False
        '
        'mnuFileEnd
        '
        Me.mnuFileEnd.Name = "mnuFileEnd"
        Me.mnuFileEnd.Size = New System.Drawing.Size(216, 24)
        Me.mnuFileEnd.Tag = "19"
        Me.mnuFileEnd.Text = "終了(&X)"
        '
        'MenuEdit
        '
        Me.MenuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUndo, Me.mnuRedo, Me.mnuEditSepa1, Me.mnuCut, Me.mnuCopy, Me.mnuAppend, Me.mnuPaste, Me.mnuDuplicate, Me.mnuDelete, Me.mnuEditSepa2, Me.mnuLineCut, Me.mnuLinePaste, Me.mnuLineOrder, Me.mnuLineInsert, Me.mnuLineDelete, Me.mnuEditSepa3, Me.mnuSuppT, Me.mnuSuppC, Me.mnuEditSepa4, Me.mnuMove, Me.mnuPop, Me.mnuPush, Me.mnuPushManual, Me.mnuFix, Me.mnuUnFix, Me.mnuEditSepa5, Me.mnuDirection, Me.mnuClip})
        Me.MenuEdit.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.MenuEdit.Name = "MenuEdit"
        Me.MenuEdit.Size = New System.Drawing.Size(69, 24)
        Me.MenuEdit.Text = "編集(&E)"
        '
        'mnuUndo
        '
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuUndo.Size = New System.Drawing.Size(215, 24)
        Me.mnuUndo.Tag = "1"
        Me.mnuUndo.Text = "元に戻す(&U)"
        '
        'mnuRedo
        '
        Me.mnuRedo.Name = "mnuRedo"
        Me.mnuRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.mnuRedo.Size = New System.Drawing.Size(215, 24)
        Me.mnuRedo.Tag = "2"
        Me.mnuRedo.Text = "繰り返す(&R)"
        '
        'mnuEditSepa1
        '
        Me.mnuEditSepa1.Name = "mnuEditSepa1"
        Me.mnuEditSepa1.Size = New System.Drawing.Size(212, 6)
        '
        'mnuCut
        '
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuCut.Size = New System.Drawing.Size(215, 24)
        Me.mnuCut.Tag = "1"
        Me.mnuCut.Text = "切り取り(&T)"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(215, 24)
        Me.mnuCopy.Tag = "2"
        Me.mnuCopy.Text = "コピー(&C)"
        '
        'mnuAppend
        '
        Me.mnuAppend.Name = "mnuAppend"
        Me.mnuAppend.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuAppend.Size = New System.Drawing.Size(215, 24)
        Me.mnuAppend.Tag = "3"
        Me.mnuAppend.Text = "追加コピー(&A)"
        '
        'mnuPaste
        '
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuPaste.Size = New System.Drawing.Size(215, 24)
        Me.mnuPaste.Tag = "4"
        Me.mnuPaste.Text = "貼り付け(&P)"
        '
        'mnuDuplicate
        '
        Me.mnuDuplicate.Name = "mnuDuplicate"
        Me.mnuDuplicate.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuDuplicate.Size = New System.Drawing.Size(215, 24)
        Me.mnuDuplicate.Tag = "5"
        Me.mnuDuplicate.Text = "下へ複写(&W)"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuDelete.Size = New System.Drawing.Size(215, 24)
        Me.mnuDelete.Tag = "6"
        Me.mnuDelete.Text = "削除(&D)"
        '
        'mnuEditSepa2
        '
        Me.mnuEditSepa2.Name = "mnuEditSepa2"
        Me.mnuEditSepa2.Size = New System.Drawing.Size(212, 6)
        '
        'mnuLineCut
        '
        Me.mnuLineCut.Name = "mnuLineCut"
        Me.mnuLineCut.Size = New System.Drawing.Size(215, 24)
        Me.mnuLineCut.Tag = "8"
        Me.mnuLineCut.Text = "行切取削除(&X)"
        '
        'mnuLinePaste
        '
        Me.mnuLinePaste.Name = "mnuLinePaste"
        Me.mnuLinePaste.Size = New System.Drawing.Size(215, 24)
        Me.mnuLinePaste.Tag = "9"
        Me.mnuLinePaste.Text = "行挿入貼付(&V)"
        '
        'mnuLineOrder
        '
        Me.mnuLineOrder.Name = "mnuLineOrder"
        Me.mnuLineOrder.Size = New System.Drawing.Size(215, 24)
        Me.mnuLineOrder.Tag = "10"
        Me.mnuLineOrder.Text = "行順次挿入(&O)"
        '
        'mnuLineInsert
        '
        Me.mnuLineInsert.Name = "mnuLineInsert"
        Me.mnuLineInsert.Size = New System.Drawing.Size(215, 24)
        Me.mnuLineInsert.Tag = "11"
        Me.mnuLineInsert.Text = "行挿入(&I)"
        '
        'mnuLineDelete
        '
        Me.mnuLineDelete.Name = "mnuLineDelete"
        Me.mnuLineDelete.Size = New System.Drawing.Size(215, 24)
        Me.mnuLineDelete.Tag = "12"
        Me.mnuLineDelete.Text = "行削除(&E)"
        '
        'mnuEditSepa3
        '
        Me.mnuEditSepa3.Name = "mnuEditSepa3"
        Me.mnuEditSepa3.Size = New System.Drawing.Size(212, 6)
        Me.mnuEditSepa3.Visible = False
        '
        'mnuSuppT
        '
        Me.mnuSuppT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSuppT1, Me.mnuSuppT2, Me.mnuSuppT3, Me.mnuSuppT4, Me.mnuSuppT5, Me.mnuSuppT6, Me.mnuSuppT7, Me.mnuSuppT8, Me.mnuSuppTCancel})
        Me.mnuSuppT.Name = "mnuSuppT"
        Me.mnuSuppT.Size = New System.Drawing.Size(215, 24)
        Me.mnuSuppT.Tag = "1"
        Me.mnuSuppT.Text = "教師条件(&P)"
        Me.mnuSuppT.Visible = False
        '
        'mnuSuppT1
        '
        Me.mnuSuppT1.Name = "mnuSuppT1"
        Me.mnuSuppT1.Size = New System.Drawing.Size(136, 24)
        Me.mnuSuppT1.Tag = "1"
        Me.mnuSuppT1.Text = "担当(&1)"
        '
        'mnuSuppT2
        '
        Me.mnuSuppT2.Name = "mnuSuppT2"
        Me.mnuSuppT2.Size = New System.Drawing.Size(136, 24)
        Me.mnuSuppT2.Tag = "2"
        Me.mnuSuppT2.Text = "禁止(&2)"
        '
        'mnuSuppT3
        '
        Me.mnuSuppT3.Name = "mnuSuppT3"
        Me.mnuSuppT3.Size = New System.Drawing.Size(136, 24)
        Me.mnuSuppT3.Tag = "3"
        Me.mnuSuppT3.Text = "休み(&3)"
        '
        'mnuSuppT4
        '
        Me.mnuSuppT4.Name = "mnuSuppT4"
        Me.mnuSuppT4.Size = New System.Drawing.Size(136, 24)
        Me.mnuSuppT4.Tag = "4"
        Me.mnuSuppT4.Text = "出張(&4)"
        '
        'mnuSuppT5
        '
        Me.mnuSuppT5.Name = "mnuSuppT5"
        Me.mnuSuppT5.Size = New System.Drawing.Size(136, 24)
        Me.mnuSuppT5.Tag = "5"
        Me.mnuSuppT5.Text = "会議(&5)"
        '
        'mnuSuppT6
        '
        Me.mnuSuppT6.Name = "mnuSuppT6"
        Me.mnuSuppT6.Size = New System.Drawing.Size(136, 24)
        Me.mnuSuppT6.Tag = "6"
        Me.mnuSuppT6.Text = "授業(&6)"
        '
        'mnuSuppT7
        '
        Me.mnuSuppT7.Name = "mnuSuppT7"
        Me.mnuSuppT7.Size = New System.Drawing.Size(136, 24)
        Me.mnuSuppT7.Tag = "7"
        Me.mnuSuppT7.Text = "候補(&7)"
        '
        'mnuSuppT8
        '
        Me.mnuSuppT8.Name = "mnuSuppT8"
        Me.mnuSuppT8.Size = New System.Drawing.Size(136, 24)
        Me.mnuSuppT8.Tag = "8"
        Me.mnuSuppT8.Text = "コース(&8)..."
        '
        'mnuSuppTCancel
        '
        Me.mnuSuppTCancel.Name = "mnuSuppTCancel"
        Me.mnuSuppTCancel.Size = New System.Drawing.Size(136, 24)
        Me.mnuSuppTCancel.Tag = "9"
        Me.mnuSuppTCancel.Text = "解除(&0)"
        '
        'mnuSuppC
        '
        Me.mnuSuppC.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSuppC1, Me.mnuSuppC2, Me.mnuSuppC3, Me.mnuSuppC4, Me.mnuSuppC5, Me.mnuSuppCCancel})
        Me.mnuSuppC.Name = "mnuSuppC"
        Me.mnuSuppC.Size = New System.Drawing.Size(215, 24)
        Me.mnuSuppC.Tag = "2"
        Me.mnuSuppC.Text = "教室条件(&Q)"
        Me.mnuSuppC.Visible = False
        '
        'mnuSuppC1
        '
        Me.mnuSuppC1.Name = "mnuSuppC1"
        Me.mnuSuppC1.Size = New System.Drawing.Size(152, 24)
        Me.mnuSuppC1.Tag = "1"
        Me.mnuSuppC1.Text = "時間続き(&1)"
        '
        'mnuSuppC2
        '
        Me.mnuSuppC2.Name = "mnuSuppC2"
        Me.mnuSuppC2.Size = New System.Drawing.Size(152, 24)
        Me.mnuSuppC2.Tag = "2"
        Me.mnuSuppC2.Text = "禁止(&2)"
        '
        'mnuSuppC3
        '
        Me.mnuSuppC3.Name = "mnuSuppC3"
        Me.mnuSuppC3.Size = New System.Drawing.Size(152, 24)
        Me.mnuSuppC3.Tag = "3"
        Me.mnuSuppC3.Text = "授業(&3)"
        '
        'mnuSuppC4
        '
        Me.mnuSuppC4.Name = "mnuSuppC4"
        Me.mnuSuppC4.Size = New System.Drawing.Size(152, 24)
        Me.mnuSuppC4.Tag = "4"
        Me.mnuSuppC4.Text = "授**(&4)..."
        '
        'mnuSuppC5
        '
        Me.mnuSuppC5.Name = "mnuSuppC5"
        Me.mnuSuppC5.Size = New System.Drawing.Size(152, 24)
        Me.mnuSuppC5.Tag = "5"
        Me.mnuSuppC5.Text = "監**(&5)..."
        '
        'mnuSuppCCancel
        '
        Me.mnuSuppCCancel.Name = "mnuSuppCCancel"
        Me.mnuSuppCCancel.Size = New System.Drawing.Size(152, 24)
        Me.mnuSuppCCancel.Tag = "6"
        Me.mnuSuppCCancel.Text = "解除(&0)"
        '
        'mnuEditSepa4
        '
        Me.mnuEditSepa4.Name = "mnuEditSepa4"
        Me.mnuEditSepa4.Size = New System.Drawing.Size(212, 6)
        '
        'mnuMove
        '
        Me.mnuMove.Name = "mnuMove"
        Me.mnuMove.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuMove.Size = New System.Drawing.Size(215, 24)
        Me.mnuMove.Tag = "4"
        Me.mnuMove.Text = "移動(&M)"
        '
        'mnuPop
        '
        Me.mnuPop.Name = "mnuPop"
        Me.mnuPop.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuPop.Size = New System.Drawing.Size(215, 24)
        Me.mnuPop.Tag = "5"
        Me.mnuPop.Text = "引き抜き(&N)"
        '
        'mnuPush
        '
        Me.mnuPush.Name = "mnuPush"
        Me.mnuPush.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuPush.Size = New System.Drawing.Size(215, 24)
        Me.mnuPush.Tag = "6"
        Me.mnuPush.Text = "代入(&D)..."
        '
        'mnuPushManual
        '
        Me.mnuPushManual.Name = "mnuPushManual"
        Me.mnuPushManual.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuPushManual.Size = New System.Drawing.Size(215, 24)
        Me.mnuPushManual.Tag = "7"
        Me.mnuPushManual.Text = "手代入(&H)..."
        '
        'mnuFix
        '
        Me.mnuFix.Name = "mnuFix"
        Me.mnuFix.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFix.Size = New System.Drawing.Size(215, 24)
        Me.mnuFix.Tag = "8"
        Me.mnuFix.Text = "固定(&F)"
        '
        'mnuUnFix
        '
        Me.mnuUnFix.Name = "mnuUnFix"
        Me.mnuUnFix.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuUnFix.Size = New System.Drawing.Size(215, 24)
        Me.mnuUnFix.Tag = "9"
        Me.mnuUnFix.Text = "固定解除(&G)"
        '
        'mnuEditSepa5
        '
        Me.mnuEditSepa5.Name = "mnuEditSepa5"
        Me.mnuEditSepa5.Size = New System.Drawing.Size(212, 6)
        '
        'mnuDirection
        '
        Me.mnuDirection.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKeyRight, Me.mnuKeyDown, Me.mnuKeyStop})
        Me.mnuDirection.Name = "mnuDirection"
        Me.mnuDirection.Size = New System.Drawing.Size(215, 24)
        Me.mnuDirection.Tag = "1"
        Me.mnuDirection.Text = "移動方向(&K)"
        '
        'mnuKeyRight
        '
        Me.mnuKeyRight.Name = "mnuKeyRight"
        Me.mnuKeyRight.Size = New System.Drawing.Size(126, 24)
        Me.mnuKeyRight.Tag = "1"
        Me.mnuKeyRight.Text = "右(&R)"
        '
        'mnuKeyDown
        '
        Me.mnuKeyDown.Name = "mnuKeyDown"
        Me.mnuKeyDown.Size = New System.Drawing.Size(126, 24)
        Me.mnuKeyDown.Tag = "2"
        Me.mnuKeyDown.Text = "下(&D)"
        '
        'mnuKeyStop
        '
        Me.mnuKeyStop.Name = "mnuKeyStop"
        Me.mnuKeyStop.Size = New System.Drawing.Size(126, 24)
        Me.mnuKeyStop.Tag = "3"
        Me.mnuKeyStop.Text = "停止(&P)"
        '
        'mnuClip
        '
        Me.mnuClip.Name = "mnuClip"
        Me.mnuClip.Size = New System.Drawing.Size(215, 24)
        Me.mnuClip.Tag = "3"
        Me.mnuClip.Text = "表コピー(&B)"
        '
        'MenuView
        '
        Me.MenuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDataR, Me.mnuDataG, Me.mnuDataS, Me.mnuDataC, Me.mnuDataT, Me.mnuDataD, Me.mnuDataL, Me.mnuViewSepa1, Me.mnuTableC, Me.mnuTableT})
        Me.MenuView.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.MenuView.Name = "MenuView"
        Me.MenuView.Size = New System.Drawing.Size(72, 24)
        Me.MenuView.Text = "表示(&D)"
        '
        'mnuDataR
        '
        Me.mnuDataR.Name = "mnuDataR"
        Me.mnuDataR.Size = New System.Drawing.Size(187, 24)
        Me.mnuDataR.Tag = "1"
        Me.mnuDataR.Text = "コース名(&R)"
        '
        'mnuDataG
        '
        Me.mnuDataG.Name = "mnuDataG"
        Me.mnuDataG.Size = New System.Drawing.Size(187, 24)
        Me.mnuDataG.Tag = "2"
        Me.mnuDataG.Text = "グループ名(&G)"
        '
        'mnuDataS
        '
        Me.mnuDataS.Name = "mnuDataS"
        Me.mnuDataS.Size = New System.Drawing.Size(187, 24)
        Me.mnuDataS.Tag = "3"
        Me.mnuDataS.Text = "科目名(&S)"
        '
        'mnuDataC
        '
        Me.mnuDataC.Name = "mnuDataC"
        Me.mnuDataC.Size = New System.Drawing.Size(187, 24)
        Me.mnuDataC.Tag = "5"
        Me.mnuDataC.Text = "教室名(&C)"
        '
        'mnuDataT
        '
        Me.mnuDataT.Name = "mnuDataT"
        Me.mnuDataT.Size = New System.Drawing.Size(187, 24)
        Me.mnuDataT.Tag = "4"
        Me.mnuDataT.Text = "教師名(&T)"
        '
        'mnuDataD
        '
        Me.mnuDataD.Name = "mnuDataD"
        Me.mnuDataD.Size = New System.Drawing.Size(187, 24)
        Me.mnuDataD.Tag = "6"
        Me.mnuDataD.Text = "日程(&D)"
        '
        'mnuDataL
        '
        Me.mnuDataL.Name = "mnuDataL"
        Me.mnuDataL.Size = New System.Drawing.Size(187, 24)
        Me.mnuDataL.Tag = "7"
        Me.mnuDataL.Text = "時程表(&H)"
        '
        'mnuViewSepa1
        '
        Me.mnuViewSepa1.Name = "mnuViewSepa1"
        Me.mnuViewSepa1.Size = New System.Drawing.Size(184, 6)
        '
        'mnuTableC
        '
        Me.mnuTableC.Name = "mnuTableC"
        Me.mnuTableC.Size = New System.Drawing.Size(187, 24)
        Me.mnuTableC.Tag = "9"
        Me.mnuTableC.Text = "教室別監督表(&K)"
        '
        'mnuTableT
        '
        Me.mnuTableT.Name = "mnuTableT"
        Me.mnuTableT.Size = New System.Drawing.Size(187, 24)
        Me.mnuTableT.Tag = "8"
        Me.mnuTableT.Text = "教師別監督表(&L)"
        '
        'MenuMain
        '
        Me.MenuMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTry, Me.mnuJustify, Me.mnuSure, Me.ToolStripSeparator2, Me.mnuPara, Me.mnuAuxN})
        Me.MenuMain.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Size = New System.Drawing.Size(89, 24)
        Me.MenuMain.Text = "監督割(&M)"
        '
        'mnuTry
        '
        Me.mnuTry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTryAll, Me.mnuTryRange, Me.ToolStripSeparator1, Me.mnuTryReset})
        Me.mnuTry.Name = "mnuTry"
        Me.mnuTry.Size = New System.Drawing.Size(162, 24)
        Me.mnuTry.Tag = "1"
        Me.mnuTry.Text = "自動作成(&E)"
        '
        'mnuTryAll
        '
        Me.mnuTryAll.Name = "mnuTryAll"
        Me.mnuTryAll.Size = New System.Drawing.Size(165, 24)
        Me.mnuTryAll.Tag = "1"
        Me.mnuTryAll.Text = "全教室(&A)..."
        '
        'mnuTryRange
        '
        Me.mnuTryRange.Name = "mnuTryRange"
        Me.mnuTryRange.Size = New System.Drawing.Size(165, 24)
        Me.mnuTryRange.Tag = "2"
        Me.mnuTryRange.Text = "指定範囲(&S)..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(162, 6)
        '
        'mnuTryReset
        '
        Me.mnuTryReset.Name = "mnuTryReset"
        Me.mnuTryReset.Size = New System.Drawing.Size(165, 24)
        Me.mnuTryReset.Text = "初期化(&I)"
        '
        'mnuJustify
        '
        Me.mnuJustify.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuJustifyAll, Me.mnuJustifyRange})
        Me.mnuJustify.Name = "mnuJustify"
        Me.mnuJustify.Size = New System.Drawing.Size(162, 24)
        Me.mnuJustify.Tag = "2"
        Me.mnuJustify.Text = "適正化(&J)"
        '
        'mnuJustifyAll
        '
        Me.mnuJustifyAll.Name = "mnuJustifyAll"
        Me.mnuJustifyAll.Size = New System.Drawing.Size(165, 24)
        Me.mnuJustifyAll.Tag = "1"
        Me.mnuJustifyAll.Text = "全教師(&A)..."
        '
        'mnuJustifyRange
        '
        Me.mnuJustifyRange.Name = "mnuJustifyRange"
        Me.mnuJustifyRange.Size = New System.Drawing.Size(165, 24)
        Me.mnuJustifyRange.Tag = "2"
        Me.mnuJustifyRange.Text = "指定範囲(&S)..."
        '
        'mnuSure
        '
        Me.mnuSure.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVerifyAll, Me.mnuVerifyRange})
        Me.mnuSure.Name = "mnuSure"
        Me.mnuSure.Size = New System.Drawing.Size(162, 24)
        Me.mnuSure.Tag = "3"
        Me.mnuSure.Text = "条件確認(&V)"
        '
        'mnuVerifyAll
        '
        Me.mnuVerifyAll.Name = "mnuVerifyAll"
        Me.mnuVerifyAll.Size = New System.Drawing.Size(165, 24)
        Me.mnuVerifyAll.Tag = "1"
        Me.mnuVerifyAll.Text = "全教師(&Ａ)..."
        '
        'mnuVerifyRange
        '
        Me.mnuVerifyRange.Name = "mnuVerifyRange"
        Me.mnuVerifyRange.Size = New System.Drawing.Size(165, 24)
        Me.mnuVerifyRange.Tag = "2"
        Me.mnuVerifyRange.Text = "指定範囲(&S)..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(159, 6)
        '
        'mnuPara
        '
        Me.mnuPara.Name = "mnuPara"
        Me.mnuPara.Size = New System.Drawing.Size(162, 24)
        Me.mnuPara.Tag = ""
        Me.mnuPara.Text = "割付条件(&W)"
        '
        'mnuAuxN
        '
        Me.mnuAuxN.Name = "mnuAuxN"
        Me.mnuAuxN.Size = New System.Drawing.Size(162, 24)
        Me.mnuAuxN.Tag = ""
        Me.mnuAuxN.Text = "補助人数(&N)"
        '
        'MenuTool
        '
        Me.MenuTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFont, Me.mnuOption, Me.mnuToolSepa1, Me.mnuToolBar})
        Me.MenuTool.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.MenuTool.Name = "MenuTool"
        Me.MenuTool.Size = New System.Drawing.Size(72, 24)
        Me.MenuTool.Text = "ツール(&T)"
        '
        'mnuFont
        '
        Me.mnuFont.Name = "mnuFont"
        Me.mnuFont.Size = New System.Drawing.Size(208, 24)
        Me.mnuFont.Tag = "1"
        Me.mnuFont.Text = "画面フォントの設定(&F)"
        '
        'mnuOption
        '
        Me.mnuOption.Name = "mnuOption"
        Me.mnuOption.Size = New System.Drawing.Size(208, 24)
        Me.mnuOption.Text = "オプションの設定"
        '
        'mnuToolSepa1
        '
        Me.mnuToolSepa1.Name = "mnuToolSepa1"
        Me.mnuToolSepa1.Size = New System.Drawing.Size(205, 6)
        '
        'mnuToolBar
        '
        Me.mnuToolBar.Name = "mnuToolBar"
        Me.mnuToolBar.Size = New System.Drawing.Size(208, 24)
        Me.mnuToolBar.Tag = "3"
        Me.mnuToolBar.Text = "ツールバーの表示(&B)"
        '
        'MenuHelp
        '
        Me.MenuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.mnuHomePage, Me.mnuHelpSepa1, Me.mnuHelpVersion, Me.mnuHelpVerUp, Me.mnuHelpStartVerUp, Me.mnuHelpSepa2, Me.mnuHelpRegister, Me.mnuHelpRemove})
        Me.MenuHelp.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.MenuHelp.Name = "MenuHelp"
        Me.MenuHelp.Size = New System.Drawing.Size(77, 24)
        Me.MenuHelp.Text = "ヘルプ(&H)"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(239, 24)
        Me.mnuHelp.Tag = "1"
        Me.mnuHelp.Text = "使用方法(&U)"
        '
        'mnuHomePage
        '
        Me.mnuHomePage.Name = "mnuHomePage"
        Me.mnuHomePage.Size = New System.Drawing.Size(239, 24)
        Me.mnuHomePage.Tag = "5"
        Me.mnuHomePage.Text = "ホームページ(&H)"
        '
        'mnuHelpSepa1
        '
        Me.mnuHelpSepa1.Name = "mnuHelpSepa1"
        Me.mnuHelpSepa1.Size = New System.Drawing.Size(236, 6)
        '
        'mnuHelpVersion
        '
        Me.mnuHelpVersion.Name = "mnuHelpVersion"
        Me.mnuHelpVersion.Size = New System.Drawing.Size(239, 24)
        Me.mnuHelpVersion.Tag = "7"
        Me.mnuHelpVersion.Text = "バージョン情報(&V)"
        '
        'mnuHelpVerUp
        '
        Me.mnuHelpVerUp.Name = "mnuHelpVerUp"
        Me.mnuHelpVerUp.Size = New System.Drawing.Size(239, 24)
        Me.mnuHelpVerUp.Text = "最新版の確認と更新(&N)"
        '
        'mnuHelpStartVerUp
        '
        Me.mnuHelpStartVerUp.Name = "mnuHelpStartVerUp"
        Me.mnuHelpStartVerUp.Size = New System.Drawing.Size(239, 24)
        Me.mnuHelpStartVerUp.Text = "起動時に最新版を確認(&S)"
        '
        'mnuHelpSepa2
        '
        Me.mnuHelpSepa2.Name = "mnuHelpSepa2"
        Me.mnuHelpSepa2.Size = New System.Drawing.Size(236, 6)
        '
        'mnuHelpRegister
        '
        Me.mnuHelpRegister.Name = "mnuHelpRegister"
        Me.mnuHelpRegister.Size = New System.Drawing.Size(239, 24)
        Me.mnuHelpRegister.Tag = "8"
        Me.mnuHelpRegister.Text = "製品の登録(&R)"
        '
        'mnuHelpRemove
        '
        Me.mnuHelpRemove.Name = "mnuHelpRemove"
        Me.mnuHelpRemove.Size = New System.Drawing.Size(239, 24)
        Me.mnuHelpRemove.Text = "製品の取消(&R)"
        '
        'Toolbar1
        '
        Me.Toolbar1.ImageList = Me.ImageList1
        Me.Toolbar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSave, Me.tsbSepa1, Me.tsbPrint, Me.tsbSepa2, Me.tsbUndo, Me.tsbRedo, Me.tsbSepa3, Me.tsbKeyRight, Me.tsbKeyDown, Me.tsbKeyStop, Me.tsbSepa4, Me.tsbTry, Me.tsbJustify, Me.tsbSure, Me.tsbSepa5, Me.tsbPara})
        Me.Toolbar1.Location = New System.Drawing.Point(0, 28)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(671, 25)
        Me.Toolbar1.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "")
        Me.ImageList1.Images.SetKeyName(13, "")
        Me.ImageList1.Images.SetKeyName(14, "")
        Me.ImageList1.Images.SetKeyName(15, "")
        Me.ImageList1.Images.SetKeyName(16, "")
        '
        'tsbSave
        '
        Me.tsbSave.AutoSize = False
        Me.tsbSave.ImageIndex = 0
        Me.tsbSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(24, 22)
        Me.tsbSave.Tag = "1"
        Me.tsbSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbSave.ToolTipText = "上書き保存"
        '
        'tsbSepa1
        '
        Me.tsbSepa1.AutoSize = False
        Me.tsbSepa1.Name = "tsbSepa1"
        Me.tsbSepa1.Size = New System.Drawing.Size(24, 22)
        '
        'tsbPrint
        '
        Me.tsbPrint.AutoSize = False
        Me.tsbPrint.ImageIndex = 1
        Me.tsbPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(24, 22)
        Me.tsbPrint.Tag = "2"
        Me.tsbPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbPrint.ToolTipText = "印刷"
        '
        'tsbSepa2
        '
        Me.tsbSepa2.AutoSize = False
        Me.tsbSepa2.Name = "tsbSepa2"
        Me.tsbSepa2.Size = New System.Drawing.Size(24, 22)
        '
        'tsbUndo
        '
        Me.tsbUndo.AutoSize = False
        Me.tsbUndo.ImageIndex = 2
        Me.tsbUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbUndo.Name = "tsbUndo"
        Me.tsbUndo.Size = New System.Drawing.Size(24, 22)
        Me.tsbUndo.Tag = "3"
        Me.tsbUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbUndo.ToolTipText = "元に戻す"
        '
        'tsbRedo
        '
        Me.tsbRedo.AutoSize = False
        Me.tsbRedo.ImageIndex = 3
        Me.tsbRedo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbRedo.Name = "tsbRedo"
        Me.tsbRedo.Size = New System.Drawing.Size(24, 22)
        Me.tsbRedo.Tag = "4"
        Me.tsbRedo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbRedo.ToolTipText = "繰り返す"
        '
        'tsbSepa3
        '
        Me.tsbSepa3.AutoSize = False
        Me.tsbSepa3.Name = "tsbSepa3"
        Me.tsbSepa3.Size = New System.Drawing.Size(24, 22)
        '
        'tsbKeyRight
        '
        Me.tsbKeyRight.AutoSize = False
        Me.tsbKeyRight.ImageIndex = 4
        Me.tsbKeyRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbKeyRight.Name = "tsbKeyRight"
        Me.tsbKeyRight.Size = New System.Drawing.Size(24, 22)
        Me.tsbKeyRight.Tag = "5"
        Me.tsbKeyRight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbKeyRight.ToolTipText = "移動方向－右"
        '
        'tsbKeyDown
        '
        Me.tsbKeyDown.AutoSize = False
        Me.tsbKeyDown.ImageIndex = 5
        Me.tsbKeyDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbKeyDown.Name = "tsbKeyDown"
        Me.tsbKeyDown.Size = New System.Drawing.Size(24, 22)
        Me.tsbKeyDown.Tag = "6"
        Me.tsbKeyDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbKeyDown.ToolTipText = "移動方向－下"
        '
        'tsbKeyStop
        '
        Me.tsbKeyStop.AutoSize = False
        Me.tsbKeyStop.ImageIndex = 6
        Me.tsbKeyStop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbKeyStop.Name = "tsbKeyStop"
        Me.tsbKeyStop.Size = New System.Drawing.Size(24, 22)
        Me.tsbKeyStop.Tag = "7"
        Me.tsbKeyStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbKeyStop.ToolTipText = "移動方向－停止"
        '
        'tsbSepa4
        '
        Me.tsbSepa4.AutoSize = False
        Me.tsbSepa4.Name = "tsbSepa4"
        Me.tsbSepa4.Size = New System.Drawing.Size(24, 22)
        '
        'tsbTry
        '
        Me.tsbTry.AutoSize = False
        Me.tsbTry.ImageIndex = 13
        Me.tsbTry.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTry.Name = "tsbTry"
        Me.tsbTry.Size = New System.Drawing.Size(24, 22)
        Me.tsbTry.Tag = "11"
        Me.tsbTry.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbTry.ToolTipText = "自動作成－全教室"
        '
        'tsbJustify
        '
        Me.tsbJustify.AutoSize = False
        Me.tsbJustify.ImageIndex = 14
        Me.tsbJustify.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbJustify.Name = "tsbJustify"
        Me.tsbJustify.Size = New System.Drawing.Size(24, 22)
        Me.tsbJustify.Tag = "12"
        Me.tsbJustify.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbJustify.ToolTipText = "適正化－全教師"
        '
        'tsbSure
        '
        Me.tsbSure.AutoSize = False
        Me.tsbSure.ImageIndex = 15
        Me.tsbSure.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSure.Name = "tsbSure"
        Me.tsbSure.Size = New System.Drawing.Size(24, 22)
        Me.tsbSure.Tag = "13"
        Me.tsbSure.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbSure.ToolTipText = "条件確認－全教師"
        '
        'tsbSepa5
        '
        Me.tsbSepa5.AutoSize = False
        Me.tsbSepa5.Name = "tsbSepa5"
        Me.tsbSepa5.Size = New System.Drawing.Size(24, 22)
        '
        'tsbPara
        '
        Me.tsbPara.AutoSize = False
        Me.tsbPara.ImageIndex = 16
        Me.tsbPara.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbPara.Name = "tsbPara"
        Me.tsbPara.Size = New System.Drawing.Size(24, 22)
        Me.tsbPara.Tag = "14"
        Me.tsbPara.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbPara.ToolTipText = "割付条件"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pumCut, Me.pumCopy, Me.pumAppend, Me.pumPaste, Me.pumDuplicate, Me.pumDelete, Me.pumEditSepa1, Me.pumLineCut, Me.pumLinePaste, Me.pumLineOrder, Me.pumLineInsert, Me.pumLineDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(175, 274)
        '
        'pumCut
        '
        Me.pumCut.Name = "pumCut"
        Me.pumCut.Size = New System.Drawing.Size(174, 24)
        Me.pumCut.Tag = "1"
        Me.pumCut.Text = "切り取り(&T)"
        '
        'pumCopy
        '
        Me.pumCopy.Name = "pumCopy"
        Me.pumCopy.Size = New System.Drawing.Size(174, 24)
        Me.pumCopy.Tag = "2"
        Me.pumCopy.Text = "コピー(&C)"
        '
        'pumAppend
        '
        Me.pumAppend.Name = "pumAppend"
        Me.pumAppend.Size = New System.Drawing.Size(174, 24)
        Me.pumAppend.Tag = "3"
        Me.pumAppend.Text = "追加コピー(&A)"
        '
        'pumPaste
        '
        Me.pumPaste.Name = "pumPaste"
        Me.pumPaste.Size = New System.Drawing.Size(174, 24)
        Me.pumPaste.Tag = "4"
        Me.pumPaste.Text = "貼り付け(&P)"
        '
        'pumDuplicate
        '
        Me.pumDuplicate.Name = "pumDuplicate"
        Me.pumDuplicate.Size = New System.Drawing.Size(174, 24)
        Me.pumDuplicate.Tag = "5"
        Me.pumDuplicate.Text = "下へ複写(&W)"
        '
        'pumDelete
        '
        Me.pumDelete.Name = "pumDelete"
        Me.pumDelete.Size = New System.Drawing.Size(174, 24)
        Me.pumDelete.Tag = "6"
        Me.pumDelete.Text = "削除(&D)"
        '
        'pumEditSepa1
        '
        Me.pumEditSepa1.Name = "pumEditSepa1"
        Me.pumEditSepa1.Size = New System.Drawing.Size(171, 6)
        Me.pumEditSepa1.Tag = "7"
        '
        'pumLineCut
        '
        Me.pumLineCut.Name = "pumLineCut"
        Me.pumLineCut.Size = New System.Drawing.Size(174, 24)
        Me.pumLineCut.Tag = "8"
        Me.pumLineCut.Text = "行切取削除(&X)"
        '
        'pumLinePaste
        '
        Me.pumLinePaste.Name = "pumLinePaste"
        Me.pumLinePaste.Size = New System.Drawing.Size(174, 24)
        Me.pumLinePaste.Tag = "9"
        Me.pumLinePaste.Text = "行挿入貼付(&V)"
        '
        'pumLineOrder
        '
        Me.pumLineOrder.Name = "pumLineOrder"
        Me.pumLineOrder.Size = New System.Drawing.Size(174, 24)
        Me.pumLineOrder.Tag = "10"
        Me.pumLineOrder.Text = "行順次挿入(&O)"
        '
        'pumLineInsert
        '
        Me.pumLineInsert.Name = "pumLineInsert"
        Me.pumLineInsert.Size = New System.Drawing.Size(174, 24)
        Me.pumLineInsert.Tag = "11"
        Me.pumLineInsert.Text = "行挿入(&I)"
        '
        'pumLineDelete
        '
        Me.pumLineDelete.Name = "pumLineDelete"
        Me.pumLineDelete.Size = New System.Drawing.Size(174, 24)
        Me.pumLineDelete.Tag = "12"
        Me.pumLineDelete.Text = "行削除(&E)"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pumSuppT, Me.pumSuppC, Me.pumSepaM1, Me.pumMove, Me.pumPop, Me.pumPush, Me.pumPushManual, Me.pumFix, Me.pumUnFix, Me.ToolStripSeparator3, Me.pumCopyTable, Me.pumPasteTable})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(160, 278)
        '
        'pumSuppT
        '
        Me.pumSuppT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pumSuppT1, Me.pumSuppT2, Me.pumSuppT3, Me.pumSuppT4, Me.pumSuppT5, Me.pumSuppT6, Me.pumSuppT7, Me.pumSuppTCancel})
        Me.pumSuppT.Name = "pumSuppT"
        Me.pumSuppT.Size = New System.Drawing.Size(159, 24)
        Me.pumSuppT.Tag = "1"
        Me.pumSuppT.Text = "教師条件(&P)"
        '
        'pumSuppT1
        '
        Me.pumSuppT1.Name = "pumSuppT1"
        Me.pumSuppT1.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppT1.Tag = "1"
        Me.pumSuppT1.Text = "担当(&1)"
        '
        'pumSuppT2
        '
        Me.pumSuppT2.Name = "pumSuppT2"
        Me.pumSuppT2.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppT2.Tag = "2"
        Me.pumSuppT2.Text = "禁止(&2)"
        '
        'pumSuppT3
        '
        Me.pumSuppT3.Name = "pumSuppT3"
        Me.pumSuppT3.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppT3.Tag = "3"
        Me.pumSuppT3.Text = "休み(&3)"
        '
        'pumSuppT4
        '
        Me.pumSuppT4.Name = "pumSuppT4"
        Me.pumSuppT4.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppT4.Tag = "4"
        Me.pumSuppT4.Text = "出張(&4)"
        '
        'pumSuppT5
        '
        Me.pumSuppT5.Name = "pumSuppT5"
        Me.pumSuppT5.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppT5.Tag = "5"
        Me.pumSuppT5.Text = "会議(&5)"
        '
        'pumSuppT6
        '
        Me.pumSuppT6.Name = "pumSuppT6"
        Me.pumSuppT6.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppT6.Tag = "6"
        Me.pumSuppT6.Text = "授業(&6)"
        '
        'pumSuppT7
        '
        Me.pumSuppT7.Name = "pumSuppT7"
        Me.pumSuppT7.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppT7.Tag = "7"
        Me.pumSuppT7.Text = "候補(&7)"
        '
        'pumSuppTCancel
        '
        Me.pumSuppTCancel.Name = "pumSuppTCancel"
        Me.pumSuppTCancel.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppTCancel.Tag = "9"
        Me.pumSuppTCancel.Text = "解除(&0)"
        '
        'pumSuppC
        '
        Me.pumSuppC.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pumSuppC1, Me.pumSuppC2, Me.pumSuppC3, Me.pumSuppC4, Me.pumSuppC5, Me.pumSuppCCancel})
        Me.pumSuppC.Name = "pumSuppC"
        Me.pumSuppC.Size = New System.Drawing.Size(159, 24)
        Me.pumSuppC.Tag = "2"
        Me.pumSuppC.Text = "教室条件(&Q)"
        '
        'pumSuppC1
        '
        Me.pumSuppC1.Name = "pumSuppC1"
        Me.pumSuppC1.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppC1.Tag = "1"
        Me.pumSuppC1.Text = "時間続き(&1)"
        '
        'pumSuppC2
        '
        Me.pumSuppC2.Name = "pumSuppC2"
        Me.pumSuppC2.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppC2.Tag = "2"
        Me.pumSuppC2.Text = "禁止(&2)"
        '
        'pumSuppC3
        '
        Me.pumSuppC3.Name = "pumSuppC3"
        Me.pumSuppC3.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppC3.Tag = "3"
        Me.pumSuppC3.Text = "授業(&3)"
        '
        'pumSuppC4
        '
        Me.pumSuppC4.Name = "pumSuppC4"
        Me.pumSuppC4.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppC4.Tag = "4"
        Me.pumSuppC4.Text = "授**(&4)..."
        '
        'pumSuppC5
        '
        Me.pumSuppC5.Name = "pumSuppC5"
        Me.pumSuppC5.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppC5.Tag = "5"
        Me.pumSuppC5.Text = "監**(&5)..."
        '
        'pumSuppCCancel
        '
        Me.pumSuppCCancel.Name = "pumSuppCCancel"
        Me.pumSuppCCancel.Size = New System.Drawing.Size(152, 24)
        Me.pumSuppCCancel.Tag = "6"
        Me.pumSuppCCancel.Text = "解除(&0)"
        '
        'pumSepaM1
        '
        Me.pumSepaM1.Name = "pumSepaM1"
        Me.pumSepaM1.Size = New System.Drawing.Size(156, 6)
        Me.pumSepaM1.Tag = "3"
        '
        'pumMove
        '
        Me.pumMove.Name = "pumMove"
        Me.pumMove.Size = New System.Drawing.Size(159, 24)
        Me.pumMove.Tag = "4"
        Me.pumMove.Text = "移動(&M)"
        '
        'pumPop
        '
        Me.pumPop.Name = "pumPop"
        Me.pumPop.Size = New System.Drawing.Size(159, 24)
        Me.pumPop.Tag = "5"
        Me.pumPop.Text = "引き抜き(&N)"
        '
        'pumPush
        '
        Me.pumPush.Name = "pumPush"
        Me.pumPush.Size = New System.Drawing.Size(159, 24)
        Me.pumPush.Tag = "6"
        Me.pumPush.Text = "代入(&D)..."
        '
        'pumPushManual
        '
        Me.pumPushManual.Name = "pumPushManual"
        Me.pumPushManual.Size = New System.Drawing.Size(159, 24)
        Me.pumPushManual.Tag = "7"
        Me.pumPushManual.Text = "手代入(&H)..."
        '
        'pumFix
        '
        Me.pumFix.Name = "pumFix"
        Me.pumFix.Size = New System.Drawing.Size(159, 24)
        Me.pumFix.Tag = "8"
        Me.pumFix.Text = "固定(&F)"
        '
        'pumUnFix
        '
        Me.pumUnFix.Name = "pumUnFix"
        Me.pumUnFix.Size = New System.Drawing.Size(159, 24)
        Me.pumUnFix.Tag = "9"
        Me.pumUnFix.Text = "固定解除(&G)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(156, 6)
        '
        'pumCopyTable
        '
        Me.pumCopyTable.Name = "pumCopyTable"
        Me.pumCopyTable.Size = New System.Drawing.Size(159, 24)
        Me.pumCopyTable.Tag = "11"
        Me.pumCopyTable.Text = "コピー(&C)"
        '
        'pumPasteTable
        '
        Me.pumPasteTable.Name = "pumPasteTable"
        Me.pumPasteTable.Size = New System.Drawing.Size(159, 24)
        Me.pumPasteTable.Tag = "12"
        Me.pumPasteTable.Text = "貼り付け(&V)"
        '
        'FormMain
        '
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(671, 490)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.MainMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "FormMain"
        Me.Text = "監督番"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.Toolbar1.ResumeLayout(False)
        Me.Toolbar1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
