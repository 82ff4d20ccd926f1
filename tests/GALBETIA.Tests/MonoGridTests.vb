Imports System.Reflection

''' <summary>
''' Entering data in the grids as Mono runs them: keys and clicks go through the grids' own
''' handlers (Mono's DataGridView raises the program's events and then does its own work).
''' </summary>
Public Class MonoGridTests
    Private ReadOnly FM As FormMain = My.MyProject.Forms.FormMain

    Private Sub Click(ByVal D As DataGridView, ByVal B As MouseButtons, ByVal R As Integer, ByVal C As Integer)
        Dim P = D.GetCellDisplayRectangle(C, R, False).Location + New Size(3, 3)
        Fire(D, "OnMouseDown", New MouseEventArgs(B, 1, P.X, P.Y, 0))
        Fire(D, "OnMouseUp", New MouseEventArgs(B, 1, P.X, P.Y, 0))
        Application.DoEvents()
    End Sub

    ''' <summary>Shows 教室名 holding rooms R1 and R2, its grid focused, as the 表示 menu does.</summary>
    Private Function Rooms() As FormData
        TestApp.Start()
        Array.Clear(CName, 0, CName.Length)
        NC = 2 : NAux = 0 : NX = 2 : CName(1, 0) = "R1" : CName(2, 0) = "R2"
        If FormDataA(5).LoadF Then SetData(5)
        FormEditShow(5) : Application.DoEvents()
        Return FormDataA(5)
    End Function

    <Fact>
    Public Sub EnterTypingAndDoubleClickOpenTheProgramsBoxWithTheKeyboard()
        Dim F = Rooms(), D = F.DataGridView1
        ' A click on the current cell (the first of a double-click) opens no editor of Mono's.
        Click(D, MouseButtons.Left, 2, 0) : Click(D, MouseButtons.Left, 2, 0)
        Assert.False(D.IsCurrentCellInEditMode)
        Fire(D, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 2))
        Assert.True(F.Text1.Focused)
        F.Text1.Text = "R3" : Fire(F.Text1, "OnKeyDown", New KeyEventArgs(Keys.Return))
        ' A typed key, then Enter on a filled cell.
        D.CurrentCell = D.Rows(3).Cells(0)
        Fire(D, "OnKeyPress", New KeyPressEventArgs("S"c))
        Assert.True(F.Text1.Focused) : Assert.Equal("S", F.Text1.Text)
        Fire(F.Text1, "OnKeyDown", New KeyEventArgs(Keys.Return))
        D.CurrentCell = D.Rows(0).Cells(0)
        Fire(D, "OnKeyDown", New KeyEventArgs(Keys.Return))
        Assert.True(F.Text1.Focused) : Assert.Equal("R1", F.Text1.Text)
        F.GetText() : GetData(5)
        Assert.Equal({"R1", "R2", "R3", "S"}, {CName(1, 0), CName(2, 0), CName(3, 0), CName(4, 0)})
    End Sub

    <Fact>
    Public Sub RightClickOnASelectedBlockActsOnTheBlock()
        Dim D = Rooms().DataGridView1
        SetSelectCells(D, 1, 1, 2, 1) : Click(D, MouseButtons.Right, 1, 0)
        FM.ContextMenuStrip1.Close() : FM.pumCopy.PerformClick()
        Assert.Equal("R1" & vbCrLf & "R2" & vbCrLf, My.Computer.Clipboard.GetText)
    End Sub

    <Fact>
    Public Sub AGridBroughtForwardAgainIsTheActiveOne()
        ' ActiveFormDataNo is the grid GetForm, the 編集 menu and table 8's pop-up act on.
        Rooms()
        For Each P In {6, 4, 5, 6, 4, 5}
            FormEditShow(P) : Application.DoEvents()
            Assert.Equal(P, ActiveFormDataNo)
        Next
    End Sub

    <Fact>
    Public Sub TheScreenFontReachesTheCellsAndHeaders()
        Rooms()
        Dim Size = ScreenFontSize
        Dim Refresh = Sub()
                          FM.GetType().GetMethod("SetScreenFont", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FM, Nothing)
                          FM.GetType().GetMethod("RefreshFormAll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FM, Nothing)
                      End Sub
        Try
            ScreenFontSize = 14 : Refresh()
            Dim D = FormDataA(5).DataGridView1
            Assert.Equal({14.0F, 14.0F, 14.0F}, {D.Rows(0).Cells(0).InheritedStyle.Font.Size, D.Columns(0).HeaderCell.InheritedStyle.Font.Size, D.Rows(0).HeaderCell.InheritedStyle.Font.Size})
            ' Mono draws no cell or title text that does not fit its row.
            Assert.True(D.Rows(0).Height >= D.Font.Height + 9)
            Assert.True(D.ColumnHeadersHeight >= D.Font.Height + 9)
        Finally
            ScreenFontSize = Size : Refresh()
        End Try
    End Sub
End Class
