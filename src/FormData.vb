' Shows one of several tables in a grid inside the main MDI window, with FormNo choosing the
' table's row count, columns, widths, title and help topic at load time; SetData is called once
' the grid is built, and GetData on deactivate and close. Cells are edited through one overlay
' control (Text1, Combo1 or Combo2, or NumericUpDown1) that SetText places over the current cell
' and GetText reads back, writing the cell and recording the change with SetDo. IP, JP, BoxType,
' ComboA and the global TextF carry the open edit between those two calls. GetText must therefore
' run before anything moves, hides or leaves the grid, which is why the mouse, scroll, deactivate
' and close handlers call it first. Column widths are kept per table in the INI section FormDataA
' followed by FormNo.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class FormData
	Inherits System.Windows.Forms.Form
	
	Public NE As Integer ' {NE列が右端}
	''' <summary>
	''' Chooses the table shown; it must be set before the form loads, because Load, Activated,
	''' SetText, the painting and closing all branch on it.
	''' </summary>
	Public FormNo As Integer
    ''' <summary>
    ''' Count of frozen, non-sortable columns at the left; Load resets it to 0 and only pTableT sets
    ''' it, to 2.
    ''' </summary>
    Public FixColN As Integer 'データグリッドの固定列数
    ''' <summary>
    ''' Columns after the fixed ones; ColumnCount is FixColN + JN, and TextKeyReturn wraps to the
    ''' next row after column JN.
    ''' </summary>
    Public JN As Integer 'データグリッドの移動列数
    Public MMax As Integer 'データグリッドの行数
    ''' <summary>
    ''' Set only after Load has assigned the column widths, so ColumnWidthChanged ignores those.
    ''' Cleared on FormClosed, which a user close never reaches because that close is cancelled and
    ''' the form hidden.
    ''' </summary>
    Public LoadF As Boolean
    Public NoF As Boolean ' 行番号を表示する（True）
    Public ChangeF As Boolean 'Doで変更した場合（True）

	
    ''' <summary>
    ''' The combo SetText chose for the current cell; GetText reads and hides this same box, so it
    ''' must not change while TextF is True.
    ''' </summary>
    Private ComboA As ComboBox  'Combo1,2のいずれか
	
    ''' <summary>
    ''' Set by SetText for the cell being edited and read by GetText to know which box holds the new
    ''' text.
    ''' </summary>
    Private BoxType As Integer '表示するBoxの形
	'Text1,ComboA, NumericUpDown1
	
    Private Const btText As Integer = 1
    Private Const btCombo As Integer = 2
    Private Const btNumeric As Integer = 3
	
    ''' <summary>
    ''' 1-based row and column of the cell being edited, set by SetText or CellDoubleClick and used
    ''' by GetText, TextKeyReturn, SetSepa and SetTRoom.
    ''' </summary>
    Private IP As Integer '表示する項目
    Private JP As Integer
    ''' <summary>
    ''' While True, the next SelectedIndexChanged of a combo only clears this flag instead of
    ''' committing the value.
    ''' </summary>
    Private KeyF As Boolean 'ComboでKeyDownの時のSelectedIndexChanged（True）
    ''' <summary>
    ''' True for pDataL, pTableT and pTableC only; it switches on the custom background painting in
    ''' CellPainting.
    ''' </summary>
    Private DHViewF As Boolean '背景に２コマを表示する（True）
	
    ''' <summary>
    ''' F1 opens the topic HelpA &amp; ".htm" in HelpFile.
    ''' </summary>
    Private HelpA As String 'ヘルプファイル名用

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Attaching to FormMain makes this an MDI child, and FormMain is shown so the child has a
        ' visible parent.
        MdiParent = FormMain
        FormMain.Show()
    End Sub

    Private Sub FormData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim MaxW() As Integer
        Dim SectionA As String ' INIファイル用
        Dim IA As Integer 'ループ指標
        Dim JA As Integer 'ループ指標
        Dim NA As Integer
        Dim WidthA As Integer '列幅

        ' Str puts a leading space before a positive number, and Mid from 2 drops it: FormNo 3
        ' gives " 3", then "3", then "FormDataA3".
        SectionA = "FormDataA" & Mid(Str(FormNo), 2)
        ' Index 0 is the row header and 1 onward are the grid columns, counted in half-width
        ' characters and multiplied by CharWidth below.
        ReDim MaxW(100) 'データグリッドの列幅（半角文字数）

        DataGridView1.Font = ScreenFont
        Text1.Font = ScreenFont
        NumericUpDown1.Font = ScreenFont

        FixColN = 0
        Select Case FormNo
            Case pDataR '講座名
                MMax = 30
                JN = 2
                DHViewF = False
                NoF = True
                MaxW(0) = 4 '行番号の幅
                MaxW(1) = 5 * 2
                MaxW(2) = 2 * 2
                Text = "コース名"
                HelpA = "Course"
            Case pDataG 'グループ
                MMax = 30
                JN = 1
                DHViewF = False
                NoF = True
                MaxW(0) = 4 '行番号の幅
                MaxW(1) = 5 * 2
                Text = "グループ名"
                HelpA = "Group"
            Case pDataS '科目
                MMax = 300
                JN = 1
                DHViewF = False
                NoF = True
                MaxW(0) = 4 '行番号の幅
                MaxW(1) = 4 * 2
                Text = "科目名"
                HelpA = "Subject"
            Case pDataT '教師名
                MMax = 200
                JN = 7
                DHViewF = False
                NoF = True
                MaxW(0) = 4 '行番号の幅
                MaxW(1) = 4 * 2
                MaxW(2) = 2 * 2
                MaxW(3) = 2 * 2
                MaxW(4) = 2 * 2
                MaxW(5) = 2 * 2
                MaxW(6) = 2 * 2
                MaxW(7) = 6 * 2
                Text = "教師名"
                HelpA = "Teacher"
            Case pDataC '教室名
                MMax = 100
                JN = 4
                DHViewF = False
                NoF = True
                MaxW(0) = 4 '行番号の幅
                MaxW(1) = 2 * 2
                MaxW(2) = 2 * 2
                MaxW(3) = 5 * 2
                MaxW(4) = 2 * 2
                Text = "教室名"
                HelpA = "Room"
            Case pDataD '日程
                MMax = 10
                JN = 3
                DHViewF = False
                NoF = True
                MaxW(0) = 4 '行番号の幅
                MaxW(1) = 4 * 2
                MaxW(2) = 2 * 2
                MaxW(3) = 2 * 2
                Text = "日程"
                HelpA = "Nittei"
            Case pDataL '時程表
                ' Three rows for each NR plus two; SetText gives every third row a combo, so NR =
                ' 6 yields 20 rows with combos on rows 3, 6, …, 18.
                MMax = NR * 3 + 2
                JN = NDH
                DHViewF = True
                NoF = False
                MaxW(0) = 3 * 4 + 1 '日程表記の幅
                For IA = 1 To JN
                    MaxW(IA) = 4 * 2
                Next
                Text = "時程表"
                HelpA = "Jitei"
            Case pTableT '教師別の時間割表示
                MMax = NT
                JN = NDH
                DHViewF = True
                NoF = False
                FixColN = 2
                ' Here MaxW(1) and MaxW(2) size the two fixed columns, so the JN hour columns
                ' start at MaxW(3).
                MaxW(0) = 1 + 4 * 2 '教師の略号幅
                MaxW(1) = 2 * 2
                MaxW(2) = 2 * 2
                For IA = 1 To JN
                    MaxW(IA + 2) = 2 * 2
                Next
                Text = "教師別監督表"
                HelpA = "TTable"
            Case pTableC '教室別の時間割表示
                MMax = NX
                JN = NDH
                DHViewF = True
                NoF = False
                MaxW(0) = 5
                For IA = 1 To JN
                    MaxW(IA) = 2 * 2 + 2
                Next
                Text = "教室別監督表"
                HelpA = "CTable"
        End Select

        SetDGVStyle(DataGridView1)

        With DataGridView1
            .RowCount = MMax
            .ColumnCount = FixColN + JN
            ' Freezing column FixColN - 1 also freezes every column to its left, so both fixed
            ' columns of pTableT stay put while scrolling.
            If FixColN > 0 Then DataGridView1.Columns(FixColN - 1).Frozen = True
            If FormNo = pTableT Then
                For JA = 1 To 2
                    .Columns(JA - 1).SortMode = DataGridViewColumnSortMode.NotSortable
                    .Columns(JA - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(JA - 1).DefaultCellStyle.BackColor = Color.LightGray
                Next
            End If
            NA = .ColumnCount
            ' Moving columns are made non-sortable here; the fixed ones of pTableT were handled
            ' above.
            For JA = FixColN + 1 To NA
                .Columns(JA - 1).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ' A saved width wins; otherwise with MaxW(0) = 4 the header gets (4 + 5) * CharWidth +
            ' 2 pixels.
            .RowHeadersWidth = GetKeyInt(SectionA, "ColWidth0", (MaxW(0) + 5) * CharWidth + 2)

            '列の幅の設定
            For JA = 1 To NA
                ' Fixed columns get 2 characters of margin and the others 4; for pDataR column 1
                ' (MaxW = 10), the default is 14 * CharWidth unless ColWidth1 was saved.
                If JA < FixColN + 1 Then
                    WidthA = MaxW(JA) + 2
                Else
                    WidthA = MaxW(JA) + 4
                End If
                .Columns(JA - 1).Width = GetKeyInt(SectionA, "ColWidth" & Mid(Str(JA), 2), WidthA * CharWidth)
            Next
        End With

        ' The form width is fitted to the grid before LoadForm is given the same section name.
        Width = VBAll.GetFormWidth(DataGridView1)
        LoadForm(Me, SectionA)
        KeyF = False

        ' Set only now, so the widths assigned above did not trigger the column-width syncing.
        LoadF = True

        ' Starts on the first column after the fixed ones, which is also the leftmost column the
        ' Left key can reach.
        DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(FixColN)

        SetData(FormNo)
    End Sub

    Private Sub FormData_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Activation refreshes the combo lists and marks this grid as the active one, which
        ' DataGridView1_GotFocus relies on.
        SetFormOrder(FormNo)
        SetComboAll()
        ActiveFormDataNo = FormNo
    End Sub

    Private Sub FormData_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        ' GetText runs first so an open edit reaches the grid before GetData reads it.
        GetText()
        GetData(FormNo)
        ActiveFormDataNo = 0
    End Sub

    Private Sub DataGridView1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.GotFocus
        ' Mono raises Activated, and the Deactivate of the grid behind, only now and then when an open
        ' grid comes to the front; its grid gets the focus each time.
        If ActiveFormDataNo = FormNo Then Exit Sub
        ' Replays the missing deactivate of the previously active grid, then this grid's activate,
        ' so ActiveFormDataNo and the data stay in step.
        If ActiveFormDataNo > 0 Then FormDataA(ActiveFormDataNo).FormData_Deactivate(Nothing, Nothing)
        FormData_Activated(Nothing, Nothing)
    End Sub
	
    Sub SetComboAll()
        Select Case FormNo
            Case pDataT
                ' Only pDataT, pDataC and pDataL have combo columns; the lists are rebuilt on
                ' every activation.
                SetCombo(FormDataA(FormNo).Combo1, 2)
                SetCombo(FormDataA(FormNo).Combo2, 4)
            Case pDataC
                SetCombo(FormDataA(FormNo).Combo1, 1)
                SetCombo(FormDataA(FormNo).Combo2, 2)
            Case pDataL
                SetCombo(FormDataA(FormNo).Combo1, 3)
        End Select
    End Sub

    Private Sub FormData_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Form-level handler, so F1 works whichever child control holds the focus.
        If KeyCode = System.Windows.Forms.Keys.F1 Then System.Windows.Forms.Help.ShowHelp(FormMain, HelpFile, HelpNavigator.Topic, HelpA & ".htm")
    End Sub

    Private Sub FormData_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim SectionA As String 'セクション名
        Dim IA As Integer

        SectionA = "FormDataA" & Mid(Str(FormNo), 2)

        ' Commit any open edit before the grid is read and saved.
        GetText()

        ' A user close is turned into hiding, so the same instance with its grid can be shown
        ' again; other close reasons let the form close for real.
        If eventArgs.CloseReason = CloseReason.UserClosing Then
            eventArgs.Cancel = True
            Me.Visible = False
        End If

        TextF = False
        GetData(FormNo)

        ' Geometry and the row header and column widths are written back under the section Load
        ' read from.
        SaveForm(Me, SectionA)
        SetKeyInt(SectionA, "ColWidth0", DataGridView1.RowHeadersWidth)
        For IA = 1 To FixColN + JN
            SetKeyInt(SectionA, "ColWidth" & Mid(Str(IA), 2), DataGridView1.Columns(IA - 1).Width)
        Next
    End Sub

    Private Sub FormData_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        LoadF = False
    End Sub

    Private Sub DataGridView1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.Enter
        ' The current cell is shown selected only while the grid has the focus; Leave clears it
        ' again.
        DataGridView1.CurrentCell.Selected = True
    End Sub

    Private Sub DataGridView1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.Leave
		DataGridView1.ClearSelection()
	End Sub
	
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Header clicks give index -1 and open nothing.
        If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
            Select Case FormNo
                Case pDataT 'コース名
                    IP = DataGridView1.CurrentCell.RowIndex + 1
                    JP = DataGridView1.CurrentCell.ColumnIndex + 1
                    ' The jt and jc constants are 0-based column indexes, hence the comparison
                    ' against JP - 1.
                    Select Case JP - 1
                        Case jtSepa
                            ' Separator and room columns are not typed into: a double-click
                            ' toggles the marker or opens the room list.
                            SetSepa()
                            Exit Sub
                        Case jtRoom
                            SetTRoom()
                            Exit Sub
                    End Select
                Case pDataC
                    IP = DataGridView1.CurrentCell.RowIndex + 1
                    JP = DataGridView1.CurrentCell.ColumnIndex + 1
                    If JP - 1 = jcSepa Then
                        SetSepa()
                        Exit Sub
                    End If
            End Select
            ' Any other column opens the overlay box; SetText does nothing for tables after
            ' pDataL.
            SetText()
        End If
    End Sub
	
    Private Sub DataGridView1_MouseDown(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        Dim Button As MouseButtons
        Dim X As Integer = eventArgs.X
        Dim Y As Integer = eventArgs.Y
        'カーソル検出範囲のチェック
        If X < DataGridView1.RowHeadersWidth Then
            '行ヘッダー選択
            DataGridView1.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        ElseIf Y < DataGridView1.ColumnHeadersHeight Then
            '列ヘッダー選択
            DataGridView1.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
            ' If switching to column selection left nothing selected, the current cell is selected
            ' so some cell stays highlighted.
            If DataGridView1.GetCellCount(DataGridViewElementStates.Selected) = 0 Then
                DataGridView1.CurrentCell.Selected = True  ' 行列の選択が解除されたときはセルを選択
            End If
        End If

        Button = eventArgs.Button
        If Button = System.Windows.Forms.MouseButtons.Left Then
            ' Commit before the click moves the current cell, because IP and JP still point at the
            ' edited one.
            GetText()
            ' A click with Ctrl alone clears the existing selection.
            If Control.ModifierKeys = Keys.Control Then
                DataGridView1.ClearSelection()
            End If
        ElseIf Button = System.Windows.Forms.MouseButtons.Right Then
            GetText()
            ' SetCellPos works on the clicked point; when OkF comes back False, no menu is shown.
            SetCellPos(DataGridView1, X, Y)
            If OkF = False Then Exit Sub
            ' Under Mono, Activate on the active child moves the focus and Leave clears the selection.
            If FormMain.ActiveMdiChild IsNot Me Then Activate()
            ' The grid takes the focus before the popup menu opens over it.
            DataGridView1.Select()
            FormMain.SetPopUpMenu(DataGridView1, X, Y, FormNo, JN)
            ' Mono's grid then selects the clicked cell alone; the block is selected again after it.
            Dim RowF As Boolean = CheckSelectRow(DataGridView1)
            ' Type.GetType("Mono.Runtime") is non-null only under Mono; BeginInvoke defers the
            ' reselection of the IA, JA, IB, JB block until Mono's own cell selection has run.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then BeginInvoke(New MethodInvoker(Sub() SetSelectDGV(DataGridView1, IA, JA, IB, JB, RowF)))
        End If
    End Sub
	
    Private Sub DataGridView1_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        Dim IP, JP As Integer
        Dim KC As Integer
        Dim SelectedF As Integer
        Dim MC As System.Drawing.Color
        Dim KB, KT, KR, KL As Integer
        Dim e1 As System.Windows.Forms.DataGridViewPaintParts

        ' Local 1-based indexes: the column header row gives IP 0 and the row header gives JP 0,
        ' both left to default painting.
        IP = e.RowIndex + 1
        JP = e.ColumnIndex + 1
        If DHViewF = True Then
            If IP > 0 Then
                If JP > FixColN Then
                    If (e.PaintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background Then
                        ' KC counts hour columns after the fixed ones: for pTableT (FixColN 2),
                        ' grid column index 4 gives JP 5 and KC 3.
                        KC = JP - FixColN
                        ' Only when ColD(KC) is below ND and ColH(KC) equals DayHour(ColD(KC)) is
                        ' the cell repainted with a dark gray line at its right.
                        If ColD(KC) < ND And ColH(KC) = DayHour(ColD(KC)) Then
                            ' The selection colour is used only when the selection background is
                            ' part of this paint and the cell is selected.
                            If (e.PaintParts And DataGridViewPaintParts.SelectionBackground) = DataGridViewPaintParts.SelectionBackground AndAlso (e.State And DataGridViewElementStates.Selected) = DataGridViewElementStates.Selected Then
                                SelectedF = 1
                            Else
                                SelectedF = 0
                            End If
                            If SelectedF Then
                                MC = e.CellStyle.SelectionBackColor
                            Else
                                MC = e.CellStyle.BackColor
                            End If
                            KL = e.CellBounds.Left
                            ' The line sits two pixels inside the right and bottom edges, next to
                            ' the grid line the later Paint call draws.
                            KR = KL + e.CellBounds.Width - 2
                            KT = e.CellBounds.Top
                            KB = KT + e.CellBounds.Height - 2

                            Using KBrush As New SolidBrush(MC)
                                e.Graphics.FillRectangle(KBrush, e.CellBounds)
                            End Using

                            Using KPen As New Pen(Color.DarkGray)
                                e.Graphics.DrawLine(KPen, KR, KT, KR, KB)
                            End Using

                            ' Paints everything except the background already filled, then marks
                            ' the cell handled so the grid does not repaint it.
                            e1 = e.PaintParts And Not DataGridViewPaintParts.Background
                            e.Paint(e.ClipBounds, e1)
                            e.Handled = True
                        End If
                    End If
                Else
                    ' Fixed columns get a light gray background in these tables.
                    If JP > 0 Then
                        If (e.PaintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background Then
                            Using KBrush1 As New SolidBrush(System.Drawing.Color.LightGray)
                                e.Graphics.FillRectangle(KBrush1, e.CellBounds)
                            End Using

                            e1 = e.PaintParts And Not DataGridViewPaintParts.Background
                            e.Paint(e.ClipBounds, e1)
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        Dim KeyCode As Keys = e.KeyCode

        If KeyCode = Keys.Return Then
            ' The edit box is placed over the cell's display rectangle, so nothing opens for a
            ' cell that is scrolled out of view (Mono's Cell.Displayed is always False; its row's
            ' and column's are right).
            If DataGridView1.CurrentRow.Displayed And DataGridView1.CurrentCell.OwningColumn.Displayed Then
                SetText()
            End If
            ' Suppressing Return keeps the grid from moving down; TextKeyReturn does the moving
            ' after an edit.
            e.SuppressKeyPress = True
        ElseIf KeyCode = Keys.Left Then
            ' Left is blocked on the first movable column so the cursor never enters the fixed
            ' columns.
            If DataGridView1.CurrentCell.ColumnIndex = FixColN Then
                e.SuppressKeyPress = True
            End If
        End If
    End Sub
    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView1.KeyPress
        Dim KeyAscii As Integer

        KeyAscii = Asc(e.KeyChar)
        ' Codes 32 and up start an edit with the typed character as its text; control characters
        ' are left to the grid.
        If KeyAscii > 31 Then
            If DataGridView1.CurrentRow.Displayed And DataGridView1.CurrentCell.OwningColumn.Displayed Then
                SetText(KeyAscii)
            End If
        End If
    End Sub
	
    Private Sub DataGridView1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DataGridView1.Scroll
        ' The overlay box would not scroll with its cell, so the edit is committed and the focus
        ' returned to the grid.
        GetText() 'Text1がポインターされたまま、セル移動を行った後で起こるスクロールに対応
        DataGridView1.Focus()
    End Sub
    '列幅を変わったとき,選択された列の範囲の列幅を一緒に変える
    Private Sub DataGridView1_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnWidthChanged
        Dim JJ1 As Integer
        Dim KA, KB As Integer
        Dim JP, WidthA As Integer


        WidthA = e.Column.Width
        JP = e.Column.Index + 1
        ' Widths change together only after Load, and only when the resized column lies inside the
        ' selected column range KA..KB, which is 1-based.
        If LoadF = True Then
            If DataGridView1.Columns(JP - 1).Selected = True Then
                GetSelectColumns(DataGridView1, KA, KB)
                If JP >= KA And JP <= KB Then
                    ' Setting Width raises ColumnWidthChanged again, so the handler is detached
                    ' while the range is set and reattached after.
                    RemoveHandler DataGridView1.ColumnWidthChanged, AddressOf DataGridView1_ColumnWidthChanged
                    For JJ1 = KA To KB
                        '選択列の幅を変える
                        DataGridView1.Columns(JJ1 - 1).Width = WidthA
                    Next
                    AddHandler DataGridView1.ColumnWidthChanged, AddressOf DataGridView1_ColumnWidthChanged
                End If
            End If
        End If
    End Sub
	
    Private Sub Text1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        If KeyCode = System.Windows.Forms.Keys.Return Then
            TextKeyReturn()
            eventArgs.SuppressKeyPress = True
        ElseIf KeyCode = System.Windows.Forms.Keys.Escape Then
            ' Escape clears TextF first, so a later GetText neither writes nor records the typed
            ' text.
            TextF = False
            Text1.Visible = False
            eventArgs.SuppressKeyPress = True
        End If
    End Sub
    Private Sub NumericUpDown1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown1.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Return Then
            TextKeyReturn()
            eventArgs.SuppressKeyPress = True
        ElseIf KeyCode = System.Windows.Forms.Keys.Escape Then
            TextF = False
            NumericUpDown1.Visible = False
            eventArgs.SuppressKeyPress = True
        End If
    End Sub

    Private Sub Combo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Combo1.KeyDown, Combo2.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Return
                TextKeyReturn()
                eventArgs.SuppressKeyPress = True
            Case System.Windows.Forms.Keys.Up 'コンボボックスのアイテム選択
                ' Arrow keys change the selected item without committing it; KeyF makes the
                ' resulting SelectedIndexChanged skip TextKeyReturn.
                KeyF = True
            Case System.Windows.Forms.Keys.Down 'コンボボックスのアイテム選択
                KeyF = True
            Case System.Windows.Forms.Keys.Escape
                TextF = False
                DirectCast(eventSender, System.Windows.Forms.ComboBox).Visible = False
                eventArgs.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub Combo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.SelectedIndexChanged, Combo2.SelectedIndexChanged
        ' A choice made with the mouse commits and moves on at once.
        If KeyF = False Then
            TextKeyReturn()
        Else
            KeyF = False
        End If
    End Sub

    'Enter キーが押されたときの動作{移動方向}
    Private Sub TextKeyReturn()
        ' Commits the edit, then moves by KeyDirection and opens the box on the new cell; any
        ' value other than 1, 2 or 3 reopens it on the same cell.
        GetText()
        Select Case KeyDirection
            Case 1 '右
                ' Moving right wraps: with JN 2 and MMax 30, cell (5, 2) goes to (6, 1), while the
                ' last cell of the last row leaves the box closed.
                If JP < JN Then
                    JP = JP + 1
                Else
                    If IP < MMax Then
                        IP = IP + 1
                        JP = 1
                    Else
                        Exit Sub
                    End If
                End If
            Case 2 '下
                If IP < MMax Then
                    IP = IP + 1
                Else
                    Exit Sub
                End If
            ' Direction 3 stays put and leaves the box closed.
            Case 3
                Exit Sub
        End Select
        DataGridView1.CurrentCell = DataGridView1.Rows(IP - 1).Cells(JP - 1)
        SetText()
    End Sub

	'表示するTextのBoundsと内容をセット
    Private Sub SetText(Optional ByVal KeyA As Integer = 0)
        Dim TextA As String
        Dim RectangleA As Rectangle


        ' Tables after pDataL get no edit box here.
        If FormNo > pDataL Then

        Else
            ' KeyF stays True while the combo text is set below, so the SelectedIndexChanged this
            ' raises does not commit; it is reset at the end.
            KeyF = True
            IP = DataGridView1.CurrentCell.RowIndex + 1
            JP = DataGridView1.CurrentCell.ColumnIndex + 1
            BoxType = btText
            Select Case FormNo
                Case pDataT
                    Select Case JP - 1
                        Case jtKaisuu
                            BoxType = btNumeric
                        Case jtGroup
                            BoxType = btCombo
                            ComboA = Combo1
                        Case jtPara
                            BoxType = btCombo
                            ComboA = Combo2
                    End Select
                Case pDataC
                    Select Case JP - 1
                        Case jcCourse
                            BoxType = btCombo
                            ComboA = Combo1
                        Case jcGroup
                            BoxType = btCombo
                            ComboA = Combo2
                    End Select
                Case pDataL
                    ' In pDataL every third row (3, 6, 9, …) is edited with Combo1; the other rows
                    ' use Text1.
                    If IP Mod 3 = 0 Then
                        BoxType = btCombo
                        ComboA = Combo1
                    End If
            End Select

            ' The box takes the cell's visible rectangle, shifted by the grid's Left and Top
            ' because the box and the grid share a parent.
            RectangleA = DataGridView1.GetCellDisplayRectangle(JP - 1, IP - 1, False)

            Select Case BoxType

                Case btText
                    Text1.SetBounds(DataGridView1.Left + RectangleA.Left, DataGridView1.Top + RectangleA.Top, RectangleA.Width, RectangleA.Height)
                    ' KeyA 0 means Return or a double-click: the box shows the cell value fully
                    ' selected; otherwise it starts with the typed character and the caret after
                    ' it.
                    If KeyA = 0 Then
                        TextA = DataGridView1.CurrentCell.Value
                        Text1.Text = TextA
                        Text1.SelectionStart = 0
                        Text1.SelectionLength = Len(TextA)
                        Text1.Visible = True
                        Text1.Select()
                    Else
                        Text1.Visible = True
                        Text1.Select()
                        Text1.Text = Chr(KeyA)
                        Text1.SelectionStart = 1
                        Text1.SelectionLength = 0
                    End If
                    TextF = True
                    KeyF = False

                Case btCombo
                    ComboA.SetBounds(DataGridView1.Left + RectangleA.Left, DataGridView1.Top + RectangleA.Top, RectangleA.Width, RectangleA.Height)
                    If KeyA = 0 Then
                        TextA = DataGridView1.CurrentCell.Value
                        ' An empty cell leaves the combo's text as it was.
                        If TextA > "" Then ComboA.Text = TextA
                        ' The list drops down at once so an item can be picked with the mouse.
                        ComboA.DroppedDown = True
                        ComboA.Visible = True
                        ComboA.Select()
                    Else
                        ComboA.Visible = True
                        ComboA.Select()
                        ComboA.Text = Chr(KeyA)
                        ComboA.SelectionStart = 1
                        ComboA.SelectionLength = 0
                    End If
                    TextF = True
                    KeyF = False
				
				Case btNumeric

                    NumericUpDown1.SetBounds(DataGridView1.Left + RectangleA.Left, DataGridView1.Top + RectangleA.Top, RectangleA.Width, RectangleA.Height)
                    If KeyA = 0 Then
                        TextA = DataGridView1.CurrentCell.Value
                        NumericUpDown1.Text = TextA
                        NumericUpDown1.Select(0, Len(TextA))
                        NumericUpDown1.Visible = True
                        NumericUpDown1.Select()
                    Else
                        NumericUpDown1.Visible = True
                        NumericUpDown1.Select()
                        NumericUpDown1.Text = Chr(KeyA)
                        NumericUpDown1.Select(1, 0)
                    End If
                    TextF = True
                    KeyF = False
            End Select
        End If
    End Sub
	
    Sub GetText()
        'データグリッドに表示されたControlの文字列をセットする
        Dim TextA, OldText As String
        TextA = ""
        ' Does nothing unless SetText left a box open; Escape and the closing code clear TextF to
        ' skip the write.
        If TextF = True Then
            With DataGridView1.Rows(IP - 1).Cells(JP - 1)
                OldText = .Value
                Select Case BoxType
                    Case btText
                        TextA = Text1.Text
                    Case btCombo
                        TextA = ComboA.Text
                    Case btNumeric
                        TextA = NumericUpDown1.Text
                End Select
                ' Unchanged text writes nothing and records nothing.
                If OldText <> TextA Then
                    If FormNo = pDataD Then
                        If JP = 3 Then
                            ' For pDataD, column 3 goes through CheckTextLeave with 1, 10 and 0
                            ' before it is stored.
                            CheckTextLeave(TextA, 1, 10, 0)
                        End If
                    End If
                    .Value = TextA
                    ' Records a one-cell change from (IP, JP) to (IP, JP) with the old and new
                    ' text.
                    SetDo(1, FormNo, IP, JP, IP, JP, OldText, TextA, False)
                End If
            End With
            ' The box is hidden whether or not the text changed.
            Select Case BoxType
                Case btText
                    Text1.Visible = False
                Case btCombo
                    ComboA.Visible = False
                Case btNumeric
                    NumericUpDown1.Visible = False
            End Select
            TextF = False
        End If

    End Sub
	
	'Doに記録し、セルに書く
    Private Sub SetSepa()
        Dim OldText, TextA As String
        OldText = DataGridView1.CurrentCell.Value
        ' Toggles the marker: any content is cleared, and an empty cell gets "＿"; the change is
        ' recorded like an edit.
        If OldText > "" Then
            TextA = ""
        Else
            TextA = "＿"
        End If
        DataGridView1.CurrentCell.Value = TextA
        SetDo(1, FormNo, IP, JP, IP, JP, OldText, TextA, False)
    End Sub
	
    Private Sub SetTRoom()
        Dim SelectedA(100) As Boolean
        Dim CName1, OldText, TextA As String
        Dim IA As Integer

        OldText = DataGridView1.CurrentCell.Value
        CName1 = OldText

        ' ReadStr takes items off CName1 until it is empty; each one that matches a room name
        ' marks that room, and names with no match are dropped.
        Do Until CName1 = ""
            TextA = ReadStr(CName1)
            For IA = 1 To NC
                If TextA = CName(IA, jcName) Then
                    SelectedA(IA) = True
                    Exit For
                End If
            Next
        Loop

        ' Every room 1..NC is listed in order, with the rooms already in the cell preselected.
        With FormSelectRoom.List1
            .Items.Clear()
            For IA = 1 To NC
                .Items.Add(CName(IA, jcName))
                .SetSelected(IA - 1, SelectedA(IA))
            Next
        End With

        FormSelectRoom.ShowDialog()

        ' Only when OkF is True are the selected rooms joined with commas in list order, so a cell
        ' holding "B,A" becomes "A,B" and counts as changed.
        If OkF = True Then
            TextA = ""
            With FormSelectRoom.List1
                For IA = 1 To NC
                    If .GetSelected(IA - 1) = True Then
                        If TextA = "" Then
                            TextA = CName(IA, jcName)
                        Else
                            TextA = TextA & "," & CName(IA, jcName)
                        End If
                    End If
                Next
            End With

            ' The cell is written and the change recorded only if the joined list differs from the
            ' old value.
            If OldText <> TextA Then
                DataGridView1.CurrentCell.Value = TextA
                SetDo(1, FormNo, IP, JP, IP, JP, OldText, TextA, False)
            End If
        End If
    End Sub
End Class
