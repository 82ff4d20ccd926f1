' Implements cut, copy, paste and row editing, undo/redo, and the transfer between grids and the
' global data arrays for the data forms in FormDataA. Each form wraps DataGridView1, and this code
' uses 1-based row and column numbers that it converts to the grid's 0-based indices. EditDo
' changes the active form's selection and records the change with SetDo in a ring of Do* arrays
' indexed by DoIndex that wraps at DoMax; UnDo and ReDo read an entry back with GetDo and replay
' its before-text A or after-text B. SetData fills a grid from the arrays and GetData copies an
' edited grid back, keeping rows, days and hours that TTable, CTable or ETable still use. Option
' Compare Text makes the string comparisons and InStr below case-insensitive.
Option Compare Text
Module Edit
    ''' <summary>
    ''' Restores the form first when it is minimized, so the window that Show and Activate bring
    ''' forward is visible.
    ''' </summary>
    Public Sub FormEditShow(ByVal P As Integer)
        With FormDataA(P)
            If .WindowState = FormWindowState.Minimized Then .WindowState = FormWindowState.Normal
            .Show()
            .Activate()
        End With
    End Sub

    ''' <summary>
    ''' Refills Combo1 with the choices for one kind of data. DataNo 1 lists column 1 of RName, 2
    ''' and 3 list column 0 of GName and SName, and 4 lists the letters A to E. Any other value
    ''' leaves only the trailing blank item.
    ''' </summary>
    Public Sub SetCombo(ByVal Combo1 As System.Windows.Forms.ComboBox, ByVal DataNo As Integer)
        Dim N As Integer

        With Combo1
            .Items.Clear()
            Select Case DataNo
                Case Is = 1
                    ' The name arrays are read from row 1 up to their current count, so an empty
                    ' count adds nothing here.
                    For N = 1 To NR
                        .Items.Add(RName(N, 1))
                    Next N
                Case Is = 2
                    For N = 1 To NG
                        .Items.Add(GName(N, 0))
                    Next N
                Case Is = 3
                    For N = 1 To NS
                        .Items.Add(SName(N, 0))
                    Next N
                Case Is = 4
                    ' Steps through the character codes from A to E inclusive, which gives five
                    ' one-letter items.
                    For N = AscW("A"c) To AscW("E"c)
                        .Items.Add(ChrW(N))
                    Next N
            End Select
            ' A blank item always goes last, which lets an empty value be chosen.
            .Items.Add("")
        End With
    End Sub

    ''' <summary>
    ''' Runs edit command Index on the current selection of form ActiveFormDataNo. I1..I2 and J1..J2
    ''' are the 1-based inclusive row and column bounds. Each command that changes cells calls SetDo
    ''' with its own kind code (command 1 records kind 2, command 8 records kind 6, and so on), the
    ''' old text as A and the new text as B. Commands 2 and 3 only touch the clipboard and record
    ''' nothing. Index 7 and values outside 1..12 do nothing.
    ''' </summary>
    Public Sub EditDo(ByVal Index As Integer)
        Dim I1, I2, J1, J2 As Integer
        Dim R, C, RS, RE, CS, CE, N As Integer
        Dim B, T As String
        With FormDataA(ActiveFormDataNo)
            GetSelectCells(.DataGridView1, I1, J1, I2, J2)
            ' RS and CS are the selection's row and column counts; for example, rows 3..5 give RS
            ' = 3.
            RS = I2 - I1 + 1
            CS = J2 - J1 + 1

            Select Case Index
                Case Is = 1
                    ' Cut: the block goes to ClipT and the clipboard, then the cells are blanked.
                    ' The old text is stored as A so that undo kind 2 can write it back.
                    ClipT = GetBlockData(.DataGridView1, I1, J1, I2, J2)
                    SetClipData()
                    FillData(.DataGridView1, I1, J1, I2, J2, "")
                    SetDo(2, .FormNo, I1, J1, I2, J2, ClipT, "")

                Case Is = 2
                    ClipT = GetBlockData(.DataGridView1, I1, J1, I2, J2)
                    SetClipData()

                ' Appends the selected block to the clipboard text. ClipCN is the clipboard's
                ' column count after GetClipData. When the widths differ, the narrower text goes
                ' to AddNullData with the difference; for example, a clipboard 2 columns wide and
                ' a selection 4 wide passes ClipT with 2.
                Case Is = 3
                    GetClipData()
                    B = GetBlockData(.DataGridView1, I1, J1, I2, J2)
                    Select Case ClipCN
                        Case Is < CS
                            AddNullData(ClipT, CS - ClipCN)
                        Case Is > CS
                            AddNullData(B, ClipCN - CS)
                    End Select
                    ClipT = ClipT & B
                    SetClipData()

                Case Is = 4
                    GetClipData()
                    ' When a single cell is selected, the target grows to the clipboard's size,
                    ' ClipRN rows by ClipCN columns, and is cut at the last row MMax and last
                    ' column JN. For example, cell (10,2) with a 3x2 clipboard selects rows 10..12
                    ' and columns 2..3.
                    If I1 = I2 And J1 = J2 Then
                        I2 = I1 + ClipRN - 1
                        J2 = J1 + ClipCN - 1
                        If I2 > .MMax Then I2 = .MMax
                        If J2 > .JN Then J2 = .JN
                        SetSelectCells(.DataGridView1, I1, J1, I2, J2)
                        B = GetBlockData(.DataGridView1, I1, J1, I2, J2)
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, ClipT)
                        ' The new text is read back from the grid instead of being taken from
                        ' ClipT, so the undo entry holds exactly what landed in the cut-down
                        ' block.
                        T = GetBlockData(.DataGridView1, I1, J1, I2, J2)
                    Else
                        T = ClipT
                        Dim N1 As Integer
                        ' For a larger selection the clipboard text is repeated N1 = (RS-1)\ClipRN
                        ' more times. For example, RS = 7 and ClipRN = 3 give N1 = 2, so three
                        ' copies cover 9 rows, and the whole text goes to SetBlockData.
                        N1 = (RS - 1) \ ClipRN
                        For R = 1 To N1
                            T = T & ClipT
                        Next R
                        B = GetBlockData(.DataGridView1, I1, J1, I2, J2)
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, T)
                    End If
                    SetDo(3, .FormNo, I1, J1, I2, J2, B, T)

                ' Fill down: the top selected row (I1, columns J1..J2) is repeated RS times, so
                ' every selected row gets a copy of the top row.
                Case Is = 5
                    B = GetBlockData(.DataGridView1, I1, J1, I1, J2)
                    T = ""
                    For R = 1 To RS
                        T = T & B
                    Next R
                    ' The old block is captured just before the write, so that undo kind 4 can
                    ' restore it.
                    B = GetBlockData(.DataGridView1, I1, J1, I2, J2)
                    SetBlockData(.DataGridView1, I1, J1, I2, J2, T)
                    SetDo(4, .FormNo, I1, J1, I2, J2, B, T)

                ' Clears the contents without touching the clipboard and records the cleared text
                ' as kind 5.
                Case Is = 6
                    B = GetBlockData(.DataGridView1, I1, J1, I2, J2)
                    FillData(.DataGridView1, I1, J1, I2, J2, "")
                    SetDo(5, .FormNo, I1, J1, I2, J2, B, "")

                ' Cut rows: the selected block goes to the clipboard, then DelRow removes rows
                ' I1..I2 across all columns and shifts the lower rows up. RowF True makes undo and
                ' redo reselect whole rows.
                Case Is = 8
                    ClipT = GetBlockData(.DataGridView1, I1, J1, I2, J2)
                    SetClipData()
                    DelRow(.DataGridView1, I1, I2)
                    SetDo(6, .FormNo, I1, J1, I2, J2, ClipT, "", True)
                ' Inserts copied rows. With one row selected, the height comes from the
                ' clipboard's row count, cut so that the block ends at MMax; for example, I1 = 98,
                ' MMax = 100 and ClipRN = 5 give ClipRN = 3 and rows 98..100.
                Case Is = 9
                    GetClipData()
                    If I1 = I2 Then
                        If I1 + ClipRN - 1 > .MMax Then ClipRN = .MMax - I1 + 1
                        ' CheckSpace returns 0 when the bottom rows that the insert would push off
                        ' hold text. The command then ends with no change and no undo entry.
                        If CheckSpace(ClipRN) = 0 Then Exit Sub
                        I2 = I1 + ClipRN - 1
                        InsRow(.DataGridView1, I1, I2)
                        SetSelectRows(.DataGridView1, I1, I2)
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, ClipT)
                    Else
                        ' With several rows selected, the insert height is the selection height
                        ' RS, whatever the clipboard's size.
                        If CheckSpace(RS) = 0 Then Exit Sub
                        InsRow(.DataGridView1, I1, I2)
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, ClipT)
                    End If

                    SetDo(7, .FormNo, I1, J1, I2, J2, "", ClipT, True)

                ' Inserts RS rows, pastes ClipT into them, then removes the first RS lines from
                ' ClipT and puts the rest back on the clipboard. Repeating the command therefore
                ' pastes the next lines.
                Case Is = 10
                    GetClipData()
                    If CheckSpace(RS) = 0 Then Exit Sub
                    InsRow(.DataGridView1, I1, I2)
                    SetBlockData(.DataGridView1, I1, J1, I2, J2, ClipT)
                    SetDo(8, .FormNo, I1, J1, I2, J2, "", ClipT, True)
                    For R = 1 To RS
                        ' Each pass drops the text up to and including the next CR-LF. If fewer
                        ' than RS line breaks remain, the clipboard ends up empty.
                        N = InStr(ClipT, vbCrLf)
                        If N = 0 Then
                            ClipT = ""
                            Exit For
                        End If
                        ClipT = Mid(ClipT, N + 2)
                    Next R
                    SetClipData()

                ' Inserts RS blank rows and records kind 9, which has no text to store.
                Case Is = 11
                    If CheckSpace(RS) = 0 Then Exit Sub
                    InsRow(.DataGridView1, I1, I2)
                    SetDo(9, .FormNo, I1, J1, I2, J2, "", "", True)

                Case Is = 12
                    ' Deletes rows without using the clipboard and keeps their selected-column
                    ' text as A, so undo kind 10 can re-insert and refill them.
                    B = GetBlockData(.DataGridView1, I1, J1, I2, J2)
                    DelRow(.DataGridView1, I1, I2)
                    SetDo(10, .FormNo, I1, J1, I2, J2, B, "", True)

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Reverts the history entry at DoIndex. Codes above 10 go to GALBETIA.UnDoM with 10
    ''' subtracted. Grid codes 1..10 are replayed here from the stored before-text A.
    ''' </summary>
    Public Sub UnDo()
        Dim FN, I1, I2, J1, J2, M, DIndex As Integer
        Dim RowF As Boolean
        Dim A, B, C As String
        A = ""
        C = ""

        M = DoMenu(DoIndex)
        If M > 10 Then
            GALBETIA.UnDoM(M - 10)
        Else
            GetDo(FN, I1, J1, I2, J2, A, B, RowF)
            ' The code is negated to mark the entry as undone, and DoIndex moves back one slot,
            ' wrapping from 0 to DoMax. ReDo undoes both steps in the opposite order.
            DoMenu(DoIndex) = -DoMenu(DoIndex)
            DoIndex = DoIndex - 1
            If DoIndex < 0 Then DoIndex = DoMax
            WriteF = True
            With FormDataA(FN)
                ' The stored bounds are 1-based, hence the -1. CurrentCell moves the grid to the
                ' edited area before the selection is rebuilt.
                .DataGridView1.CurrentCell = .DataGridView1.Rows(I1 - 1).Cells(J1 - 1)
                SetSelectDGV(.DataGridView1, I1, J1, I2, J2, RowF)
                .ChangeF = True
                ' Kinds 1 to 5 only write the old block back. Kinds 6 and 10 removed rows, so
                ' those rows are re-inserted and refilled. Kinds 7, 8 and 9 inserted rows, so
                ' those rows are deleted.
                Select Case M
                    Case Is = 1
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, A)
                    Case Is = 2
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, A)
                    Case Is = 3
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, A)
                    Case Is = 4
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, A)
                    Case Is = 5
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, A)
                    Case Is = 6
                        InsRow(.DataGridView1, I1, I2)
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, A)
                    Case Is = 7
                        DelRow(.DataGridView1, I1, I2)
                    Case Is = 8
                        DelRow(.DataGridView1, I1, I2)
                    Case Is = 9
                        DelRow(.DataGridView1, I1, I2)
                    Case Is = 10
                        InsRow(.DataGridView1, I1, I2)
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, A)
                End Select

            End With
            FormMain.SetMenuDo()
            ' The flag is lowered only while FormEditShow runs and is then set True, whatever it
            ' held before.
            DataErrorDisplayF = False
            FormEditShow(FN)
            DataErrorDisplayF = True
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the entry after DoIndex. The index is advanced first, wrapping past DoMax to 0,
    ''' and the slot's code is negated back to positive before it is read; this is the mirror of
    ''' UnDo's negate-then-step-back. Grid kinds replay the after-text B, and codes above 10 go to
    ''' GALBETIA.ReDoM.
    ''' </summary>
    Public Sub ReDo()
        Dim FN, I1, I2, J1, J2, M As Integer
        Dim RowF As Boolean
        Dim A, B As String
        A = ""
        B = ""

        DoIndex = DoIndex + 1
        If DoIndex > DoMax Then DoIndex = 0
        DoMenu(DoIndex) = -DoMenu(DoIndex)

        M = DoMenu(DoIndex)
        If M > 10 Then
            GALBETIA.ReDoM(M - 10)
        Else
            GetDo(FN, I1, J1, I2, J2, A, B, RowF)
            WriteF = True

            With FormDataA(FN)
                .DataGridView1.CurrentCell = .DataGridView1.Rows(I1 - 1).Cells(J1 - 1)
                SetSelectDGV(.DataGridView1, I1, J1, I2, J2, RowF)
                .ChangeF = True

                ' Kinds 2 and 5 were clears, and SetDo stored their B as empty, so they are redone
                ' with FillData. Kinds 6 and 10 delete the rows again, 7 and 8 re-insert them and
                ' refill them from B, and 9 re-inserts blank rows.
                Select Case M
                    Case Is = 1
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, B)
                    Case Is = 2
                        FillData(.DataGridView1, I1, J1, I2, J2, "")
                    Case Is = 3
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, B)
                    Case Is = 4
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, B)
                    Case Is = 5
                        FillData(.DataGridView1, I1, J1, I2, J2, "")
                    Case Is = 6
                        DelRow(.DataGridView1, I1, I2)
                    Case Is = 7
                        InsRow(.DataGridView1, I1, I2)
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, B)
                    Case Is = 8
                        InsRow(.DataGridView1, I1, I2)
                        SetBlockData(.DataGridView1, I1, J1, I2, J2, B)
                    Case Is = 9
                        InsRow(.DataGridView1, I1, I2)
                    Case Is = 10
                        DelRow(.DataGridView1, I1, I2)
                End Select
            End With
            FormMain.SetMenuDo()
            DataErrorDisplayF = False
            FormEditShow(FN)
            DataErrorDisplayF = True
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 when the last L rows of the active form, MMax-L+1..MMax, are empty in columns
    ''' 1..JN. Otherwise it shows an error message and returns 0. InsRow drops exactly these rows
    ''' off the bottom. For example, MMax = 100 and L = 3 check rows 98..100.
    ''' </summary>
    Private Function CheckSpace(ByVal L As Integer) As Integer
        Dim R, C As Integer
        With FormDataA(ActiveFormDataNo)
            For R = .MMax - L + 1 To .MMax
                For C = 1 To .JN
                    ' A cell counts as filled when its text compares greater than the empty
                    ' string, so both Nothing and "" count as empty.
                    If CStr(.DataGridView1.Rows(R - 1).Cells(C - 1).Value) > "" Then
                        MsgOkE("挿入のためのスペースが足りません。")
                        Return 0
                    End If
                Next C
            Next R
            Return 1
        End With
    End Function

    ''' <summary>
    ''' Removes rows RowA..RowB (1-based, inclusive) without changing RowCount. Every lower row
    ''' moves up by RS across all columns, and the last RS rows are blanked. For example, with
    ''' RowCount 10 and rows 3..4, grid rows 2..7 receive rows 4..9, and grid rows 8..9 are cleared.
    ''' </summary>
    Public Sub DelRow(ByVal dgv As DataGridView, ByVal RowA As Integer, ByVal RowB As Integer)
        Dim C2, C, R, RS, I1, I2, RE, JN, JS, JE As Integer

        With dgv
            RS = RowB - RowA + 1

            I1 = RowA - 1 : I2 = .RowCount - RS - 1
            RE = .RowCount - 1
            JS = 0 : JE = .ColumnCount - 1
            ' The copy runs top to bottom because each source lies below its destination, so every
            ' source is read before anything overwrites it.
            For R = I1 To I2
                For C = JS To JE
                    .Rows(R).Cells(C).Value = .Rows(R + RS).Cells(C).Value
                Next C
            Next R
            For R = I2 + 1 To RE
                For C = JS To JE
                    .Rows(R).Cells(C).Value = ""
                Next C
            Next R
        End With
    End Sub

    ''' <summary>
    ''' Opens blank rows RowA..RowB by moving each row from RowA down to RowCount-RS lower by RS.
    ''' The bottom RS rows fall off, which is why EditDo calls CheckSpace first. For example, with
    ''' RowCount 10 and rows 3..4, grid rows 7 down to 2 move to 9 down to 4, then grid rows 2..3
    ''' are blanked.
    ''' </summary>
    Public Sub InsRow(ByVal dgv As DataGridView, ByVal RowA As Integer, ByVal RowB As Integer)
        Dim C, R, RS, I1, I2, RE, JN, JS, JE As Integer

        With dgv

            RS = RowB - RowA + 1
            I1 = RowA - 1 : I2 = .RowCount - RS - 1
            RE = .RowCount - 1
            JS = 0 : JE = .ColumnCount - 1
            ' The copy runs bottom up because each source lies above its destination; running top
            ' down would overwrite rows before they were read.
            For R = I2 To I1 Step -1
                For C = JS To JE
                    .Rows(R + RS).Cells(C).Value = .Rows(R).Cells(C).Value
                Next C
            Next R
            For R = RowA To RowB
                For C = JS To JE
                    .Rows(R - 1).Cells(C).Value = ""
                Next C
            Next R
        End With
    End Sub

    ''' <summary>
    ''' Records an entry in the next ring slot, overwriting the oldest one once all DoMax+1 slots
    ''' are used. The entry holds kind PW, form QW, the bounds, before-text A, after-text B, RowF,
    ''' and the grid's first displayed row and column, which GetDo uses to scroll back.
    ''' </summary>
    Public Sub SetDo(ByVal PW As Integer, ByVal QW As Integer, ByVal I1 As Integer, ByVal J1 As Integer, ByVal I2 As Integer, ByVal J2 As Integer, ByVal A As String, ByVal B As String, Optional ByVal RowF As Boolean = False)
        Dim N As Integer
        DoIndex = DoIndex + 1
        If DoIndex > DoMax Then DoIndex = 0
        DoMenu(DoIndex) = PW
        DoFormNo(DoIndex) = QW
        DoIS(DoIndex) = I1 : DoIE(DoIndex) = I2
        DoJS(DoIndex) = J1 : DoJE(DoIndex) = J2
        DoA(DoIndex) = A
        DoB(DoIndex) = B
        DoRowF(DoIndex) = RowF

        DoTopRow(DoIndex) = FormDataA(QW).DataGridView1.FirstDisplayedScrollingRowIndex
        DoLeftCol(DoIndex) = FormDataA(QW).DataGridView1.FirstDisplayedScrollingColumnIndex
        FormDataA(QW).ChangeF = True
        ' Which other forms are hidden depends on the form that was edited. An edit on pDataL
        ' hides pTableT only while TCountF is False.
        Select Case QW
            Case Is = pDataR
                If FormDataA(pDataL).Visible Then FormDataA(pDataL).Visible = False
                If FormDataA(pTableT).Visible Then FormDataA(pTableT).Visible = False
            Case Is = pDataT, pDataC
                If FormDataA(pTableT).Visible Then FormDataA(pTableT).Visible = False
                If FormDataA(pTableC).Visible Then FormDataA(pTableC).Visible = False
            Case Is = pDataD
                If FormDataA(pDataL).Visible Then FormDataA(pDataL).Visible = False
                If FormDataA(pTableT).Visible Then FormDataA(pTableT).Visible = False
                If FormDataA(pTableC).Visible Then FormDataA(pTableC).Visible = False
            Case Is = pDataL
                If TCountF = False Then
                    If FormDataA(pTableT).Visible Then FormDataA(pTableT).Visible = False
                End If
        End Select
        ' The slot after the new entry gets code 0, so an undone entry left there can no longer be
        ' redone.
        N = DoIndex + 1
        If N > DoMax Then N = 0

        DoMenu(N) = 0
        FormMain.SetMenuDo()
        WriteF = True
    End Sub

    ''' <summary>
    ''' Reads the entry at DoIndex through the ByRef parameters and restores the grid's scroll
    ''' position. Setting the first displayed row or column can throw when the stored index does not
    ''' suit the current grid; such errors are ignored so that undo and redo go on. Forms are then
    ''' hidden by the same rules as in SetDo.
    ''' </summary>
    Public Sub GetDo(ByRef QW As Integer, ByRef I1 As Integer, ByRef J1 As Integer, ByRef I2 As Integer, ByRef J2 As Integer, ByRef A As String, ByRef B As String, Optional ByRef RowF As Boolean = False)
        QW = DoFormNo(DoIndex)
        I1 = DoIS(DoIndex) : I2 = DoIE(DoIndex)
        J1 = DoJS(DoIndex) : J2 = DoJE(DoIndex)
        A = DoA(DoIndex)
        B = DoB(DoIndex)
        RowF = DoRowF(DoIndex)
        Try
            FormDataA(QW).DataGridView1.FirstDisplayedScrollingRowIndex = DoTopRow(DoIndex)
            FormDataA(QW).DataGridView1.FirstDisplayedScrollingColumnIndex = DoLeftCol(DoIndex)
        Catch ex As Exception

        End Try

        Select Case QW
            Case Is = pDataR
                If FormDataA(pDataL).Visible Then FormDataA(pDataL).Visible = False
                If FormDataA(pTableT).Visible Then FormDataA(pTableT).Visible = False
            Case Is = pDataT, pDataC
                If FormDataA(pTableT).Visible Then FormDataA(pTableT).Visible = False
                If FormDataA(pTableC).Visible Then FormDataA(pTableC).Visible = False
            Case Is = pDataD
                If FormDataA(pDataL).Visible Then FormDataA(pDataL).Visible = False
                If FormDataA(pTableT).Visible Then FormDataA(pTableT).Visible = False
                If FormDataA(pTableC).Visible Then FormDataA(pTableC).Visible = False
            Case Is = pDataL
                If TCountF = False Then
                    If FormDataA(pTableT).Visible Then FormDataA(pTableT).Visible = False
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Empties the history: DoIndex goes back to slot 0, every code becomes 0, and the stored texts
    ''' are cleared.
    ''' </summary>
    Public Sub ResetDo()
        DoIndex = 0
        Array.Clear(DoMenu, 0, DoMenu.Length)
        Array.Clear(DoA, 0, DoA.Length)
        Array.Clear(DoB, 0, DoB.Length)
        FormMain.SetMenuDo()
    End Sub

    ''' <summary>
    ''' Walks backward through the ring from DoIndex over positive (not undone) entries and sets to
    ''' 0 the nearest one that belongs to form PTableNo. A code of 0 or below ends the walk with no
    ''' change. SetMenuDo is refreshed only when an entry was set to 0.
    ''' </summary>
    Private Sub SetStartDo1(ByVal PTableNo As Integer)
        Dim N As Integer
        N = DoIndex
        Do
            If DoMenu(N) > 0 Then
                If DoFormNo(N) = PTableNo Then
                    DoMenu(N) = 0
                    Exit Do
                End If
                N = N - 1
                If N < 0 Then N = DoMax
            Else
                Exit Sub
            End If
        Loop
        FormMain.SetMenuDo()
    End Sub

    ''' <summary>
    ''' Same walk as SetStartDo1, but it matches any entry whose form number lies in the range
    ''' pDataL to pTableC, inclusive.
    ''' </summary>
    Private Sub SetStartDo3()
        Dim I As Integer
        Dim M As Integer
        I = DoIndex
        Do
            M = DoMenu(I)
            If M > 0 Then
                Select Case DoFormNo(I)
                    Case pDataL To pTableC
                        DoMenu(I) = 0
                        Exit Do
                    Case Else
                        I = I - 1
                        If I < 0 Then I = DoMax
                End Select
            Else
                Exit Sub
            End If
        Loop
        FormMain.SetMenuDo()
    End Sub

    ''' <summary>
    ''' Loads form QW's grid from the global arrays. Each plain data form gets NE from the current
    ''' count, headers from SetTitle, and NE rows by JN columns, with grid column M-1 taken from
    ''' array column M-1. Table forms go to their Display routine. Rows NE+1..MMax are then blanked,
    ''' and ChangeF is cleared so GetData will not copy the unchanged grid back.
    ''' </summary>
    Public Sub SetData(ByVal QW As Integer)
        Dim N, M As Integer
        Dim A(3) As String
        With FormDataA(QW)
            Select Case QW
                Case Is = pDataR
                    .NE = NR
                    ' The header text is a comma-separated list, and SetTitle uses one field for
                    ' each column.
                    SetTitle(QW, "コース,略名")
                    For N = 1 To .NE
                        For M = 1 To .JN
                            .DataGridView1.Rows(N - 1).Cells(M - 1).Value = RName(N, M - 1)
                        Next M
                    Next N
                Case Is = pDataG
                    .NE = NG
                    SetTitle(QW, "グループ")
                    For N = 1 To .NE
                        For M = 1 To .JN
                            .DataGridView1.Rows(N - 1).Cells(M - 1).Value = GName(N, M - 1)
                        Next M
                    Next N
                Case Is = pDataS
                    .NE = NS
                    SetTitle(QW, "科目")
                    For N = 1 To .NE
                        For M = 1 To .JN
                            .DataGridView1.Rows(N - 1).Cells(M - 1).Value = SName(N, M - 1)
                        Next M
                    Next N
                Case Is = pDataT
                    .NE = NT
                    SetTitle(QW, "教師,確定回数,確定時間,グループ,割付条件,区切,特定教室")
                    For N = 1 To .NE
                        For M = 1 To .JN
                            .DataGridView1.Rows(N - 1).Cells(M - 1).Value = TName(N, M - 1)
                        Next M
                    Next N
                Case Is = pDataC
                    .NE = NC
                    SetTitle(QW, "教室,コース,グループ,区切")
                    For N = 1 To .NE
                        For M = 1 To .JN
                            .DataGridView1.Rows(N - 1).Cells(M - 1).Value = CName(N, M - 1)
                        Next M
                    Next N
                Case Is = pDataD
                    .NE = ND
                    SetTitle(QW, "日付,曜日,時数")
                    For N = 1 To .NE
                        For M = 1 To .JN
                            .DataGridView1.Rows(N - 1).Cells(M - 1).Value = DName(N, M - 1)
                        Next M
                    Next N
                Case Is = pDataL
                    DisplayLTable()
                Case Is = pTableT
                    DisplayTTable()
                Case Is = pTableC
                    DisplayCTable()
            End Select
            ' This loop does nothing when a Display routine has already set NE equal to MMax.
            For N = .NE + 1 To .MMax
                For M = 1 To .JN
                    .DataGridView1.Rows(N - 1).Cells(M - 1).Value = ""
                Next M
            Next N
            .ChangeF = False
        End With
    End Sub

    ''' <summary>
    ''' Calls ReadStr(A) once for each column 1..JN and uses each result as that column's header,
    ''' then numbers the rows through SetNo.
    ''' </summary>
    Public Sub SetTitle(ByVal QW As Integer, ByVal A As String)
        Dim N As Integer
        With FormDataA(QW)
            .DataGridView1.TopLeftHeaderCell.Value = "  NO"
            For N = 1 To .JN
                .DataGridView1.Columns(N - 1).HeaderCell.Value = ReadStr(A)
            Next N
            SetNo(QW)
        End With
    End Sub

    ''' <summary>
    ''' Sets up a timetable grid with FixColN leading columns followed by one column for each of the
    ''' NDH day-hour slots. When the column count changes, only columns past the old count get
    ''' alignment, sort mode and width, each new column copying its left neighbour's width, so
    ''' existing columns keep their settings. For example, FixColN 2, old count 5 and NDH 6 set up
    ''' columns 5..7.
    ''' </summary>
    Public Sub SetTitleDH(ByRef dgv As DataGridView, ByVal RowN As Integer, ByVal FixColN As Integer)
        Dim DD, HH, CN, N, I As Integer
        Dim S As String
        With dgv
            .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            If .RowCount <> RowN Then .RowCount = RowN
            ' The headers are twice CharHeight high and wrap, which leaves room for the two-line
            ' text built below.
            .ColumnHeadersHeight = CharHeight * 2
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            If .ColumnCount <> FixColN + NDH Then
                CN = .ColumnCount - FixColN
                .ColumnCount = FixColN + NDH
                For N = CN + 1 To NDH
                    I = FixColN + N - 1
                    .Columns(I).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).SortMode = DataGridViewColumnSortMode.NotSortable
                    .Columns(I).Width = .Columns(I - 1).Width
                Next N
            End If
            For N = 1 To NDH
                I = FixColN + N - 1
                DD = ColD(N) : HH = ColH(N)
                ' Only an hour-1 slot carries the day label, the day number and its DName column-1
                ' text; for example, day 3 gives "3." followed by that text, with the hour name on
                ' the next line.
                If HH = 1 Then
                    S = DD.ToString & "." & DName(DD, 1)
                Else
                    S = ""
                End If
                .Columns(I).HeaderCell.Value = S & vbCrLf & HourName(HH)
                .Columns(I).HeaderCell.ToolTipText = GetDayName(DD) & HourName(HH) & "限"
            Next N
        End With
    End Sub

    ''' <summary>
    ''' Writes row numbers 1..MMax into the row headers, but only when the form's NoF is True.
    ''' </summary>
    Private Sub SetNo(ByVal QW As Integer)
        Dim MN, N As Integer
        MN = FormDataA(QW).MMax
        With FormDataA(QW).DataGridView1
            If FormDataA(QW).NoF Then
                For N = 1 To MN
                    .Rows(N - 1).HeaderCell.Value = N.ToString
                Next N
            End If
        End With
    End Sub

    ''' <summary>
    ''' Copies an edited form back into the global arrays and skips forms whose ChangeF is False. NE
    ''' becomes the last row holding text, so blank rows inside the data are kept. For teachers,
    ''' rooms, days and hours, the count is raised by GetNT, GetNC, GetND or SetDayHour to keep
    ''' entries that TTable, CTable or ETable still use. When such a count changes, the nearest
    ''' matching undo entry is set to 0, and the dependent setup routines are run again.
    ''' </summary>
    Public Sub GetData(ByVal QW As Integer)
        Dim N, M, NO As Integer
        Dim DOH(MDay) As Integer
        With FormDataA(QW)
            If .ChangeF = False Then Exit Sub
            .NE = GetDataN(QW)
            Select Case QW
                Case Is = pDataR
                    NO = NR
                    NR = .NE
                    For N = 1 To .NE
                        For M = 1 To .JN
                            RName(N, M - 1) = .DataGridView1.Rows(N - 1).Cells(M - 1).Value
                        Next M
                    Next N
                    ' A change in the course count sets to 0 the nearest undo entry for pDataL.
                    If NR <> NO Then SetStartDo1(pDataL)
                    SetCourse() : SetTime()
                Case Is = pDataG
                    NG = .NE
                    For N = 1 To .NE
                        For M = 1 To .JN
                            GName(N, M - 1) = .DataGridView1.Rows(N - 1).Cells(M - 1).Value
                        Next M
                    Next N
                    SetGroupC() : SetGroupT()
                Case Is = pDataS
                    NS = .NE
                    For N = 1 To .NE
                        For M = 1 To .JN
                            SName(N, M - 1) = .DataGridView1.Rows(N - 1).Cells(M - 1).Value
                        Next M
                    Next N
                Case Is = pDataT
                    NO = NT
                    ' NT can come out larger than NE, so rows past the last row with text are
                    ' still read from the grid.
                    NT = GetNT(.NE)
                    For N = 1 To NT
                        For M = 1 To .JN
                            TName(N, M - 1) = .DataGridView1.Rows(N - 1).Cells(M - 1).Value
                        Next M
                    Next N
                    If NT <> NO Then SetStartDo1(pTableT)
                    SetKOrder() : SetGroupT() : SetTPara() : SetTRoom()
                Case Is = pDataC
                    NO = NC
                    ' GetNC has to run while NC and NX still hold their old values, because AuxUp
                    ' and AuxDown read them. NX is then rebuilt as NC+NAux.
                    NC = GetNC(.NE)

                    NX = NC + NAux
                    For N = 1 To NC
                        For M = 1 To .JN
                            CName(N, M - 1) = .DataGridView1.Rows(N - 1).Cells(M - 1).Value
                        Next M
                    Next N
                    If NC <> NO Then SetStartDo1(pTableC)
                    SetCourse()
                    SetGroupC() : SetTime()
                Case Is = pDataD
                    NO = ND
                    ' The old hours per day are saved before SetDayHour changes DayHour, so that
                    ' any day whose hour count changed can be found below.
                    For N = 1 To ND
                        DOH(N) = DayHour(N)
                    Next N

                    ND = GetND(.NE)

                    For N = 1 To ND
                        For M = 1 To .JN
                            DName(N, M - 1) = .DataGridView1.Rows(N - 1).Cells(M - 1).Value
                        Next M
                        SetDayHour(N)
                    Next N

                    ' Select Case True runs the first case that holds. A changed day count, or a
                    ' change in any day's hours, calls SetStartDo3.
                    Select Case True
                        Case ND <> NO
                            SetStartDo3()

                        Case Else
                            For N = 1 To ND
                                If DayHour(N) <> DOH(N) Then
                                    SetStartDo3()
                                    Exit For
                                End If
                            Next N
                    End Select
                    SetDH() : SetTime()

                Case Is = pDataL
                    ' Grid column M-1 maps to day ColD(M) and hour ColH(M) for each of the NL
                    ' rows.
                    For N = 1 To NL
                        For M = 1 To NDH
                            DataL(N, ColD(M), ColH(M)) = .DataGridView1.Rows(N - 1).Cells(M - 1).Value
                        Next M
                    Next N
                    SetTime() : CheckTime()
            End Select
            .ChangeF = False
        End With
    End Sub

    ''' <summary>
    ''' Searches up from MMax for the last row with text in any non-fixed column, FixColN+1..JN, and
    ''' returns its 1-based number, or 0 when none has text. For example, text only in rows 2 and 5
    ''' gives 5.
    ''' </summary>
    Public Function GetDataN(ByVal QW As Integer) As Integer
        Dim PN, P As Integer
        With FormDataA(QW)
            For PN = .MMax To 1 Step -1
                For P = .FixColN + 1 To .JN
                    If CStr(.DataGridView1.Rows(PN - 1).Cells(P - 1).Value) > "" Then Return PN
                Next P

            Next PN
            Return 0
        End With
    End Function

    ''' <summary>
    ''' When NE is below NT, scans the dropped teachers from the last one down and returns the
    ''' highest whose TTable row is nonzero at any current day and hour; otherwise it returns NE.
    ''' For example, NT = 10, NE = 7 and an entry for teacher 9 return 9.
    ''' </summary>
    Private Function GetNT(ByVal NE As Integer) As Integer
        Dim N, D, H As Integer
        Dim R As Integer
        If NE < NT Then
            For N = NT To NE + 1 Step -1
                For D = 1 To ND
                    For H = 1 To DayHour(D)
                        ' Each TTable value is tested as a Boolean, so any nonzero value counts as
                        ' in use.
                        If TTable(N, D, H) Then Return N
                    Next
                Next
            Next
        End If
        Return NE
    End Function

    ''' <summary>
    ''' Like GetNT for rooms, but a room counts as in use when either CTable or ETable is nonzero.
    ''' The NAux auxiliary rows sit right after row NC, so a new count moves them through AuxUp or
    ''' AuxDown. When the highest used dropped room is NC itself, nothing moves. For example, NC =
    ''' 10, NAux = 2, NE = 8 and no used room move rows 11..12 to 9..10.
    ''' </summary>
    Private Function GetNC(ByVal NE As Integer) As Integer

        Dim C, M1, M2 As Integer
        Dim R As Integer
        Select Case NE
            Case Is < NC
                For C = NC To NE + 1 Step -1
                    For M1 = 1 To ND
                        For M2 = 1 To DayHour(M1)
                            If CTable(C, M1, M2) <> 0 Or ETable(C, M1, M2) <> 0 Then
                                If C < NC Then AuxUp(C)
                                Return C
                            End If
                        Next M2
                    Next M1
                Next C
                AuxUp(NE)
            Case Is > NC
                AuxDown(NE)
        End Select
        Return NE
    End Function

    ''' <summary>
    ''' Moves the auxiliary rows NC+1..NX up so that the first lands at row NE+1. For every day and
    ''' hour it copies CTable and ETable and clears the source. Going in ascending order, any
    ''' destination that is also a source has already been read.
    ''' </summary>
    Private Sub AuxUp(ByVal NE As Integer)
        Dim C, D, H, F As Integer
        Dim V As Integer
        NE = NE + 1
        For C = NC + 1 To NX
            For D = 1 To ND
                For H = 1 To DayHour(D)
                    F = CTable(C, D, H)
                    CTable(NE, D, H) = F
                    ' Values at or below -30000 hold no teacher reference. Any other nonzero value
                    ' re-points that teacher's TTable cell to the new row with the same sign; for
                    ' example, F = -7 moved to row 9 sets teacher 7's cell to -9.
                    If F > -30000 Then
                        V = Math.Abs(F)
                        If V > 0 Then TTable(V, D, H) = Math.Sign(F) * NE
                    End If
                    CTable(C, D, H) = 0
                    ETable(NE, D, H) = ETable(C, D, H)
                    ETable(C, D, H) = 0
                Next H
            Next D
            NE = NE + 1
        Next C
    End Sub

    ''' <summary>
    ''' Mirror of AuxUp for a larger count. It goes from row NX down and moves each row so that the
    ''' last one lands at NE+NAux; descending order keeps unread sources intact. For example, NC =
    ''' 10, NAux = 2 and NE = 12 move row 12 to 14, then row 11 to 13.
    ''' </summary>
    Private Sub AuxDown(ByVal NE As Integer)
        Dim C, D, H, F As Integer
        Dim V As Integer
        NE = NE + NAux
        For C = NX To NC + 1 Step -1
            For D = 1 To ND
                For H = 1 To DayHour(D)
                    F = CTable(C, D, H)
                    CTable(NE, D, H) = F
                    If F > -30000 Then
                        V = Math.Abs(F)
                        If V > 0 Then TTable(V, D, H) = Math.Sign(F) * NE
                    End If
                    CTable(C, D, H) = 0
                    ETable(NE, D, H) = ETable(C, D, H)
                    ETable(C, D, H) = 0
                Next H
            Next D
            NE = NE - 1
        Next C
    End Sub

    ''' <summary>
    ''' When the day count shrinks, returns the highest dropped day that still has a TTable entry,
    ''' or a CTable or ETable entry for rooms 1..NC, at any of its hours. Otherwise it returns NE.
    ''' </summary>
    Private Function GetND(ByVal NE As Integer) As Integer
        Dim D, H, C As Integer
        If NE < ND Then
            For D = ND To NE + 1 Step -1
                For H = DayHour(D) To 1 Step -1
                    For C = 1 To NT
                        If TTable(C, D, H) Then Return D
                    Next
                    For C = 1 To NC
                        If CTable(C, D, H) <> 0 Or ETable(C, D, H) <> 0 Then Return D
                    Next
                Next H
            Next
        End If
        Return NE
    End Function

    ''' <summary>
    ''' Sets day D's hour count from the number in DName(D,2) (Val gives 0 for text that is not a
    ''' number), but never below the last hour that still holds a TTable, CTable or ETable entry.
    ''' For example, DayHour 6, a new value of 4 and an entry at hour 5 give 5.
    ''' </summary>
    Private Sub SetDayHour(ByVal D As Integer)
        Dim H1, H2 As Integer
        Dim C As Integer
        H2 = Val(DName(D, 2))

        If H2 < DayHour(D) Then
            For H1 = DayHour(D) To H2 + 1 Step -1
                For C = 1 To NT
                    If TTable(C, D, H1) Then DayHour(D) = H1 : Exit Sub
                Next C
                For C = 1 To NC
                    If CTable(C, D, H1) <> 0 Or ETable(C, D, H1) <> 0 Then DayHour(D) = H1 : Exit Sub
                Next
            Next H1
        End If
        DayHour(D) = H2
    End Sub

    Public Sub SetDataAll()
        Dim N As Integer
        ' Forms that were never loaded are skipped. Each loaded one gets its grid and then its
        ' combo boxes refilled.
        For N = 1 To NFormData
            If FormDataA(N).LoadF Then
                SetData(N)
                FormDataA(N).SetComboAll()
            End If
        Next N
    End Sub

    Public Sub GetDataAll()
        Dim N As Integer
        ' GetData skips unchanged forms itself, so every form can be passed here.
        For N = 1 To NFormData
            GetData(N)
        Next N
    End Sub

    ''' <summary>
    ''' Sets NL to NR*3+2, even when the form is not loaded, and fills the loaded pDataL grid with
    ''' NL rows and one column per slot. With no slots, a loaded form is hidden instead.
    ''' </summary>
    Public Sub DisplayLTable()
        Dim N, M As Integer
        NL = NR * 3 + 2
        With FormDataA(pDataL)
            If NDH = 0 Then
                If .LoadF Then .Visible = False
            Else
                If .LoadF Then
                    .NE = NL : .JN = NDH : .MMax = NL
                    With .DataGridView1
                        SetTitleDH(FormDataA(pDataL).DataGridView1, NL, FormDataA(pDataL).FixColN)
                        For N = 1 To NL
                            ' The row header joins an RName short name chosen by N\3 with a WS
                            ' entry chosen by N Mod 3+1. For example, row 7 uses RName(2,1) and
                            ' WS(2), and rows 1 and 2 use RName(0,1).
                            .Rows(N - 1).HeaderCell.Value = RName(N \ 3, 1) & WS(N Mod 3 + 1)
                            For M = 1 To NDH
                                .Rows(N - 1).Cells(M - 1).Value = DataL(N, ColD(M), ColH(M))
                            Next M
                        Next N
                    End With
                End If
            End If
        End With
    End Sub

    Public Sub DisplayAllTable()
        DisplayTTable()
        DisplayCTable()
    End Sub

    ''' <summary>
    ''' Fills the teacher timetable. The first two columns hold the GetNow and GetAfter values, and
    ''' DispTKoma fills the slot columns that follow. ReDrawMarkF is set whenever there are teachers
    ''' and slots, even when the form is not loaded.
    ''' </summary>
    Public Sub DisplayTTable()
        Dim N, M As Integer
        With FormDataA(pTableT)
            If NT = 0 Or NDH = 0 Then
                If .LoadF Then .Visible = False
            Else
                If .LoadF Then
                    .NE = NT : .JN = NDH : .MMax = NT
                    With .DataGridView1
                        SetTitleDH(FormDataA(pTableT).DataGridView1, NT, FormDataA(pTableT).FixColN)
                        .Columns(0).HeaderCell.Value = "今回"
                        .Columns(1).HeaderCell.Value = "年間"
                        For N = 1 To NT
                            .Rows(N - 1).HeaderCell.Value = TName(N, jtName)
                            .Rows(N - 1).Cells(0).Value = GetNow(N)
                            .Rows(N - 1).Cells(1).Value = GetAfter(N)
                            For M = 1 To NDH
                                DispTKoma(FormDataA(pTableT).DataGridView1, N, N, ColD(M), ColH(M))
                            Next M
                        Next N
                    End With
                End If
                ReDrawMarkF = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws teacher T's entry for day D and hour H into grid row I. A value above -30000 names
    ''' room Abs(F) through jcName. Otherwise N = -30000-F, shown as MarkT(N) when N is below 10 and
    ''' as RName(N-10,1) when it is not; for example, F = -30012 shows RName(2,1).
    ''' </summary>
    Public Sub DispTKoma(ByRef dgv1 As DataGridView, ByVal I As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
        Dim C As Integer
        Dim F, N As Integer
        Dim BC, SC As System.Drawing.Color
        F = TTable(T, D, H)
        Dim K1 As String
        If F > -30000 Then
            C = Math.Abs(F)
            K1 = CName(C, jcName)
        Else
            C = 0
            N = -30000 - F
            If N < 10 Then
                K1 = MarkT(N)
            Else
                K1 = RName(N - 10, 1)
            End If
        End If
        Dim R, JJ As Integer
        ' ColPos is 1-based; +2 skips the two leading columns and -1 makes the index 0-based.
        R = I - 1 : JJ = ColPos(D, H) + 2 - 1
        ' Positive values and values at or below -30000 get NormalColor, while 0 and other
        ' negatives get FixColor. The background turns PropertyColor when the room's ETable entry
        ' is nonzero, and for mark values C is 0.
        If F > 0 Or F <= -30000 Then
            SC = NormalColor
        Else
            SC = FixColor
        End If
        If ETable(C, D, H) = 0 Then
            BC = BackColor
        Else
            BC = PropertyColor
        End If
        With dgv1.Rows(R).Cells(JJ)
            .Style.ForeColor = SC
            .Style.BackColor = BC
            .Value = K1
        End With
    End Sub

    ''' <summary>
    ''' Returns the same text as DispTKoma without drawing it, but takes the room name from CName
    ''' column 0 instead of jcName.
    ''' </summary>
    Public Function GetTKoma(ByVal T As Integer, ByVal D As Integer, ByVal H As Integer) As String
        Dim F As Integer
        F = TTable(T, D, H)
        If F > -30000 Then
            Return CName(Math.Abs(F), 0)
        Else
            F = -30000 - F
            If F < 10 Then
                Return MarkT(F)
            Else
                Return RName(F - 10, 1)
            End If
        End If
    End Function

    ''' <summary>
    ''' Shows the room timetable with NX rows, the NC rooms and then the NAux auxiliary rows, and
    ''' hides a loaded form when there are no rooms or no slots.
    ''' </summary>
    Public Sub DisplayCTable()
        Dim N, M As Integer

        With FormDataA(pTableC)
            If NC = 0 Or NDH = 0 Then
                If .LoadF Then .Visible = False
            Else
                If .LoadF Then
                    .NE = NX : .JN = NDH : .MMax = NX
                    With .DataGridView1
                        SetTitleDH(FormDataA(pTableC).DataGridView1, NX, FormDataA(pTableC).FixColN)
                        For N = 1 To NX
                            .Rows(N - 1).HeaderCell.Value = CName(N, jcName)
                            For M = 1 To NDH
                                DispCKoma(N, ColD(M), ColH(M))
                            Next M
                        Next N
                    End With
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Draws room C's entry at day D and hour H in column ColPos(D,H)-1, with no offset for leading
    ''' columns. F exactly -30000 gets FixColor here, and a nonzero ETable entry gives the
    ''' PropertyColor background.
    ''' </summary>
    Public Sub DispCKoma(ByVal C As Integer, ByVal D As Integer, ByVal H As Integer)
        Dim F, JJ As Integer
        Dim BC, SC As System.Drawing.Color
        F = CTable(C, D, H)
        With FormDataA(pTableC).DataGridView1
            JJ = ColPos(D, H) - 1
            If F > 0 Or F < -30000 Then
                SC = NormalColor
            Else
                SC = FixColor
            End If
            If ETable(C, D, H) = 0 Then
                BC = BackColor
            Else
                BC = PropertyColor
            End If
            .Rows(C - 1).Cells(JJ).Style.ForeColor = SC
            .Rows(C - 1).Cells(JJ).Style.BackColor = BC
            .Rows(C - 1).Cells(JJ).Value = GetCKoma(C, D, H)
        End With
    End Sub

    ''' <summary>
    ''' Above -30000 the text is teacher Abs(F)'s column-0 name. Otherwise N = -30000-F gives
    ''' MarkC(N) when N is below 100. A larger N splits into N\10000, which picks one character of a
    ''' two-character prefix, and a remainder whose hundreds and units are a day and an hour. For
    ''' example, F = -40305 gives N = 10305: the prefix's first character, then day 3 and hour 5
    ''' written as "35".
    ''' </summary>
    Public Function GetCKoma(ByVal C As Integer, ByVal D As Integer, ByVal H As Integer) As String

        Dim F, N As Integer
        F = CTable(C, D, H)
        If F > -30000 Then
            Return TName(Math.Abs(F), 0)
        Else
            F = -30000 - F
            If F < 100 Then
                Return MarkC(F)
            Else
                N = F \ 10000
                F = F Mod 10000
                Return Mid("授監", N, 1) & ChangeDHString(F \ 100, F Mod 100)
            End If
        End If
    End Function

    ''' <summary>
    ''' Each part becomes exactly one character, so for example D = 12 and H = 3 give "c3".
    ''' </summary>
    Private Function ChangeDHString(ByVal D As Integer, ByVal H As Integer) As String
        Return DHString(D) & DHString(H)

    End Function

    Private Function DHString(ByVal A As Integer) As String
        ' Values 0..9 become the digit characters; 10 and above become lowercase letters starting
        ' at a, so 11 gives b.
        If A < 10 Then
            Return Chr(A + &H30)
        Else
            Return Chr(A + (AscW("a"c) - 10))
        End If
    End Function

End Module
