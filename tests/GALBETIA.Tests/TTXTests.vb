''' <summary>
''' Import from the timetable program through the ファイル menu's two items, with stubs/sample.ttd.
''' </summary>
Public Class TTXTests
    Private ReadOnly Sample As String = TestApp.StubFile("sample.ttd")

    <Fact>
    Public Sub LabelImportFillsTheNameLists()
        TestApp.Start()
        WriteF = False
        OpenWith(Sample)
        My.MyProject.Forms.FormMain.mnuTTLabel.PerformClick()
        Assert.Equal({3, 2, 3}, {NT, NC, NS})
        Assert.Equal({"青木", "井上", "上田"}, {TName(1, 0), TName(2, 0), TName(3, 0)})
        Assert.Equal({"1-1", "1-2"}, {CName(1, 0), CName(2, 0)})
        Assert.Equal({"国語", "数学", "英語"}, {SName(1, 0), SName(2, 0), SName(3, 0)})
        Assert.Equal("", FileName)
        Assert.True(WriteF)
    End Sub

    ''' <summary>
    ''' After an assignment on a set with groups and a title, the imported set has none of them,
    ''' so the trial edition may save it.
    ''' </summary>
    <Fact>
    Public Sub LabelImportAfterAssignmentLeavesNoAssignmentGroupsOrTitle()
        TestApp.Start()
        WriteF = False
        MakedF = True : HTitle = "前期中間考査" : NG = 1 : GName(1, 0) = "1年"
        OpenWith(Sample)
        My.MyProject.Forms.FormMain.mnuTTLabel.PerformClick()
        Assert.False(MakedF)
        Assert.Equal(0, NG)
        Assert.Equal("", HTitle & GName(1, 0))
    End Sub

    ''' <summary>
    ''' Teachers and rooms stand in another order than in the file, so only matching by name finds
    ''' 1-2's Monday period 2 (青木) and 1-1's Monday period 3 (上田).
    ''' </summary>
    <Fact>
    Public Sub TableImportResolvesJugyouAndKantokuCodes()
        TestApp.Start()
        ClearGALBETIA()
        NT = 3 : TName(1, 0) = "上田" : TName(2, 0) = "青木" : TName(3, 0) = "井上"
        NC = 2 : CName(1, 0) = "1-2" : CName(2, 0) = "1-1"
        ND = 1 : DName(1, 0) = "7/1" : DName(1, 1) = "月" : DName(1, 2) = "2" : DayHour(1) = 2
        SetDH() : SetCourse() : SetKOrder()
        CTable(1, 1, 1) = -40102
        CTable(2, 1, 2) = -50103
        WriteF = False
        OpenWith(Sample)
        My.MyProject.Forms.FormMain.mnuTTTable.PerformClick()
        Assert.Equal(cJugyou, TTable(2, 1, 1))
        Assert.Equal({1, 2, 1}, {CTable(2, 1, 2), TTable(1, 1, 2), KNow(1)})
        Assert.Equal(-40102, CTable(1, 1, 1))
    End Sub

    ''' <summary>
    ''' A teacher number beyond the teacher count breaks the layout: nothing is imported.
    ''' </summary>
    <Fact>
    Public Sub FileOffTheLayoutIsRefused()
        TestApp.Start()
        ClearGALBETIA()
        Dim L = IO.File.ReadAllLines(Sample)
        L(12) = "4"
        FileNameTTX = IO.Path.Combine(IO.Path.GetTempPath(), "bad.ttd")
        IO.File.WriteAllLines(FileNameTTX, L)
        MenuNo = 1
        Dim T = TestApp.AnswerDialog()
        LoadTTX()
        T.Stop()
        Assert.False(OkF)
        Assert.Equal(0, NT)
    End Sub

    ''' <summary>Answers the open-file dialog with Path.</summary>
    Private Sub OpenWith(ByVal Path As String)
        TestApp.AnswerDialog(Sub(D)
                            For Each C As Control In D.Controls
                                If TypeOf C Is ComboBox AndAlso CType(C, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then C.Text = Path
                            Next
                            CType(D.AcceptButton, Button).PerformClick()
                        End Sub)
    End Sub
End Class
