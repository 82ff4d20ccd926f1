Imports System.Drawing.Printing
Imports System.Linq

''' <summary>
''' ファイル ▸ 印刷 on the sample file (10 teachers, 7 rooms, 3 days), behind the trial gate (the tests
''' set UsableA): the pages the program's print routines draw, the preview and the clipboard text.
''' Wide top and bottom margins leave a band of a few lines, so every table takes several pages.
''' </summary>
Public Class PrintTests
    Private Shared ReadOnly Main As FormMain = My.MyProject.Forms.FormMain

    Private Shared Sub OpenSample(ByVal Top As Integer, ByVal Bottom As Integer)
        TestApp.Start()
        UsableA = True
        FileName = IO.Path.Combine(SysPath, "Sample.galbetia")
        MenuNo = 2
        LoadGALBETIA()
        SetDataAll()
        PrinterFontName = "ＭＳ 明朝" : PrinterFontSize = 9 : Landscape = False : PrintClipF = False
        MarginTopM = Top : MarginBottomM = Bottom : MarginLeftM = 10 : MarginRightM = 10
        HTitleF = True : HTitle = "考査" : HPageF = True : HNameF = False : HDateF = False : HTimeF = False
        GetHeader()
    End Sub

    ''' <summary>
    ''' Prints table P as FormPrint's PrintDocument1 does (PageNo 1 at BeginPrint, then SetPrint and
    ''' PrintTTM for each page), every page on a blank A4 bitmap of 100 dpi, a pixel being 1/100 inch.
    ''' Returns the number of pages; each must have ink. Pages gets a hash of each page's pixels.
    ''' </summary>
    Private Shared Function DrawPages(ByVal P As Integer, Optional ByVal Pages As List(Of String) = Nothing, Optional ByVal From As Integer = 1) As Integer
        Dim N As Integer
        MenuNo = P : ActiveFormDataNo = P
        PA = From : PB = FormDataA(P).NE
        PaperSize = New PaperSize("A4", 827, 1169)
        SetPage()
        Dim M As New Rectangle(MarginLeft, MarginTop, 827 - MarginLeft - MarginRight, 1169 - MarginTop - MarginBottom)
        Using B As New Bitmap(827, 1169)
            B.SetResolution(100, 100)
            Using G As Graphics = Graphics.FromImage(B)
                PageNo = 1
                Do
                    G.Clear(Color.White)
                    PrinterObject = New PrintPageEventArgs(G, M, New Rectangle(0, 0, 827, 1169), PageSetting)
                    SetPrint(Nothing, True)
                    PrintTTM()
                    N += 1
                    Dim D = B.LockBits(New Rectangle(0, 0, 827, 1169), Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
                    Dim A(D.Stride * D.Height - 1) As Byte
                    Runtime.InteropServices.Marshal.Copy(D.Scan0, A, 0, A.Length)
                    B.UnlockBits(D)
                    Assert.Contains(A, Function(X) X < 128)
                    Pages?.Add(Convert.ToBase64String(Security.Cryptography.MD5.Create().ComputeHash(A)))
                Loop While PrinterObject.HasMorePages
            End Using
        End Using
        Return N
    End Function

    ''' <summary>Runs Answer once Ready holds, for a dialog opened over another one.</summary>
    Private Shared Sub AnswerWhen(ByVal Ready As Func(Of Boolean), ByVal Answer As Action)
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub()
                               If Not Ready() Then Exit Sub
                               T.Stop()
                               Answer()
                           End Sub
        T.Start()
    End Sub

    <Fact>
    Public Sub DataGridPagesHoldTheRowsThatFit()
        OpenSample(130, 140)
        Main.mnuDataT.PerformClick()
        Dim N As Integer = DrawPages(pDataT)
        ' The grid's name and the column titles take two lines.
        Dim NL As Integer = PrintRowN - 2
        Assert.Equal((NT + NL - 1) \ NL, N)
        Assert.True(N > 1)
        Assert.Equal(N, PageN)
    End Sub

    <Fact>
    Public Sub TeacherTablePagesGoBandByBandForEachBlockOfRows()
        OpenSample(100, 100)
        KamokuF = True : JikokuF = True
        KomaLenF(pTableT) = True
        Main.mnuTableT.PerformClick()
        ' Four lines a teacher (period, subject, start and end); three go to the title and headings.
        KomaLen(pTableT) = 2
        Dim N As Integer = DrawPages(pTableT)
        Dim Blocks As Integer = (NT + (PrintRowN - 3) \ 4 - 1) \ ((PrintRowN - 3) \ 4)
        Assert.Equal(Blocks, N)
        Assert.True(Blocks > 1)
        ' Periods 26 wide: even a day of three periods alone overflows a band, whatever the width of
        ' the name column, and the counts take one more.
        KomaLen(pTableT) = 26
        Assert.Equal(Blocks * (ND + 1), DrawPages(pTableT))
        Assert.Equal(Blocks * (ND + 1), PageN)
        KamokuF = False : JikokuF = False : KomaLenF(pTableT) = False
    End Sub

    <Fact>
    Public Sub RoomTablePrintsAgainAfterAPeriodIsAdded()
        OpenSample(130, 140)
        KomaLenF(pTableC) = True : KomaLen(pTableC) = 20
        Main.mnuTableC.PerformClick()
        Dim N As Integer = DrawPages(pTableC)
        Dim NL As Integer = PrintRowN - 3
        Assert.Equal(((NX + NL - 1) \ NL) * ND, N)
        ' One more period on day 1, entered in the 日程 grid.
        Main.mnuDataD.PerformClick()
        With FormDataA(pDataD)
            .DataGridView1.Rows(0).Cells(2).Value = CStr(DayHour(1) + 1)
            .ChangeF = True
            GetData(pDataD)
        End With
        Main.mnuTableC.PerformClick()
        Assert.Equal(((NX + NL - 1) \ NL) * ND, DrawPages(pTableC))
        Assert.Equal(NDH, FormDataA(pTableC).DataGridView1.ColumnCount)
        KomaLenF(pTableC) = False
    End Sub

    <Fact>
    Public Sub RoomTablePagesAfterTheFirstBlockPrintTheLaterRows()
        OpenSample(130, 140)
        HPageF = False : GetHeader()
        KomaLenF(pTableC) = True : KomaLen(pTableC) = 20
        Main.mnuTableC.PerformClick()
        Dim Pages As New List(Of String), Later As New List(Of String)
        DrawPages(pTableC, Pages)
        ' The pages after the first block of rows are those of a job that starts at the second block.
        Dim NL As Integer = PrintRowN - 3
        Assert.True(NX > NL)
        DrawPages(pTableC, Later, NL + 1)
        Assert.Equal(Later, Pages.Skip(ND))
        KomaLenF(pTableC) = False
    End Sub

    <Fact>
    Public Sub PreviewPagesThroughAndPrints()
        OpenSample(130, 140)
        Main.mnuDataT.PerformClick()
        ActiveFormDataNo = pDataT
        Dim Seen As New List(Of String)
        Dim V As FormPreview = My.MyProject.Forms.FormPreview
        Dim Printed As Boolean
        PageN = 0
        TestApp.AnswerDialog(Sub(P)
                                 ' Ready once SetPageN has run after the last preview page.
                                 AnswerWhen(Function() V.Visible AndAlso Not V.lblPage.Text.EndsWith("/0"),
                                            Sub()
                                                Seen.Add(V.lblPage.Text & " " & V.mnuPrev.Enabled)
                                                V.mnuNext.PerformClick()
                                                Seen.Add(V.lblPage.Text & " " & V.mnuPrev.Enabled)
                                                V.mnuPrint.PerformClick()
                                            End Sub)
                                 With DirectCast(P, FormPrint)
                                     AddHandler .PrintDocument1.PrintPage, Sub(D, E) Printed = Not DirectCast(D, PrintDocument).PrintController.IsPreview
                                     .cmbPaperSize.SelectedIndex = .cmbPaperSize.FindStringExact("A4")
                                     .btnPreview.PerformClick()
                                 End With
                             End Sub)
        Main.mnuFilePrint.PerformClick()
        Assert.True(PageN > 1)
        Assert.Equal({"1/" & PageN & " False", "2/" & PageN & " True"}, Seen)
        Assert.True(Printed)
        Assert.False(My.MyProject.Forms.FormPrint.Visible)
    End Sub

    <Fact>
    Public Sub PreviewAfterThePrintDialogDrawsItsOwnPages()
        OpenSample(130, 140)
        Main.mnuTableC.PerformClick()
        ActiveFormDataNo = pTableC
        Dim V As FormPreview = My.MyProject.Forms.FormPreview
        Dim Printed As Integer, Seen As String = ""
        PageN = 0
        TestApp.AnswerDialog(Sub(P)
                                 AnswerWhen(Function() V.Visible AndAlso (Printed > 0 OrElse Not V.lblPage.Text.EndsWith("/0")),
                                            Sub()
                                                Seen = V.lblPage.Text
                                                V.mnuClose.PerformClick()
                                            End Sub)
                                 With DirectCast(P, FormPrint)
                                     ' The controller Mono's PrintDialog leaves on the document after 詳細設定印刷.
                                     .PrintDocument1.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController)
                                     AddHandler .PrintDocument1.PrintPage, Sub(D, E) If Not DirectCast(D, PrintDocument).PrintController.IsPreview Then Printed += 1
                                     .btnPreview.PerformClick()
                                     .Close()
                                 End With
                             End Sub)
        Main.mnuFilePrint.PerformClick()
        Assert.Equal(0, Printed)
        Assert.True(PageN > 1)
        Assert.Equal("1/" & PageN, Seen)
    End Sub

    <Fact>
    Public Sub ClipboardGetsTheGridRowsAndTheTeacherTable()
        OpenSample(10, 10)
        Dim Clip = Function(Menu As ToolStripMenuItem) As String
                       Menu.PerformClick()
                       ActiveFormDataNo = CInt(Menu.Tag)
                       TestApp.AnswerDialog(Sub(P)
                                                DirectCast(P, FormPrint).chkClip.Checked = True
                                                AnswerWhen(Function() Application.OpenForms(Application.OpenForms.Count - 1) IsNot P,
                                                           Sub() Application.OpenForms(Application.OpenForms.Count - 1).Close())
                                                DirectCast(P, FormPrint).btnClip.PerformClick()
                                            End Sub)
                       Main.mnuFilePrint.PerformClick()
                       Return Clipboard.GetText()
                   End Function
        Dim L() As String = Split(Clip(Main.mnuDataT), vbCrLf)
        Assert.Equal(NT + 1, L.Length)
        Assert.Equal(String.Join(vbTab, Enumerable.Range(0, jnT + 1).Select(Function(K) TName(2, K))), L(1))
        L = Split(Clip(Main.mnuTableT), vbCrLf)
        Assert.Equal(NT + 3, L.Length)
        Assert.StartsWith(vbTab & GetDayName(1), L(0))
        Assert.EndsWith(vbTab & "今回" & vbTab & "年間", L(1))
        Assert.StartsWith(TName(1, 0) & vbTab, L(2))
    End Sub
End Class
