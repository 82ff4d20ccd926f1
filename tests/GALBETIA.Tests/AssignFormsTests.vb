''' <summary>
''' The assignment jobs through the menus and their dialogs (FormAssignPause, FormPara, FormSelect,
''' FormSelectRoom, FormSure, FormNAux, FormOption) and lists (FormResult, FormUpKoma): one day of
''' two periods, two rooms 1A and 1B, four teachers; each period lasts 50 minutes.
''' </summary>
Public Class AssignFormsTests

    Private Shared ReadOnly Main As FormMain = My.MyProject.Forms.FormMain

    Private Shared Sub NewData()
        TestApp.Start()
        ' Answers a failed test left waiting.
        For Each Tm In Waiting : Tm.Stop() : Next
        ' Edits still in the grids go into the old data first, as when a file dialog takes the focus.
        GetDataAll()
        ClearGALBETIA()
        NG = 0 : NAux = 0 : ND = 1 : NT = 4 : NC = 2
        DName(1, 0) = "6/1" : DName(1, 1) = "月" : DName(1, 2) = "2" : DayHour(1) = 2
        For H = 1 To 2
            DataL(1, 1, H) = (8 + H) & ":00" : DataL(2, 1, H) = (8 + H) & ":50"
        Next
        For T = 1 To NT
            For K = 0 To jnT : TName(T, K) = "" : Next
            TName(T, 0) = "教師" & T
        Next
        For C = 1 To NC
            For K = 0 To jnC : CName(C, K) = "" : Next
            CName(C, 0) = "1" & ChrW(64 + C)
        Next
        SetDH() : SetCourse() : SetGroupC() : SetGroupT() : SetTPara() : SetTRoom()
        SetTime() : SetKOrder()
        ' As after opening a file: the open grids show the new data.
        SetDataAll()
        WriteF = False
    End Sub

    ''' <summary>Teacher T supervises room C in period H, as GetData's tables hold it.</summary>
    Private Shared Sub Place(ByVal C As Integer, ByVal T As Integer, ByVal H As Integer)
        CTable(C, 1, H) = T : TTable(T, 1, H) = C : KNow(T) += 1
        SetTime() : SetKOrder()
    End Sub

    ''' <summary>
    ''' Answers the coming modal dialogs in turn. The rest wait on a timer of their own, so that a
    ''' dialog that a step raises (a message) is answered while the step is still running.
    ''' </summary>
    Private Shared Sub Answer(ByVal ParamArray Steps As Action(Of Form)())
        AnswerAfter(Nothing, Steps)
    End Sub

    Private Shared ReadOnly Waiting As New List(Of Timer)

    Private Shared Sub AnswerAfter(ByVal Last As Form, ByVal Steps As Action(Of Form)())
        If Steps.Length = 0 Then Exit Sub
        Dim Tm As New Timer With {.Interval = 200}
        Waiting.Add(Tm)
        AddHandler Tm.Tick, Sub()
                                ' Without a window manager Form.ActiveForm stays empty; the newest modal form is on top.
                                Dim F As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(X) X.Modal And X.Visible)
                                If F Is Nothing OrElse F Is Last Then Exit Sub
                                Tm.Stop()
                                AnswerAfter(F, Steps.Skip(1).ToArray())
                                Steps(0)(F)
                            End Sub
        Tm.Start()
    End Sub

    Private Shared ReadOnly CloseIt As Action(Of Form) = Sub(F) F.Close()

    ''' <summary>FormPara with only 今回の回数 at most 1.</summary>
    Private Shared ReadOnly NowN1 As Action(Of Form) =
        Sub(F)
            Dim P = DirectCast(F, FormPara)
            P.btnInit.PerformClick()
            P.chkNowN.Checked = True : P.cmbNowN.Text = "1"
            P.btnOK.PerformClick()
        End Sub

    ''' <summary>Table 8 not opened yet, as after an import.</summary>
    Private Shared Sub Table8Unopened()
        FormDataA(8).Close() : FormDataA(8).Dispose() : FormDataA(8) = New FormData() : FormDataA(8).FormNo = 8
    End Sub

    Private Shared Function Slots(ByVal T As Integer) As Integer
        Return -CInt(TTable(T, 1, 1) <> 0) - CInt(TTable(T, 1, 2) <> 0)
    End Function

    <Fact>
    Public Sub AutoAssignFillsEmptyRoomsWithinTeacherLimit()
        NewData()
        UsableB = True
        Answer(Sub(F) DirectCast(F, FormAssignPause).btnOK.PerformClick(), NowN1, CloseIt)
        Main.mnuTryAll.PerformClick()
        For C = 1 To NC
            Assert.True(CTable(C, 1, 1) > 0 And CTable(C, 1, 2) > 0)
        Next
        For T = 1 To NT
            Assert.Equal(1, Slots(T))
        Next
    End Sub

    <Fact>
    Public Sub ClosingTheUnplacedListKeepsItsColumnWidth()
        NewData()
        UsableB = True
        TTable(2, 1, 1) = -30003 : TTable(3, 1, 1) = -30003 : TTable(4, 1, 1) = -30003
        Answer(Sub(F) DirectCast(F, FormAssignPause).btnOK.PerformClick(), NowN1, CloseIt)
        Main.mnuTryAll.PerformClick()
        ' One wider than it opened, that is than the width saved last.
        Dim W = My.MyProject.Forms.FormUpKoma.DataGridView1.Columns(2).Width + 1
        My.MyProject.Forms.FormUpKoma.DataGridView1.Columns(2).Width = W
        Dim T = TestApp.AnswerDialog()
        My.MyProject.Forms.FormUpKoma.Close()
        T.Stop()
        Assert.Equal(W, GetKeyInt("FormUpKoma", "ColWidth3", 0))
    End Sub

    <Fact>
    Public Sub VerifyListsTeacherOverLimitAndMarksTable8()
        NewData()
        Place(1, 2, 1) : Place(1, 2, 2) : Place(2, 3, 1) : Place(2, 3, 2)
        Table8Unopened()
        Answer(NowN1)
        Main.mnuVerifyAll.PerformClick()
        Assert.Equal(New Object() {ChrW(12288) & "教師2", ChrW(12288) & "教師3"}, My.MyProject.Forms.FormResult.List1.Items.Cast(Of Object).ToArray())
        Assert.True(FormDataA(8).Visible)
        Assert.Equal(MarkColor, FormDataA(8).DataGridView1.Rows(2).Cells(3).Style.BackColor)
        Assert.Equal(1, FormDataA(8).DataGridView1.CurrentCell.RowIndex)
    End Sub

    <Fact>
    Public Sub JustifyMovesPieceOffTeacherOverLimitAndMarksRest()
        NewData()
        Place(1, 1, 1) : Place(1, 1, 2) : Place(2, 2, 1) : Place(2, 2, 2)
        TTable(4, 1, 1) = -30003 : TTable(4, 1, 2) = -30003
        Table8Unopened()
        Answer(NowN1, CloseIt)
        Main.mnuJustifyAll.PerformClick()
        Assert.Equal(1, Slots(1))
        Assert.Equal(2, Slots(2))
        Assert.True(CTable(1, 1, 1) > 0 And CTable(1, 1, 2) > 0)
        Assert.Equal(New Object() {"◎教師1", "×教師2"}, My.MyProject.Forms.FormResult.List1.Items.Cast(Of Object).ToArray())
        Assert.Equal(MarkColor, FormDataA(8).DataGridView1.Rows(1).Cells(2).Style.BackColor)
    End Sub

    ''' <summary>The right-click menu of table 8 at teacher 2, period 2, as 代入 starts from it.</summary>
    Private Shared Sub PopUpAtTeacher2Period2()
        FormEditShow(8)
        ' As table 8's Activated sets it; Mono under Xvfb stops raising Activated once an MDI child
        ' was disposed (as 条件確認's test does to table 8).
        ActiveFormDataNo = pTableT
        With FormDataA(8).DataGridView1
            .CurrentCell = .Rows(1).Cells(3)
            Main.SetPopUpMenu(FormDataA(8).DataGridView1, 0, 0, 8, NDH)
        End With
        Main.ContextMenuStrip1.Close()
    End Sub

    <Fact>
    Public Sub PushPlacesChosenRoom()
        NewData()
        PopUpAtTeacher2Period2()
        Dim Rooms As Object() = Nothing
        Answer(Sub(F)
                   Dim S = DirectCast(F, FormSelect)
                   Rooms = S.List1.Items.Cast(Of Object).ToArray()
                   S.List1.SelectedIndex = 1 : S.btnOK.PerformClick()
               End Sub, Sub(F) DirectCast(F, FormSure).mnuOk.PerformClick())
        Main.pumPush.PerformClick()
        Assert.Equal(New Object() {"1A", "1B"}, Rooms)
        Assert.Equal(2, Math.Abs(TTable(2, 1, 2)))
        Assert.Equal(0, CTable(1, 1, 2))
    End Sub

    <Fact>
    Public Sub KanMarkTakesChosenWeekdayAndPeriod()
        NewData()
        IA = 1 : IB = 2 : JA = 1 : JB = 2
        Dim Rows As Object() = Nothing
        Answer(Sub(F)
                   Dim S = DirectCast(F, FormSelect)
                   Rows = {S.List1.Items(0), S.List1.Items(13), S.List1.Items.Count}
                   S.List1.SelectedIndex = 13 : S.btnOK.PerformClick()
               End Sub)
        Main.pumSuppC5.PerformClick()
        Assert.Equal(New Object() {"自動", "火３", 71}, Rows)
        Assert.Equal(-50203, CTable(1, 1, 1))
        Assert.Equal(-50203, CTable(2, 1, 2))
    End Sub

    <Fact>
    Public Sub ClearFromLaterHourOfJoinedRoomClearsTheSpan()
        NewData()
        FormEditShow(9)
        IA = 1 : IB = 1 : JA = 1 : JB = 2
        Main.pumSuppC1.PerformClick()
        ' 1A's second hour with 1B's, as a selection that offers 解除.
        IB = 2 : JA = 2
        Dim T = TestApp.AnswerDialog()
        Main.pumSuppCCancel.PerformClick()
        T.Stop()
        Assert.Equal({0, 0}, {ETable(1, 1, 1), ETable(1, 1, 2)})
        Main.mnuUndo.PerformClick()
        Assert.Equal({1, -1}, {ETable(1, 1, 1), ETable(1, 1, 2)})
    End Sub

    <Fact>
    Public Sub TeacherRoomsWrittenAsCommaList()
        NewData()
        FormEditShow(4)
        Dim G = FormDataA(4).DataGridView1
        G.CurrentCell = G.Rows(0).Cells(6)
        G.CurrentCell.Value = "1B"
        Dim Chosen As Integer() = Nothing
        Answer(Sub(F)
                   Dim S = DirectCast(F, FormSelectRoom)
                   Chosen = S.List1.SelectedIndices.Cast(Of Integer).ToArray()
                   S.List1.SetSelected(0, True) : S.btnOK.PerformClick()
               End Sub)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(G, {New DataGridViewCellEventArgs(6, 0)})
        Assert.Equal({1}, Chosen)
        Assert.Equal("1A,1B", G.Rows(0).Cells(6).Value)
    End Sub

    <Fact>
    Public Sub AuxCountKeepsUsedRowAndClearsNewOnes()
        NewData()
        NAux = 2 : SetCourse()
        CTable(4, 1, 1) = cTantou
        CTable(5, 1, 2) = 3
        Dim Refused As Boolean
        Answer(Sub(F)
                   Dim A = DirectCast(F, FormNAux)
                   A.nudAux.Value = 1 : A.btnOK.PerformClick()
                   Refused = A.Visible And NAux = 2
                   A.nudAux.Value = 3 : A.btnOK.PerformClick()
               End Sub, CloseIt)
        Main.mnuAuxN.PerformClick()
        Assert.True(Refused)
        Assert.Equal(3, NAux)
        Assert.Equal(5, NX)
        Assert.Equal("補３", CName(5, 0))
        Assert.Equal(0, CTable(5, 1, 2))
        Assert.Equal(cTantou, CTable(4, 1, 1))
    End Sub

    <Fact>
    Public Sub OptionTurnsTable8CountsIntoMinutes()
        NewData()
        Place(1, 1, 1) : Place(2, 1, 2)
        FormEditShow(8)
        Answer(Sub(F)
                   Dim O = DirectCast(F, FormOption)
                   O.optTime.Checked = True : O.btnOK.PerformClick()
               End Sub)
        Main.mnuOption.PerformClick()
        TCountF = True
        Assert.Equal(100, FormDataA(8).DataGridView1.Rows(0).Cells(0).Value)
    End Sub

    ''' <summary>Two days of seven periods each.</summary>
    Private Shared Sub SevenPeriods()
        ND = 2
        For D = 1 To ND
            DName(D, 0) = "6/" & D : DName(D, 1) = DayName(D) : DName(D, 2) = "7" : DayHour(D) = 7
            For H = 1 To 7
                DataL(1, D, H) = (8 + H) & ":00" : DataL(2, D, H) = (8 + H) & ":50"
            Next
        Next
        SetDH() : SetCourse() : SetTime() : SetKOrder()
        SetDataAll()
    End Sub

    <Fact>
    Public Sub VerifyChecksPeriodsPastTheSixth()
        NewData() : SevenPeriods()
        Place(1, 2, 7)
        CTable(1, 2, 7) = 2 : TTable(2, 2, 7) = 1 : KNow(2) += 1
        Answer(Sub(F)
                   Dim P = DirectCast(F, FormPara)
                   P.btnInit.PerformClick()
                   P.chkHTot.Checked = True : P.cmbHTot.Text = "1"
                   P.btnOK.PerformClick()
               End Sub, CloseIt)
        Main.mnuVerifyAll.PerformClick()
        Assert.Equal(New Object() {ChrW(12288) & "教師2"}, My.MyProject.Forms.FormResult.List1.Items.Cast(Of Object).ToArray())
    End Sub

    ''' <summary>代入 of teacher 2 into room 1B in period 2, answering the refusal; returns its text.</summary>
    Private Shared Function PushRefused() As String
        Dim Msg As String = Nothing
        PopUpAtTeacher2Period2()
        Answer(Sub(F)
                   Dim S = DirectCast(F, FormSelect)
                   S.List1.SelectedIndex = 1 : S.btnOK.PerformClick()
               End Sub, Sub(F)
                            If TypeOf F IsNot FormSure Then Msg = TestApp.BoxText(F)
                            F.Close()
                        End Sub)
        Main.pumPush.PerformClick()
        Return Msg
    End Function

    <Fact>
    Public Sub PushRefusalNamesTheGroupAndMinutes()
        NewData()
        NG = 1 : GName(1, 0) = "1年" : CName(1, 2) = "1年" : CName(2, 2) = "1年" : SetGroupC()
        ' A fixed piece, which 代入 can't move to another teacher.
        CTable(1, 1, 1) = -2 : TTable(2, 1, 1) = -1 : KNow(2) = 1 : SetTime() : SetKOrder()
        Array.Clear(Para(0).CheckF, 0, NPara + 1)
        Para(0).CheckF(9) = True : Para(0).CheckV(9) = 1 : GetPara()
        Assert.Equal("1年の監督回数が 1 回を越えるため、代入できません。", PushRefused())
        Para(0).CheckF(9) = False : Para(0).CheckF(13) = True : Para(0).CheckV(13) = 50 : GetPara()
        Assert.Equal("今回の監督時間が 50 分を越えるため、代入できません。", PushRefused())
        Para(0).CheckF(13) = False : GetPara()
    End Sub
End Class
