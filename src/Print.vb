''' <summary>
''' Prints timetable grids page by page from a print callback and copies the same tables to the
''' clipboard as tab-separated text. PrintTTM runs once per page and either hands the active data
''' form to VBBan.PrintData or calls PrintGALBETIA, then sets HasMorePages from PageNo and PageN. On
''' page 1, PrintGALBETIA computes column widths and splits the days into bands that fit the page
''' width. It keeps the band limits and the page count in static and module fields for later pages.
''' Each page prints one block of rows for one band, and DrawFrame then adds the day and hour
''' headings and the grid lines. Clipboard export writes a two-line day/hour heading, then one line
''' per teacher or class.
''' </summary>
Module Print

    ''' <summary>
    ''' Printed text lines per row: 1, plus 1 when KamokuF and 2 when JikokuF, for pTableT only. It
    ''' is set on page 1 and also sets the row pitch in DrawFrame.
    ''' </summary>
    Private KomaH As Integer

    ''' <summary>
    ''' Filled by GetTKomaOption, which first resets all three to empty, and read right after by
    ''' PrintTKoma or GetClipTKoma.
    ''' </summary>
    Private Kamoku As String = ""
    Private JikokuS As String = ""
    Private JikokuE As String = ""

    ''' <summary>
    ''' Indexed by column: 0 is the row header, ColPos(day, hour) gives a slot column, and NDH+1 and
    ''' NDH+2 are the two count columns of the teacher table.
    ''' </summary>
    Private ColLeft(102) As Single
    Private ColWidth(102) As Single
    ''' <summary>
    ''' Offsets added to ColLeft-based positions to get the frame corner in DrawFrame; set on page
    ''' 1.
    ''' </summary>
    Private GXH As Single
    Private GYH As Single
    ''' <summary>
    ''' Indexed by row number; a nonzero entry draws a thick line under that row.
    ''' </summary>
    Private Sepa(200) As Integer
    Private TSepa(MT) As Integer
    Private CSepa(MX) As Integer

    ''' <summary>
    ''' Pen1 draws thin lines and Pen2 draws thick lines at twice the width; both widths come from
    ''' the character height on page 1.
    ''' </summary>
    Private Pen1 As New System.Drawing.Pen(Color.Black)
    Private Pen2 As New System.Drawing.Pen(Color.Black)

    ''' <summary>
    ''' PageNo must be 1 on the first call, because only that call builds the layout that PageN and
    ''' later pages depend on.
    ''' </summary>
    Public Sub PrintTTM()

        If MenuNo < pDataL Then
            PrintData()
        Else
            PrintGALBETIA()
        End If
        If PageNo < PageN Then
            PageNo = PageNo + 1
            PrinterObject.HasMorePages = True
        Else
            PrinterObject.HasMorePages = False
        End If
    End Sub

    Private Sub PrintData()
        With FormDataA(ActiveFormDataNo)
            VBBan.PrintData(.Text, .DataGridView1, .NoF)
        End With
    End Sub

    Private Sub PrintGALBETIA()
        Dim Grid As DataGridView = CType(FormMain.ActiveMdiChild, FormData).DataGridView1
        ' Static, so band limits survive between page calls; D1/D2 hold at most 11 bands (indices
        ' 0 to 10).
        Static D1(10), D2(10) As Integer
        Static C(NDH) As Integer
        Static NL, NCB As Integer

        Dim Y0 As Single
        Dim GY As Single
        Dim Cl, W, [Wend] As Integer
        Dim P As Single
        Dim Ks As Integer
        Dim Day1, Day2 As Integer
        Dim I, I1, J, K, H1 As Integer
        If PageNo = 1 Then
            ReDim C(NDH)
            ' Line width is 1/25 of the printed character height.
            Y0 = PrintCharH / 25
            Pen1.Width = Y0
            Pen2.Width = 2.0F * Y0
            GXH = MarginLeft + PrintCharW * 0.48
            GYH = MarginHead + PrintCharH * 0.84
            KomaH = 1
            If MenuNo = pTableT Then
                If KamokuF Then KomaH = KomaH + 1
                If JikokuF Then KomaH = KomaH + 2
            End If
            ' Three lines are reserved for the headings. For example, with PrintRowN = 40 and
            ' KomaH = 4, NL = 37 \ 4 = 9 rows per page.
            NL = (PrintRowN - 3) \ KomaH
            If NL < 1 Then NL = 1
            ' Width in characters comes from the grid's on-screen width, and 4 is the minimum.
            Cl = CInt(Grid.RowHeadersWidth / CharWidth) - 4
            If Cl < 4 Then Cl = 4
            C(0) = Cl
            ColWidth(0) = (Cl + 1) * PrintCharW
            If KomaLenF(MenuNo) = True Then
                Cl = KomaLen(MenuNo)
                Dim CW As Single = (Cl + 1) * PrintCharW
                For I = 1 To NDH
                    C(I) = Cl
                    ColWidth(I) = CW
                Next
            Else
                Dim E As Integer
                ' For the teacher table, the slot columns in the grid start 2 columns later.
                If MenuNo = pTableT Then
                    E = 2
                Else
                    E = 0
                End If
                For I = 1 To NDH
                    Cl = CInt(Grid.Columns(I + E - 1).Width / CharWidth)
                    If Cl < 4 Then Cl = 4
                    C(I) = Cl
                    ColWidth(I) = (Cl + 1) * PrintCharW
                Next
            End If
            If MenuNo = pTableT Then
                ' Count columns are 5 characters each, which matches the extra 10 characters
                ' reserved in the band split.
                ColWidth(NDH + 1) = 5 * PrintCharW
                ColWidth(NDH + 2) = 5 * PrintCharW
            End If
            ColLeft(0) = MarginLeft + PrintCharW
            NCB = -1
            Dim Nb As Boolean = False
            Day1 = 1
            ' Greedy band split: each pass adds whole days while the character width W stays
            ' within PrintColN. A day's width is the sum of its slot widths plus one separator
            ' each.
            Do
                W = C(0) + 2
                Day2 = ND
                For I = Day1 To ND
                    Ks = 0
                    For H1 = 1 To DayHour(I)
                        Ks = Ks + C(ColPos(I, H1)) + 1
                    Next
                    W = W + Ks
                    If W > PrintColN Then
                        ' A single day wider than the page still makes a band on its own, so the
                        ' loop always moves forward.
                        If I = Day1 Then
                            Day2 = I
                        Else
                            W = W - Ks
                            Day2 = I - 1
                        End If
                        Exit For
                    End If
                Next
                ' The final band of the teacher table needs 10 more characters for the counts. If
                ' they don't fit, Nb stays False and one more band starts at ND+1. It holds no
                ' days, so only the row header and count columns are laid out in it.
                If MenuNo = pTableT Then
                    If Day2 = ND Then
                        W = W + 10
                        Nb = True
                        If Day1 <= Day2 Then
                            If W > PrintColN Then
                                W = W - 10
                                Nb = False
                            End If
                        End If
                    End If
                Else
                    If Day2 = ND Then Nb = True
                End If

                NCB = NCB + 1
                D1(NCB) = Day1
                D2(NCB) = Day2
                ' Left positions restart after the row header in each band, because each band is
                ' printed on its own page.
                P = ColLeft(0) + ColWidth(0)
                For I = Day1 To Day2
                    For H1 = 1 To DayHour(I)
                        ColLeft(ColPos(I, H1)) = P
                        P = P + ColWidth(ColPos(I, H1))
                    Next
                Next
                Day1 = Day2 + 1
            Loop While Nb = False
            ' P is the end of the last band, so the count columns follow it.
            ColLeft(NDH + 1) = P
            ColLeft(NDH + 2) = P + ColWidth(NDH + 1)
            ' Pages = row blocks × bands. With PA = 1, PB = 20, NL = 9 and 2 bands: (20 − 1 + 9) \
            ' 9 = 3 blocks, so 6 pages.
            PageN = ((PB - PA + NL) \ NL) * (NCB + 1)
        End If
        ' Bands vary fastest. With 2 bands (NCB = 1), page 4 gives band 1 and row block 1, so with
        ' NL = 9 and PA = 1, rows 10 to 18.
        Ks = (PageNo - 1) Mod (NCB + 1)
        Day1 = D1(Ks)
        Day2 = D2(Ks)
        W = ((PageNo - 1) \ (NCB + 1)) * NL + PA
        [Wend] = W + NL - 1
        If [Wend] >= PB Then [Wend] = PB
        GY = MarginHead
        PrintHeader()
        GY = GY + 3 * PrintCharH
        ' Case 0 prints the grid of FormDataA(pDataL), case 1 the teacher table and case 2 the
        ' class table.
        Select Case MenuNo - 7
            Case 0
                With FormDataA(pDataL).DataGridView1
                    For I = W To [Wend]
                        ' A True comparison negates to 1, so rows 2, 5, 8 and so on get a thick
                        ' line under them.
                        Sepa(I) = -((I + 1) Mod 3 = 0)
                        ' Row numbers start at 1 and grid rows at 0; likewise slot column K is
                        ' grid cell K−1.
                        PrintG(ColLeft(0), GY, UStr(CStr(.Rows(I - 1).HeaderCell.Value), C(0)))
                        For I1 = Day1 To Day2
                            For J = 1 To DayHour(I1)
                                K = ColPos(I1, J)
                                PrintG(ColLeft(K), GY, UStr(CStr(.Rows(I - 1).Cells(K - 1).Value), C(K)))
                            Next
                        Next
                        GY = GY + PrintCharH
                    Next
                    DrawFrame(Day1, Day2, W, [Wend], 0)
                End With
            Case 1
                SetTSepa()
                For I = W To [Wend]
                    Sepa(I) = TSepa(I)
                    PrintG(ColLeft(0), GY, UStr(TName(I, jtName), C(0)))
                    For I1 = Day1 To Day2
                        For J = 1 To DayHour(I1)
                            K = ColPos(I1, J)
                            PrintTKoma(ColLeft(K), GY, C(K), I, I1, J)
                        Next
                    Next
                    ' Counts print only on the last band, where the count columns were laid out.
                    If Ks = NCB Then
                        PrintG(ColLeft(NDH + 1), GY, UInt(GetNow(I), 4))
                        PrintG(ColLeft(NDH + 2), GY, UInt(GetAfter(I), 4))
                    End If
                    GY = GY + KomaH * PrintCharH
                Next
                ' JisuuF = 1 widens the frame over the count columns and labels them.
                If Ks < NCB Then
                    DrawFrame(Day1, Day2, W, [Wend], 0)
                Else
                    DrawFrame(Day1, Day2, W, [Wend], 1)
                End If
            Case 2
                SetCSepa()
                For I = W To [Wend]
                    Sepa(I) = CSepa(I)
                    PrintG(ColLeft(0), GY, UStr(CName(I, jcName), C(0)))
                    For I1 = Day1 To Day2
                        For J = 1 To DayHour(I1)
                            K = ColPos(I1, J)
                            PrintG(ColLeft(K), GY, UStr(GetCKoma(I, I1, J), C(K)))
                        Next
                    Next
                    GY = GY + PrintCharH
                Next
                DrawFrame(Day1, Day2, W, [Wend], 0)
        End Select
    End Sub

    ''' <summary>
    ''' Prints the slot text and, below it in the same column, the subject line and the start and
    ''' end time lines as the flags allow.
    ''' </summary>
    Private Sub PrintTKoma(ByVal GX As Single, ByVal GY As Single, ByVal L As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)

        PrintG(GX, GY, UStr(GetTKoma(T, D, H), L))
        GetTKomaOption(T, D, H)
        If KamokuF Then
            GY = GY + PrintCharH
            PrintG(GX, GY, UStr(Kamoku, L))
        End If
        If JikokuF Then
            GY = GY + PrintCharH
            PrintG(GX, GY, UStr(JikokuS, L))
            GY = GY + PrintCharH
            PrintG(GX, GY, UStr(JikokuE, L))
        End If
    End Sub

    ''' <summary>
    ''' Table code ranges: positive means course Li; 0 means empty; −1 to −29999 means course −Li;
    ''' −30000 to −30009 gets only the common times; −30010 and below gives a direct group. For
    ''' example, −30012 gives (30012 − 30010) × 3 = 6. DataL rows come in threes: subject, start,
    ''' end.
    ''' </summary>
    Private Sub GetTKomaOption(ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
        Kamoku = ""
        JikokuS = ""
        JikokuE = ""
        Dim I3 As Integer
        Dim Li As Integer = TTable(T, D, H)
        Select Case Li
            Case Is > 0
                I3 = CourseC(Li) * 3
                Kamoku = DataL(I3, D, H)
                GetJikoku(I3, D, H)
            Case 0
                Exit Sub
            Case Is > -30000
                I3 = CourseC(0 - Li) * 3
                Kamoku = DataL(I3, D, H)
                GetJikoku(I3, D, H)
            Case Is > -30010
                GetJikokuCom(D, H)
            Case Else
                I3 = (0 - Li + -30000 - 10) * 3
                If KamokuAllF Then Kamoku = DataL(I3, D, H)
                GetJikoku(I3, D, H)
        End Select
    End Sub

    ''' <summary>
    ''' An empty start or end time falls back to the shared time in DataL rows 1 and 2.
    ''' </summary>
    Private Sub GetJikoku(ByVal I As Integer, ByVal D As Integer, ByVal H As Integer)

        JikokuS = DataL((I + 1), D, H)
        If JikokuS = "" Then JikokuS = DataL(1, D, H)
        JikokuE = DataL((I + 2), D, H)
        If JikokuE = "" Then JikokuE = DataL(2, D, H)
    End Sub

    ''' <summary>
    ''' When JikokuAllF is False, the times stay empty from the reset in GetTKomaOption.
    ''' </summary>
    Private Sub GetJikokuCom(ByVal D As Integer, ByVal H As Integer)

        If JikokuAllF = True Then
            JikokuS = DataL(1, D, H)
            JikokuE = DataL(2, D, H)
        End If
    End Sub

    ''' <summary>
    ''' L1 to L2 is the row range of this page. JisuuF is 0 or 1 and adds the two count columns.
    ''' </summary>
    Private Sub DrawFrame(ByVal Day1 As Integer, ByVal Day2 As Integer, ByVal L1 As Integer, ByVal L2 As Integer, ByVal JisuuF As Integer)

        Dim Font0 As New System.Drawing.Font(PrinterFontName, PrinterFontSize)
        Dim K As Integer = PrintCharH / 25
        Dim K2 As Integer = 2 * K
        Dim K3 As Integer = 3 * K
        Dim GXM0 As Single = GXH
        Dim GYM0 As Single = GYH
        Dim W1 As Single
        Dim H1 As Integer
        ' Rightmost column of the frame: the last hour of Day2, or 2 columns past it for the
        ' counts.
        H1 = ColPos(Day2, DayHour(Day2)) + 2 * JisuuF
        Dim GXM1 As Single = GXM0 + ColLeft(H1) + ColWidth(H1) - ColLeft(0)
        Dim GYM1 As Single = GYM0 + (2 + (L2 - L1 + 1) * KomaH) * PrintCharH
        Dim GX, GY As Single
        ' Forces a thick line under the last row of every page.
        Sepa(L2) = 1
        GY = MarginHead + PrintCharH
        Dim I, J, J1 As Integer
        Dim S As String
        ' Each day name is centred over its hours. A name wider than the span is placed at the
        ' span's left edge.
        For I = Day1 To Day2
            H1 = ColPos(I, DayHour(I))
            GX = ColLeft(H1) + ColWidth(H1) - ColLeft(ColPos(I, 1))
            S = GetDayName(I)
            W1 = PrinterObject.Graphics.MeasureString(S, Font0).Width
            If GX < W1 Then W1 = GX
            PrintG(ColLeft(ColPos(I, 1)) + (GX - W1) / 2.0F, GY, S)
        Next
        GY = GY + PrintCharH
        For I = Day1 To Day2
            J1 = DayHour(I)
            For J = 1 To J1
                GX = ColWidth(ColPos(I, J))
                W1 = PrinterObject.Graphics.MeasureString(HourName(J), Font0).Width
                If GX < W1 Then W1 = GX
                PrintG(ColLeft(ColPos(I, J)) + (GX - W1) / 2.0F, GY, HourName(J))
            Next
        Next
        If JisuuF = 1 Then
            PrintG(ColLeft(NDH + 1), GY, "今回")
            PrintG(ColLeft(NDH + 2), GY, "年間")
        End If
        PrinterObject.Graphics.DrawRectangle(Pen2, GXM0, GYM0, GXM1 - GXM0, GYM1 - GYM0)
        GX = GXM0 + ColWidth(0)
        For I = Day1 To Day2
            For J = 1 To DayHour(I)
                ' A thick line starts each day across both heading rows. Lines between hours are
                ' thin and start below the day-name row.
                If J = 1 Then
                    PrinterObject.Graphics.DrawLine(Pen2, GX, GYM0, GX, GYM1)
                Else
                    PrinterObject.Graphics.DrawLine(Pen1, GX, GYM0 + PrintCharH, GX, GYM1)
                End If
                GX = GX + ColWidth(ColPos(I, J))
            Next
        Next
        PrinterObject.Graphics.DrawLine(Pen2, GX, GYM0, GX, GYM1)
        If JisuuF = 1 Then
            GX = GX + 5 * PrintCharW
            PrinterObject.Graphics.DrawLine(Pen1, GX, GYM0, GX, GYM1)
        End If
        GY = GYM0 + PrintCharH
        ' The rule between the day and hour headings stops short of the count columns (10
        ' characters) when they are shown.
        PrinterObject.Graphics.DrawLine(Pen1, GXM0 + ColWidth(0), GY, GXM1 - JisuuF * 10 * PrintCharW, GY)
        GY = GY + PrintCharH
        PrinterObject.Graphics.DrawLine(Pen2, GXM0, GY, GXM1, GY)
        For I = L1 To L2
            GY = GY + KomaH * PrintCharH
            If Sepa(I) = 0 Then
                PrinterObject.Graphics.DrawLine(Pen1, GXM0, GY, GXM1, GY)
            Else
                PrinterObject.Graphics.DrawLine(Pen2, GXM0, GY, GXM1, GY)
            End If
        Next
        Font0.Dispose()
    End Sub

    ''' <summary>
    ''' Clears old marks first, because Sepa reads TSepa for each row on every page.
    ''' </summary>
    Private Sub SetTSepa()
        Array.Clear(TSepa, 0, TSepa.Length)

        Dim I As Integer
        For I = 1 To NT
            ' A non-empty TName(I, jtSepa) marks a group end and draws a thick line under that
            ' teacher.
            If TName(I, jtSepa) > "" Then TSepa(I) = 1
        Next
    End Sub

    Private Sub SetCSepa()
        Array.Clear(CSepa, 0, CSepa.Length)

        Dim I As Integer
        For I = 1 To NC
            ' A non-empty separator field marks a thick line under that class.
            If CName(I, jcSepa) > "" Then CSepa(I) = 1
        Next
    End Sub

    Public Sub PrintClip()

        Select Case MenuNo
            ' Data menus go through ClipData and SetClipData; ClipT is emptied first.
            Case Is < pTableT
                ClipT = ""
                ClipData()
                SetClipData()
            Case pTableT
                ClipTTable()
            Case pTableC
                ClipCTable()
        End Select
        MsgOkI("クリップボードにデータをコピーしました。")
    End Sub

    ''' <summary>
    ''' Builds the teacher table for rows PA to PB, with the two count columns added after the
    ''' heading and at the end of each line.
    ''' </summary>
    Private Sub ClipTTable()

        Dim T As String
        Dim I, H, D As Integer
        T = GetDHLine()
        T = T + vbTab + "今回"
        T = T + vbTab + "年間" + vbCrLf
        For I = PA To PB
            T = T + TName(I, jtName)

            For D = 1 To ND
                For H = 1 To DayHour(D)
                    T = T + vbTab + GetClipTKoma(I, D, H)
                Next
            Next
            ' Str puts a leading space before non-negative numbers.
            T = T + vbTab + Str(GetNow(I))
            T = T + vbTab + Str(GetAfter(I)) + vbCrLf
        Next
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(T)
    End Sub

    ''' <summary>
    ''' A slot with text can span several lines joined by line feeds. It is wrapped in double quotes
    ''' so that tab-separated readers that honour quoting keep it as one cell. An empty slot stays
    ''' empty and unquoted.
    ''' </summary>
    Private Function GetClipTKoma(ByVal T As Integer, ByVal D As Integer, ByVal H As Integer) As String
        GetClipTKoma = GetTKoma(T, D, H)
        If GetClipTKoma > "" Then
            GetTKomaOption(T, D, H)
            If KamokuF Then GetClipTKoma = GetClipTKoma + vbLf + Kamoku
            If JikokuF Then GetClipTKoma = GetClipTKoma + vbLf + JikokuS + vbLf + JikokuE
            GetClipTKoma = ChrW(&H22) + GetClipTKoma + ChrW(&H22)
        Else
            GetClipTKoma = ""
        End If
    End Function


    Private Sub ClipCTable()

        Dim T As String
        Dim I, H, D As Integer

        T = GetDHLine() + vbCrLf
        For I = PA To PB
            T = T + CName(I, jcName)
            For D = 1 To ND
                For H = 1 To DayHour(D)
                    T = T + vbTab + GetCKoma(I, D, H)
                Next
            Next
            T = T + vbCrLf
        Next
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(T)
    End Sub

    ''' <summary>
    ''' The leading tab leaves room for the row-name column. Each day name sits over its first hour,
    ''' followed by empty tabs for the other hours. For example, 3 hours give a tab, the name and
    ''' two more tabs. The hour line has no trailing line break; callers add one.
    ''' </summary>
    Private Function GetDHLine() As String
        Dim T As String
        Dim D, H As Integer
        T = ""
        For D = 1 To ND
            T = T + vbTab + GetDayName(D)
            For H = 2 To DayHour(D)
                T = T + vbTab
            Next
        Next
        T = T + vbCrLf
        For D = 1 To ND
            For H = 1 To DayHour(D)
                T = T + vbTab + HourName(H)
            Next
        Next
        Return T
    End Function
End Module
