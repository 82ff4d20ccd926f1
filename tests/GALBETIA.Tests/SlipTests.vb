''' <summary>
''' Slips mended in place: the font change replaces the data forms, and table 8 keeps the widths of
''' all its columns.
''' </summary>
Public Class SlipTests
    ''' <summary>
    ''' Loads Sample.galbetia from SysPath with MenuNo 2, then fills the data forms with SetDataAll,
    ''' so both tests start from the same data.
    ''' </summary>
    Private Shared Sub OpenSample()
        TestApp.Start()
        FileName = IO.Path.Combine(SysPath, "Sample.galbetia")
        MenuNo = 2
        LoadGALBETIA()
        SetDataAll()
    End Sub

    <Fact>
    Public Sub FontChangeReplacesTheOpenDataForms()
        OpenSample()
        FormEditShow(pDataT)
        Dim Old As FormData = FormDataA(pDataT)
        ' RefreshFormAll is private, so it is called through reflection.
        GetType(FormMain).GetMethod("RefreshFormAll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(My.MyProject.Forms.FormMain, Nothing)
        Assert.True(Old.IsDisposed)
        Assert.True(FormDataA(pDataT).Visible)
        ' Old must be disposed, and the form now in that slot must be visible and show the first
        ' teacher.
        Assert.Equal(TName(1, 0), FormDataA(pDataT).DataGridView1.Rows(0).Cells(0).Value)
    End Sub

    <Fact>
    Public Sub TableEightKeepsItsLastColumnWidth()
        OpenSample()
        DisplayTTable()
        FormEditShow(pTableT)
        With FormDataA(pTableT).DataGridView1
            Dim Last As Integer = .ColumnCount, Old As Integer = .Columns(.ColumnCount - 1).Width
            ' Zeroing the key first means the 77 read back can only come from the Close below.
            SetKeyInt("FormDataA8", "ColWidth" & Last, 0)
            .Columns(Last - 1).Width = 77
            FormDataA(pTableT).Close()
            Assert.Equal(77, GetKeyInt("FormDataA8", "ColWidth" & Last, 0))
            ' Putting back the old width and closing again leaves the saved setting as it was for
            ' later tests.
            .Columns(Last - 1).Width = Old
            FormDataA(pTableT).Close()
        End With
    End Sub
End Class
