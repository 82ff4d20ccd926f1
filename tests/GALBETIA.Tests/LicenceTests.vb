''' <summary>
''' Checks the limits of a copy that is neither registered nor in its trial period: an expired trial
''' refuses the automatic assignment, the trial edition refuses to save data after an assignment, a
''' registration the licence server refuses stores nothing, and the version check is read from a
''' local file. Each expected message box is answered through AnswerBox, set up before the menu
''' click that opens it. The tests that change registry settings or globals put them back in
''' Finally.
''' </summary>
Public Class LicenceTests
    ''' <summary>Answers the next message box with R and hands back its text (Mono keeps it in msgbox_text).</summary>
    Private Shared Function AnswerBox(ByVal R As DialogResult) As Func(Of String)
        ' The handler fills Text when the box appears, and the returned function reads it only
        ' when called, so calling it before the box has shown gives Nothing.
        Dim Text As String = Nothing
        TestApp.AnswerDialog(Sub(f)
                                 Text = TestApp.BoxText(f)
                                 f.DialogResult = R
                             End Sub)
        Return Function() Text
    End Function

    <Fact>
    Public Sub ExpiredTrialRefusesAutoAssignment()
        TestApp.Start()
        ' The old first day and the counts are kept, so that Finally can restore them.
        Dim First As String = GetSetting(ProjectSubFolder, "ID", "FirstDay", "")
        Dim X As Integer = NX, DH As Integer = NDH
        Try
            ' Dating the first day TrialDays back makes GetID treat the trial as over, as the
            ' UsableB assertion confirms.
            SaveSetting(ProjectSubFolder, "ID", "FirstDay", Today.AddDays(-TrialDays).ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture))
            GetID()
            Assert.False(UsableB)
            NX = 1 : NDH = 1 : ColD(1) = 1 : ColH(1) = 1 : CTable(1, 1, 1) = 0
            Dim Box = AnswerBox(DialogResult.OK)
            My.MyProject.Forms.FormMain.mnuTryAll.PerformClick()
            Assert.Equal("試用期間を過ぎたため、監督割の自動作成はできません。", Box())
        Finally
            SaveSetting(ProjectSubFolder, "ID", "FirstDay", First)
            GetID()
            NX = X : NDH = DH
        End Try
    End Sub

    <Fact>
    Public Sub TrialEditionRefusesToSaveAfterAssignment()
        TestApp.Start()
        Dim P As String = IO.Path.Combine(IO.Path.GetTempPath(), "licence-trial.galbetia")
        ' The file is deleted first, so that its absence at the end shows this save wrote nothing.
        IO.File.Delete(P)
        ' MakedF marks the data as assigned, which together with UsableA being False makes the
        ' save refuse.
        FileName = P : MakedF = True
        Try
            Assert.False(UsableA)
            Dim Box = AnswerBox(DialogResult.OK)
            My.MyProject.Forms.FormMain.mnuFileSave.PerformClick()
            Assert.Equal("体験版のため、監督割作成後のデータは保存できません。", Box())
            Assert.False(OkF)
            Assert.False(IO.File.Exists(P))
        Finally
            FileName = "" : MakedF = False
        End Try
    End Sub

    <Fact>
    Public Sub RefusedRegistrationStoresNothing()
        TestApp.Start()
        Dim Box As Func(Of String) = Nothing
        ' Each dialog's handler sets up the answer to the next one: the name dialog sets up the
        ' key dialog, which sets up the failure box.
        TestApp.AnswerDialog(Sub(f)
                                 TestApp.AnswerDialog(Sub(g)
                                                          Box = AnswerBox(DialogResult.OK)
                                                          g.Controls.OfType(Of TextBox)().First().Text = "KEY-0000"
                                                          g.AcceptButton.PerformClick()
                                                      End Sub)
                                 f.Controls.OfType(Of TextBox)().First().Text = "試験 太郎"
                                 f.AcceptButton.PerformClick()
                             End Sub)
        My.MyProject.Forms.FormMain.mnuHelpRegister.PerformClick()
        Assert.StartsWith("製品の登録に失敗しました。", Box())
        Assert.False(RightUserF)
        Assert.Equal("", GetSetting(ProjectSubFolder, "Product", "UserName", ""))
        Assert.Equal("", GetSetting(ProjectSubFolder, "Product", "ProductKey", ""))
        ' The register menu stays available after a failed registration.
        Assert.True(My.MyProject.Forms.FormMain.mnuHelpRegister.Available)
    End Sub

    <Fact>
    Public Sub VerUpAnnouncesNewerAndReportsSameVersion()
        TestApp.Start()
        Dim P As String = IO.Path.Combine(IO.Path.GetTempPath(), "licence-version.txt")
        ' A file URI makes VerUp read the version from the local temp file.
        SaveSetting(ProjectSubFolder, "VerUp", "Address", New Uri(P).AbsoluteUri)
        Try
            IO.File.WriteAllText(P, "99.01" & vbCrLf & "newest" & vbCrLf)
            Dim Box = AnswerBox(DialogResult.No)
            VerUp(True)
            Assert.Contains("Ver 99.01", Box())
            ' Writing the program's own version makes the two versions equal, so the message
            ' reports the copy as current.
            IO.File.WriteAllText(P, FileVer)
            Box = AnswerBox(DialogResult.OK)
            VerUp(False)
            Assert.Equal("お使いの Ver " & FileVer & " は最新版です。", Box())
        Finally
            DeleteSetting(ProjectSubFolder, "VerUp", "Address")
        End Try
    End Sub
End Class
