''' <summary>
''' The edit jobs of the data grids (EditDo, UnDo, ReDo, typing) and the table paste, run on the
''' program's own FormDataA grids; the data arrays are read back through GetData.
''' </summary>
Public Class GridEditTests
    ''' <summary>
    ''' Expected clipboard text joins the cells of a row with a tab and ends each row with CrLf.
    ''' </summary>
    Private ReadOnly CrLf As String = vbCrLf, Tb As String = vbTab

    ''' <summary>Shows 教師名 holding teachers A (確定回数 1) and B, as the 表示 menu does.</summary>
    Private Function Teachers() As DataGridView
        TestApp.Start()
        Array.Clear(TTable, 0, TTable.Length)
        ' Each flat index walks the two-dimensional array row by row: with jnT + 1 columns, N =
        ' jnT + 2 lands on row 1, column 1.
        For N = 0 To TName.Length - 1 : TName(N \ (jnT + 1), N Mod (jnT + 1)) = "" : Next
        NT = 2 : TName(1, 0) = "A" : TName(1, 1) = "1" : TName(2, 0) = "B"
        ' A grid loaded by an earlier test is refilled from the reset arrays.
        If FormDataA(4).LoadF Then SetData(4)
        FormEditShow(4)
        ' Set directly, since the tests don't wait for the form's activation to set it before
        ' calling EditDo.
        ActiveFormDataNo = 4
        Return FormDataA(4).DataGridView1
    End Function

    <Fact>
    Public Sub CopyPasteBlockAddsTeachersAndUndoRedo()
        Dim D = Teachers()
        ' The selection covers grid rows 1-2 and columns 1-2, so the copy is "A", tab, "1", then
        ' "B", tab, with an empty second cell.
        SetSelectCells(D, 1, 1, 2, 2) : EditDo(2)
        Assert.Equal("A" & Tb & "1" & CrLf & "B" & Tb & CrLf, My.Computer.Clipboard.GetText)
        ' Pasting at the third row writes the two copied rows as teachers 3 and 4, so NT rises to
        ' 4.
        D.CurrentCell = D.Rows(2).Cells(0) : EditDo(4)
        GetData(4)
        Assert.Equal(4, NT)
        Assert.Equal({"A", "1", "B"}, {TName(3, 0), TName(3, 1), TName(4, 0)})
        ' A single UnDo takes back the whole two-row paste.
        UnDo() : GetData(4)
        Assert.Equal(2, NT)
        ReDo() : GetData(4)
        Assert.Equal("B", TName(4, 0))
    End Sub

    <Fact>
    Public Sub CutAndDeleteClearCellsAndUndoRestores()
        Dim D = Teachers()
        D.CurrentCell = D.Rows(0).Cells(0) : EditDo(1)
        Assert.Equal("A" & CrLf, My.Computer.Clipboard.GetText)
        D.CurrentCell = D.Rows(1).Cells(0) : EditDo(6)
        GetData(4)
        ' NT stays 1 because row 1 still holds the 1 in its second column after the cut empties
        ' its name.
        Assert.Equal(1, NT) : Assert.Equal("", TName(1, 0))
        ' The delete leaves the clipboard as the cut set it.
        Assert.Equal("A" & CrLf, My.Computer.Clipboard.GetText)
        UnDo() : UnDo() : GetData(4)
        Assert.Equal({"A", "B"}, {TName(1, 0), TName(2, 0)})
    End Sub

    <Fact>
    Public Sub AppendCopyPadsClipboardToTheWiderBlock()
        Dim D = Teachers()
        D.CurrentCell = D.Rows(1).Cells(0) : EditDo(2)
        ' The appended copy adds a two-cell row, and the earlier one-cell row "B" is padded with a
        ' tab to the same width.
        SetSelectCells(D, 1, 1, 1, 2) : EditDo(3)
        Assert.Equal("B" & Tb & CrLf & "A" & Tb & "1" & CrLf, My.Computer.Clipboard.GetText)
    End Sub

    <Fact>
    Public Sub FillDownRepeatsFirstRowAndUndoRestores()
        Dim D = Teachers()
        ' Rows 2 and 3 take the first row's values in both columns.
        SetSelectCells(D, 1, 1, 3, 2) : EditDo(5)
        GetData(4)
        Assert.Equal({"A", "1", "A", "1"}, {TName(2, 0), TName(2, 1), TName(3, 0), TName(3, 1)})
        UnDo() : GetData(4)
        Assert.Equal({"B", ""}, {TName(2, 0), TName(2, 1)})
    End Sub

    <Fact>
    Public Sub LineInsertAndDeleteShiftRows()
        Dim D = Teachers()
        ' CheckSelectRow is true only once a whole row is selected through SetSelectRows.
        Assert.True(CheckSelectRow(D) = False)
        SetSelectRows(D, 1, 1) : Assert.True(CheckSelectRow(D))
        EditDo(11) : GetData(4)
        Assert.Equal({"", "A", "1", "B"}, {TName(1, 0), TName(2, 0), TName(2, 1), TName(3, 0)})
        UnDo() : GetData(4)
        Assert.Equal({"A", "B"}, {TName(1, 0), TName(2, 0)})
        SetSelectRows(D, 1, 1) : EditDo(12) : GetData(4)
        Assert.Equal(1, NT) : Assert.Equal("B", TName(1, 0))
        UnDo() : GetData(4)
        Assert.Equal({"A", "1", "B"}, {TName(1, 0), TName(1, 1), TName(2, 0)})
    End Sub

    <Fact>
    Public Sub LineCutThenLinePasteMovesTheRow()
        Dim D = Teachers()
        SetSelectRows(D, 1, 1) : EditDo(8)
        Assert.StartsWith("A" & Tb & "1" & Tb, My.Computer.Clipboard.GetText)
        ' The line cut has removed row 1, so B is now first and the paste at row 2 puts A after
        ' it.
        SetSelectRows(D, 2, 2) : EditDo(9) : GetData(4)
        Assert.Equal({"B", "A", "1"}, {TName(1, 0), TName(2, 0), TName(2, 1)})
        UnDo() : GetData(4)
        ' UnDo takes back only the paste; the cut stays, leaving B alone.
        Assert.Equal(1, NT)
    End Sub

    <Fact>
    Public Sub LineOrderInsertTakesClipboardRowsOneByOne()
        Dim D = Teachers()
        ClipT = "X" & CrLf & "Y" & CrLf : SetClipData()
        ' Each call inserts the first row left on the clipboard and keeps the rest: X goes in at
        ' row 1, then Y at row 3, giving X, A, Y, B.
        SetSelectRows(D, 1, 1) : EditDo(10)
        Assert.Equal("Y" & CrLf, My.Computer.Clipboard.GetText)
        SetSelectRows(D, 3, 3) : EditDo(10)
        Assert.Equal("", My.Computer.Clipboard.GetText)
        GetData(4)
        Assert.Equal({"X", "A", "Y", "B"}, {TName(1, 0), TName(2, 0), TName(3, 0), TName(4, 0)})
    End Sub

    <Fact>
    Public Sub TypingCommitsAndMovesDown()
        Dim D = Teachers()
        My.MyProject.Forms.FormMain.mnuKeyDown.PerformClick()
        D.CurrentCell = D.Rows(0).Cells(0)
        Fire(D, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
        FormDataA(4).Text1.Text = "Zed"
        Fire(FormDataA(4).Text1, "OnKeyDown", New KeyEventArgs(Keys.Return))
        Assert.Equal(1, D.CurrentCell.RowIndex)
        ' GetText writes the editor's text into the grid before GetData reads it.
        FormDataA(4).GetText() : GetData(4)
        Assert.Equal({"Zed", "B"}, {TName(1, 0), TName(2, 0)})
        UnDo() : GetData(4)
        Assert.Equal("A", TName(1, 0))
    End Sub

    <Fact>
    Public Sub RightClickPasteTablePlacesRoomAndMark()
        TestApp.Start()
        Array.Clear(TName, 0, TName.Length) : Array.Clear(CName, 0, CName.Length)
        Array.Clear(TTable, 0, TTable.Length) : Array.Clear(CTable, 0, CTable.Length) : Array.Clear(ETable, 0, ETable.Length)
        NT = 2 : TName(1, 0) = "A" : TName(2, 0) = "B"
        NC = 1 : NAux = 0 : NX = 1 : CName(1, 0) = "R1"
        ' One day of three periods; SetDH and SetKOrder derive the table's columns from it before
        ' the grid is shown.
        ND = 1 : DayHour(1) = 3 : DName(1, 1) = "月" : SetDH() : SetKOrder()
        DisplayTTable() : FormEditShow(8) : ActiveFormDataNo = 8
        Dim D = FormDataA(8).DataGridView1
        ' A clipboard row of room name and mark 3, to be pasted across two periods.
        ClipT = "R1" & Tb & MarkT(3) & CrLf : SetClipData()
        D.CurrentCell = D.Rows(0).Cells(2) : SetSelectCells(D, 1, 3, 1, 4)
        Dim P = D.GetCellDisplayRectangle(2, 0, False).Location + New Size(3, 3)
        ' A right-click inside the selection keeps it, which the IA, JA, IB and JB check confirms.
        Fire(D, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, P.X, P.Y, 0))
        Assert.Equal({1, 3, 1, 4}, {IA, JA, IB, JB})
        My.MyProject.Forms.FormMain.ContextMenuStrip2.Close()
        My.MyProject.Forms.FormMain.pumPasteTable.PerformClick()
        ' Teacher 1 gets room 1 in period 1 and the mark in period 2; the room table records
        ' teacher 1 in room 1, period 1.
        Assert.Equal({1, -30003}, {TTable(1, 1, 1), TTable(1, 1, 2)})
        Assert.Equal(1, CTable(1, 1, 1))
        SetCellPos(D, 1, 1) : Assert.False(OkF)
        Assert.Equal({"R1", MarkT(3)}, {CStr(D.Rows(0).Cells(2).Value), CStr(D.Rows(0).Cells(3).Value)})
    End Sub
End Class
