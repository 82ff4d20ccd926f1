''' <summary>
''' Selection, block text and clipboard helpers for the data grids. Grid coordinates are 1-based
''' (row, column), columns counting the fixed columns and not the row header.
''' </summary>
Partial Module VBAll

    ''' <summary>
    ''' The bounding rectangle of the selected cells, or the current cell when nothing is
    ''' selected.
    ''' </summary>
    Public Sub GetSelectCells(ByVal D As DataGridView, ByRef R1 As Integer, ByRef C1 As Integer, ByRef R2 As Integer, ByRef C2 As Integer)
        Dim Cell As DataGridViewCell
        If D.SelectedCells.Count = 0 Then
            R1 = D.CurrentCell.RowIndex + 1 : R2 = R1
            C1 = D.CurrentCell.ColumnIndex + 1 : C2 = C1
            Exit Sub
        End If
        R1 = Integer.MaxValue : C1 = Integer.MaxValue : R2 = 0 : C2 = 0
        For Each Cell In D.SelectedCells
            R1 = Math.Min(R1, Cell.RowIndex + 1) : R2 = Math.Max(R2, Cell.RowIndex + 1)
            C1 = Math.Min(C1, Cell.ColumnIndex + 1) : C2 = Math.Max(C2, Cell.ColumnIndex + 1)
        Next
    End Sub

    ''' <summary>Selects the rectangle only; the current cell stays where it is.</summary>
    Public Sub SetSelectCells(ByVal D As DataGridView, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer)
        Dim R, C As Integer
        D.ClearSelection()
        For R = R1 To R2
            For C = C1 To C2
                D.Rows(R - 1).Cells(C - 1).Selected = True
            Next C
        Next R
    End Sub

    ''' <summary>Selects rows R1 to R2 whole, switching the grid to row-header selection.</summary>
    Public Sub SetSelectRows(ByVal D As DataGridView, ByVal R1 As Integer, ByVal R2 As Integer)
        Dim R As Integer
        D.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        D.ClearSelection()
        For R = R1 To R2
            D.Rows(R - 1).Selected = True
        Next R
    End Sub

    Public Sub GetSelectRows(ByVal D As DataGridView, ByRef R1 As Integer, ByRef R2 As Integer)
        Dim C1, C2 As Integer
        GetSelectCells(D, R1, C1, R2, C2)
    End Sub

    Public Sub GetSelectColumns(ByVal D As DataGridView, ByRef C1 As Integer, ByRef C2 As Integer)
        Dim R1, R2 As Integer
        GetSelectCells(D, R1, C1, R2, C2)
    End Sub

    ''' <summary>Selects whole rows R1 to R2 when RowF, else the cell rectangle.</summary>
    Public Sub SetSelectDGV(ByVal D As DataGridView, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer, ByVal RowF As Boolean)
        If RowF Then
            SetSelectRows(D, R1, R2)
        Else
            SetSelectCells(D, R1, C1, R2, C2)
        End If
    End Sub

    ''' <summary>True when whole rows are selected (through the row headers).</summary>
    Public Function CheckSelectRow(ByVal D As DataGridView) As Boolean
        Return D.SelectedRows.Count > 0
    End Function

    ''' <summary>
    ''' For a right click at X, Y: a cell outside the selection becomes the current, only selected
    ''' cell. OkF is True on a cell and False elsewhere.
    ''' </summary>
    Public Sub SetCellPos(ByVal D As DataGridView, ByVal X As Integer, ByVal Y As Integer)
        Dim H As DataGridView.HitTestInfo = D.HitTest(X, Y)
        If H.Type <> DataGridViewHitTestType.Cell Then
            OkF = False
            Exit Sub
        End If
        With D.Rows(H.RowIndex).Cells(H.ColumnIndex)
            If Not .Selected Then
                D.CurrentCell = D.Rows(H.RowIndex).Cells(H.ColumnIndex)
                D.ClearSelection()
                .Selected = True
            End If
        End With
        OkF = True
    End Sub

    ''' <summary>
    ''' The block as text: cells joined by Tab, every row ending in CRLF (the last too).
    ''' </summary>
    Public Function GetBlockData(ByVal D As DataGridView, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer) As String
        Dim R, C As Integer
        Dim T As New System.Text.StringBuilder
        For R = R1 To R2
            For C = C1 To C2
                If C > C1 Then T.Append(vbTab)
                T.Append(CStr(D.Rows(R - 1).Cells(C - 1).Value))
            Next C
            T.Append(vbCrLf)
        Next R
        Return T.ToString
    End Function

    ''' <summary>
    ''' Writes block text into the rectangle. Lines and fields beyond it are ignored; cells with no
    ''' line or field are left as they are.
    ''' </summary>
    Public Sub SetBlockData(ByVal D As DataGridView, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer, ByVal T As String)
        Dim R, C As Integer
        Dim L(), F() As String
        If T = "" Then Exit Sub
        ' The CRLF ending the last row ends it; it does not start another row.
        If Right(T, 2) = vbCrLf Then T = Left(T, Len(T) - 2)
        L = Split(T, vbCrLf)
        For R = R1 To Math.Min(R2, R1 + UBound(L))
            F = Split(L(R - R1), vbTab)
            For C = C1 To Math.Min(C2, C1 + UBound(F))
                D.Rows(R - 1).Cells(C - 1).Value = F(C - C1)
            Next C
        Next R
    End Sub

    Public Sub FillData(ByVal D As DataGridView, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer, ByVal V As String)
        Dim R, C As Integer
        For R = R1 To R2
            For C = C1 To C2
                D.Rows(R - 1).Cells(C - 1).Value = V
            Next C
        Next R
    End Sub

    ''' <summary>Adds N empty fields to every row of block text T.</summary>
    Public Sub AddNullData(ByRef T As String, ByVal N As Integer)
        T = Replace(T, vbCrLf, New String(CChar(vbTab), N) & vbCrLf)
    End Sub

    ''' <summary>
    ''' Reads the clipboard text into ClipT, ending it in CRLF, with its row count in ClipRN and its
    ''' widest row's field count in ClipCN. An empty clipboard gives "" and 0.
    ''' </summary>
    Public Sub GetClipData()
        Dim L As String
        ClipT = My.Computer.Clipboard.GetText
        ClipRN = 0 : ClipCN = 0
        If ClipT = "" Then Exit Sub
        If Right(ClipT, 2) <> vbCrLf Then ClipT = ClipT & vbCrLf
        For Each L In Split(Left(ClipT, Len(ClipT) - 2), vbCrLf)
            ClipRN = ClipRN + 1
            ClipCN = Math.Max(ClipCN, UBound(Split(L, vbTab)) + 1)
        Next
    End Sub

    ''' <summary>Puts ClipT on the clipboard; an empty ClipT clears it.</summary>
    Public Sub SetClipData()
        If ClipT = "" Then
            My.Computer.Clipboard.Clear()
        Else
            My.Computer.Clipboard.SetText(ClipT)
        End If
    End Sub
End Module
