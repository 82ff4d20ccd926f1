''' <summary>
''' Printing of the data grids, the page header, the printer and page settings, and clipboard output
''' of the data grids. Positions on the page are in 1/100 inch.
''' </summary>
Module VBBan
    ''' <summary>Nothing until the first print, so FormPrint then starts from the default printer.</summary>
    Public PrinterName As String
    Public PaperSize As Printing.PaperSize

    Private PrintFont As Font
    ''' <summary>
    ''' 0.72 where Mono prints a page: its DrawString draws in points (1/72 inch) the place and the size
    ''' that the page and MeasureString have in 1/100 inch. Else 1. DrawFont is PrintFont so scaled.
    ''' </summary>
    Private TextScale As Single
    Private DrawFont As Font

    ''' <summary>
    ''' Prints rows PA to PB of a data grid: its name T, the column titles over the rows, and the row
    ''' numbers in front when NoF. Column widths are the screen widths in characters, as PrintGALBETIA takes them.
    ''' </summary>
    Public Sub PrintData(ByVal T As String, ByVal D As DataGridView, ByVal NoF As Boolean)
        Dim C(D.ColumnCount) As Integer
        Dim I, J, NL, W As Integer
        Dim GX, GY As Single
        If NoF Then C(0) = Len(CStr(PB))
        For J = 1 To D.ColumnCount
            C(J) = CInt(D.Columns(J - 1).Width / CharWidth)
            If C(J) < 4 Then C(J) = 4
        Next
        ' The grid's name and the column titles come before the rows.
        NL = PrintRowN - 2
        If NL < 1 Then NL = 1
        If PageNo = 1 Then PageN = (PB - PA + NL) \ NL
        W = (PageNo - 1) * NL + PA
        GY = MarginHead
        PrintHeader()
        PrintG(MarginLeft + PrintCharW, GY, T)
        GY = GY + PrintCharH
        GX = MarginLeft + PrintCharW * (C(0) + 2)
        For J = 1 To D.ColumnCount
            PrintG(GX, GY, UStr(D.Columns(J - 1).HeaderText, C(J)))
            GX = GX + PrintCharW * (C(J) + 1)
        Next
        For I = W To Math.Min(W + NL - 1, PB)
            GY = GY + PrintCharH
            If NoF Then PrintG(MarginLeft + PrintCharW, GY, UInt(I, C(0)))
            GX = MarginLeft + PrintCharW * (C(0) + 2)
            For J = 1 To D.ColumnCount
                PrintG(GX, GY, UStr(CStr(D.Rows(I - 1).Cells(J - 1).Value), C(J)))
                GX = GX + PrintCharW * (C(J) + 1)
            Next
        Next
    End Sub

    ''' <summary>Appends rows PA to PB of the active data grid to ClipT, cells split by Tab, rows ended by CRLF.</summary>
    Public Sub ClipData()
        Dim D As DataGridView = FormDataA(MenuNo).DataGridView1
        ClipT = ClipT & GetBlockData(D, PA, 1, PB, D.ColumnCount)
    End Sub

    ''' <summary>Draws T in the printer font with its top left corner at X, Y.</summary>
    Public Sub PrintG(ByVal X As Single, ByVal Y As Single, ByVal T As String)
        PrinterObject.Graphics.DrawString(T, DrawFont, Brushes.Black, X * TextScale, Y * TextScale)
    End Sub

    ''' <summary>
    ''' Draws the header in the band SetPrint leaves above MarginHead: the title on the left in the
    ''' title font, and the file name, date, time and page number on the right, on the same bottom line.
    ''' </summary>
    Public Sub PrintHeader()
        If Not HeaderF Then Exit Sub
        Dim Y As Single = MarginHead - TitleHeight
        Dim S As String = HText
        If HTitleF Then
            Using F As New Font(TitleFontName, TitleFontSize * TextScale)
                PrinterObject.Graphics.DrawString(HTitle, F, Brushes.Black, MarginLeft * TextScale, Y * TextScale)
            End Using
        End If
        If HPageF Then S = Trim(S & "  " & PageNo & "/" & PageN)
        PrintG(MarginLeft + PrintColN * PrintCharW - PrinterObject.Graphics.MeasureString(S, PrintFont).Width, MarginHead - PrintCharH, S)
    End Sub

    ''' <summary>Sets HeaderF and the header text of file name, date and time for the job.</summary>
    Public Sub GetHeader()
        HeaderF = HTitleF Or HNameF Or HDateF Or HTimeF Or HPageF
        HText = ""
        If HNameF Then HText = IO.Path.GetFileName(FileName)
        If HDateF Then HText = HText & "  " & Format(Now, "yyyy/MM/dd")
        If HTimeF Then HText = HText & "  " & Format(Now, "HH:mm")
        HText = Trim(HText)
    End Sub

    ''' <summary>Turns the margins in mm into 1/100 inch and fills PageSetting for the chosen printer and paper.</summary>
    Public Sub SetPage()
        ' 25.4 mm is 100 units.
        MarginLeft = MarginLeftM * 100 / 25.4
        MarginRight = MarginRightM * 100 / 25.4
        MarginTop = MarginTopM * 100 / 25.4
        MarginBottom = MarginBottomM * 100 / 25.4
        PageSetting.PrinterSettings.PrinterName = PrinterName
        PageSetting.PaperSize = PaperSize
        PageSetting.Landscape = Landscape
        PageSetting.Margins = New Printing.Margins(MarginLeft, MarginRight, MarginTop, MarginBottom)
    End Sub

    ''' <summary>
    ''' Sets the character size, the characters per line, the lines per page and the top left corner
    ''' of the printed area for the page in PrinterObject. The header band lies between the top margin
    ''' and MarginHead.
    ''' </summary>
    Public Sub SetPrint(ByVal D As Printing.PrintDocument, ByVal IsPreview As Boolean)
        Dim M As Rectangle = PrinterObject.MarginBounds
        Dim HX, HY As Single
        ' A printer draws from the corner of its printable area, the preview from the paper's corner.
        If Not IsPreview Then
            HX = D.DefaultPageSettings.HardMarginX
            HY = D.DefaultPageSettings.HardMarginY
        End If
        TextScale = If(Not IsPreview AndAlso Type.GetType("Mono.Runtime") IsNot Nothing, 0.72F, 1.0F)
        ' The fonts of the page before are released before this page's are made.
        PrintFont?.Dispose()
        DrawFont?.Dispose()
        PrintFont = New Font(PrinterFontName, PrinterFontSize)
        DrawFont = New Font(PrinterFontName, PrinterFontSize * TextScale)
        PrintCharH = PrintFont.GetHeight(100)
        With PrinterObject.Graphics
            PrintCharW = .MeasureString("AA", PrintFont).Width - .MeasureString("A", PrintFont).Width
        End With
        TitleHeight = 0
        If HeaderF Then TitleHeight = PrintCharH
        If HTitleF Then
            Using F As New Font(TitleFontName, TitleFontSize)
                TitleHeight = Math.Max(PrintCharH, F.GetHeight(100))
            End Using
        End If
        MarginLeft = M.Left - HX
        MarginHead = M.Top - HY + TitleHeight
        PrintColN = Int(M.Width / PrintCharW)
        PrintRowN = Int((M.Bottom - HY - MarginHead) / PrintCharH)
    End Sub

    ''' <summary>Lists the installed printers in C and selects PrinterName, else the default printer.</summary>
    Public Sub SetPrinterName(ByVal C As ComboBox)
        Dim P As String
        C.Items.Clear()
        For Each P In Printing.PrinterSettings.InstalledPrinters
            C.Items.Add(P)
        Next
        If C.Items.Count = 0 Then
            MsgOkE(ErrPrinter)
            Exit Sub
        End If
        Dim I As Integer = C.Items.IndexOf(PrinterName)
        If I < 0 Then I = C.Items.IndexOf(New Printing.PrinterSettings().PrinterName)
        C.SelectedIndex = I
    End Sub
End Module
