''' <summary>
''' Checks that settings survive closing and reopening the main window, that a missing or garbled
''' GALBETIA.dat gives defaults, and two helpers: CheckTextLeave's range clamp and UStr's
''' width-limited cut. Restart runs the caller's action between the close and the reopen, so that
''' action can reset values in memory or tamper with the file. Values asserted after Restart
''' therefore come from what Load reads back.
''' </summary>
Public Class VBAllTests
    ''' <summary>Closes the main window as the user does (FormClosed runs SaveCond) and opens it again (Load runs LoadCond).</summary>
    Private Sub Restart(ByVal BeforeStart As Action)
        TestApp.Start()
        WriteF = False
        My.MyProject.Forms.FormMain.Close()
        Application.DoEvents()
        BeforeStart()
        TestApp.Start()
    End Sub

    <Fact>
    Public Sub SettingsComeBackAfterRestart()
        TestApp.Start()
        Dim Dat As String = IO.Path.Combine(LocalAppDataPath, "GALBETIA.dat")
        TitleFontSize = 10.5
        PaperKind = "A3"
        Landscape = True
        MarginTopM = 17
        NFile = 2
        UserFileName(2) = IO.Path.Combine(LocalUserDataPath, "試験,前期.galbetia")
        Para(1).CheckV(5) = 7
        KamokuF = True
        ' Each value is set to something other than what was saved, so a pass shows it was read
        ' from the file and not left in memory.
        Restart(Sub()
                    Assert.True(IO.File.Exists(Dat))
                    TitleFontSize = 12 : PaperKind = "B4" : Landscape = False : MarginTopM = 10
                    NFile = 1 : UserFileName(2) = "" : KamokuF = False
                End Sub)
        Assert.Equal(10.5F, TitleFontSize)
        Assert.Equal("A3", PaperKind)
        Assert.True(Landscape)
        Assert.Equal(17, MarginTopM)
        Assert.Equal(2, NFile)
        Assert.Equal(IO.Path.Combine(LocalUserDataPath, "試験,前期.galbetia"), UserFileName(2))
        Assert.Equal(7, Para(1).CheckV(5))
        Assert.True(KamokuF)
        Assert.Equal("8.17", IO.File.ReadAllLines(Dat)(0))
    End Sub

    <Fact>
    Public Sub MissingOrGarbledSettingsGiveDefaults()
        For Each Garble As Boolean In {False, True}
            TestApp.Start()
            PaperKind = "A3" : MarginTopM = 17 : NFile = 2 : ToolbarF = False
            Restart(Sub()
                        Dim Dat As String = IO.Path.Combine(LocalAppDataPath, "GALBETIA.dat")
                        ' Changing one line (index 4) is enough to bring back the defaults for all
                        ' of the values checked below, just as deleting the file does.
                        If Garble Then
                            Dim L() As String = IO.File.ReadAllLines(Dat)
                            L(4) = "大きい"
                            IO.File.WriteAllLines(Dat, L)
                        Else
                            IO.File.Delete(Dat)
                        End If
                    End Sub)
            Assert.Equal("B4", PaperKind)
            Assert.Equal(10, MarginTopM)
            Assert.True(ToolbarF)
            Assert.Equal(1, NFile)
            Assert.Equal(IO.Path.Combine(SysPath, "Sample.galbetia"), UserFileName(1))
        Next
    End Sub

    <Fact>
    Public Sub CheckTextLeaveForcesRange()
        Dim C As New ComboBox
        For Each T In {"", "0", "77", "5"}
            C.Text = T
            ' Empty text and "0" become 1, the lower bound; "77" becomes 50, the upper bound; "5"
            ' is already in range and stays as it is.
            CheckTextLeave(C.Text, 1, 50, 0)
            Assert.Equal(If(T = "77", "50", If(T = "5", "5", "1")), C.Text)
        Next
    End Sub

    <Fact>
    Public Sub UStrCountsFullWidthAsTwo()
        ' Full-width characters count as two columns. 監 and 督 take 4 of the 5 columns, a takes the
        ' last one, and b is dropped. In the second case a and b take 2 of 3 columns, and 監 would
        ' need 4. Half-width ｶﾝﾄｸ counts one column each, so 番 would overflow. Nothing gives "".
        Assert.Equal("監督a", UStr("監督ab", 5))
        Assert.Equal("ab", UStr("ab監督", 3))
        Assert.Equal("ｶﾝﾄｸ", UStr("ｶﾝﾄｸ番", 5))
        Assert.Equal("", UStr(Nothing, 4))
    End Sub
End Class
