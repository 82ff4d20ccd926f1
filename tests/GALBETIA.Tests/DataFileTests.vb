''' <summary>
''' The data file jobs: 上書き保存 and reopening from the recent list, 新規に開く, and a damaged file.
''' </summary>
Public Class DataFileTests
    ''' <summary>
    ''' One file in the temp folder serves all three tests, and each test saves over it before
    ''' reading it, so none depends on what another test left there.
    ''' </summary>
    Private Shared ReadOnly Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "DataFileTests.galbetia")

    ''' <summary>One course, one group, two teachers, two rooms and a day of three periods.</summary>
    Private Shared Sub FillData()
        ClearGALBETIA()
        ' GName and DayHour are cleared as well as ClearGALBETIA's tables, so nothing from an
        ' earlier test reaches the saved tables or the comparison made by Cells.
        Array.Clear(GName, 0, GName.Length) : Array.Clear(DayHour, 0, DayHour.Length)
        IniPara()
        HTitle = "前期試験"
        NR = 1 : RName(1, 0) = "普通科" : RName(1, 1) = "普通"
        NG = 1 : GName(1, 0) = "国語"
        NS = 1 : SName(1, 0) = "現代文"
        NT = 2
        TName(1, 0) = "佐藤" : TName(1, 1) = "5" : TName(1, 2) = "300" : TName(1, 3) = "国語" : TName(1, 4) = "B" : TName(1, 6) = "1-1,1-2"
        TName(2, 0) = "鈴木" : TName(2, 5) = "1"
        NC = 2
        CName(1, 0) = "1-1" : CName(1, 1) = "普通" : CName(1, 2) = "国語"
        CName(2, 0) = "1-2" : CName(2, 3) = "1" : CName(3, 0) = "補１" : CName(4, 0) = "補２"
        ND = 1 : DName(1, 0) = "7/1" : DName(1, 1) = "月" : DName(1, 2) = "3" : DayHour(1) = 3
        ' With one course this gives 5, the NL that the reopen test expects back.
        NL = NR * 3 + 2
        DataL(1, 1, 1) = "9:00" : DataL(2, 1, 1) = "9:50" : DataL(3, 1, 2) = "数学" : DataL(4, 1, 2) = "10:10"
        KNow(1) = 2 : TimeNow(1) = 50 : KAux(2) = 1
        ' NX is 2 rooms plus 2 auxiliary rooms, 4 in all, which the reopen test checks.
        NAux = 2 : NX = NC + NAux
        ' Room 1 period 1 placed, room 2 periods 2-3 joined and fixed, marks in teacher 2 and auxiliary room 3.
        CTable(1, 1, 1) = 1 : TTable(1, 1, 1) = 1
        ' A 1 at period 2 and -1 at period 3 mark the first and the following hour of room 2's
        ' joined span.
        ETable(2, 1, 2) = 1 : ETable(2, 1, 3) = -1 : CTable(2, 1, 2) = -2 : TTable(2, 1, 2) = -2
        TTable(2, 1, 1) = -30003 : CTable(3, 1, 3) = -30001
        ' KX and the Para settings below are checked after reopening, so the file must carry them
        ' too.
        KX = 7
        Para(1).CheckF(3) = True : Para(1).CheckV(3) = 4 : Para(4).TimeTantouF = True : Para(4).GroupP = 2
        ' The trial edition refuses 上書き保存 once MakedF is set, as LicenceTests shows, so it is left
        ' False here to let the save write.
        MakedF = False
    End Sub

    ''' <summary>Every cell of the saved tables as text, Nothing as "".</summary>
    Private Shared Function Cells() As List(Of String)
        Dim L As New List(Of String)
        ' Only the tables the file stores are listed here; the derived tables such as GroupT are
        ' checked on their own after reopening.
        For Each A As Array In New Array() {RName, GName, SName, TName, CName, DName, DayHour, DataL, KNow, TimeNow, CTable, ETable, TTable, KAux}
            For Each V In A
                ' Joining with "" turns Nothing into "", so an unset entry and an empty one
                ' compare equal after the round trip.
                L.Add("" & V)
            Next
        Next
        Return L
    End Function

    <Fact>
    Public Sub SaveAndReopenFromRecentListGivesEveryTableBackAndMovesItUp()
        TestApp.Start()
        FillData()
        FileName = Path
        My.MyProject.Forms.FormMain.mnuFileSave.PerformClick()
        Assert.True(OkF)
        Assert.Equal(Path, UserFileName(1))
        Dim Saved = Cells()
        ' The saved path is moved to second place under another name, so reopening it must bring
        ' it back to the top; NFile is at least 2 so that a second menu entry exists.
        UserFileName(2) = Path : UserFileName(1) = "other.galbetia" : NFile = Math.Max(NFile, 2)
        My.MyProject.Forms.FormMain.SetMenuFile()
        ' Every table, derived table and counter is wiped, so each value asserted afterwards must
        ' have come from the file.
        ClearGALBETIA() : IniPara()
        Array.Clear(GName, 0, GName.Length) : Array.Clear(DayHour, 0, DayHour.Length)
        For Each A As Array In New Array() {GroupT, GroupC, CourseC, TPara, TRoomF, KAfter}
            Array.Clear(A, 0, A.Length)
        Next
        ' WriteF = True stands for unsaved changes, which is what makes the open ask the question
        ' answered just below.
        HTitle = "" : NG = 0 : NDH = 0 : NAux = 0 : KX = 0 : WriteF = True : FileName = ""
        ' The unsaved-changes prompt is answered いいえ, so the changes are dropped.
        TestApp.AnswerDialog(Sub(f) f.DialogResult = DialogResult.No)

        My.MyProject.Forms.FormMain.mnuFileName2.PerformClick()

        Assert.True(OkF)
        Assert.Equal(Path, FileName)
        Assert.Equal({Path, "other.galbetia"}, {UserFileName(1), UserFileName(2)})
        Assert.False(WriteF)
        Assert.Equal("前期試験", HTitle)
        ' NL is 1 * 3 + 2 = 5 and NX is 2 + 2 = 4.
        Assert.Equal({1, 1, 1, 2, 2, 1, 5, 2, 4}, {NR, NG, NS, NT, NC, ND, NL, NAux, NX})
        Assert.Equal(Saved, Cells())
        Assert.Equal({7, 4, 2}, {KX, Para(1).CheckV(3), Para(4).GroupP})
        Assert.True(Para(1).CheckF(3) And Para(4).TimeTantouF)
        ' The derived tables are rebuilt from the names.
        Assert.Equal({1, 1, 1, 1, 3}, {GroupT(1), GroupC(1), CourseC(1), TPara(1), NDH})
        Assert.True(TRoomF(1, 2))
        Assert.Equal(7, KAfter(1))
    End Sub

    <Fact>
    Public Sub OpenAsNewLeavesTheDataUnnamedAndOutOfTheRecentList()
        TestApp.Start()
        FillData()
        FileName = Path
        SaveGALBETIA()
        ' The recent list is changed before loading, so the check below shows the opened file was
        ' not added to it.
        UserFileName(1) = "other.galbetia"
        ClearGALBETIA()

        ' MenuNo 2 is the 新規に開く path, which loads the data but leaves FileName empty.
        MenuNo = 2
        LoadGALBETIA()

        Assert.True(OkF)
        Assert.Equal("", FileName)
        Assert.Equal("other.galbetia", UserFileName(1))
        Assert.Equal("佐藤", TName(1, 0))
    End Sub

    <Fact>
    Public Sub CutOffFileIsRefusedAndNotOverwritten()
        TestApp.Start()
        FillData()
        FileName = Path
        SaveGALBETIA()
        Dim Lines = IO.File.ReadAllLines(Path)
        ' The new upper bound keeps the first half plus one line: a 40-line file keeps indices 0
        ' to 20, 21 lines.
        ReDim Preserve Lines(Lines.Length \ 2)
        IO.File.WriteAllLines(Path, Lines)
        ' The cut text is kept so that the last assertion can show the file was never rewritten.
        Dim Cut = IO.File.ReadAllText(Path)
        Dim Message As String = Nothing
        Dim T = TestApp.AnswerDialog(Sub(f)
                                         Message = f.Text
                                         f.Close()
                                     End Sub)

        MenuNo = 1
        LoadGALBETIA()

        T.Stop()
        Assert.False(OkF)
        ' The refusal is a message box titled with AppName; its text is not checked.
        Assert.Equal(AppName, Message)
        ' 上書き保存 asks for a name, answered キャンセル, instead of writing what was read.
        T = TestApp.AnswerDialog()
        My.MyProject.Forms.FormMain.mnuFileSave.PerformClick()
        T.Stop()
        ' The file still holds exactly the cut text.
        Assert.Equal(Cut, IO.File.ReadAllText(Path))
    End Sub
End Class
