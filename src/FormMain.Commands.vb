' Handles the main window's menu and toolbar commands and holds helpers that save settings, load
' settings and refresh menus and fonts. Handlers that serve several menu items read the clicked
' item's Tag as an index and branch on it. Range commands copy the current selection IA–IB and
' JA–JB into the shared bounds PA/PB (and DA/DB) before calling PushTry or Justify, so those
' bounds must be set first. Commands that ask to save first, and OpenFile, read their go-ahead
' from the shared flag OkF. SaveCond and LoadCond must keep the same field order in the settings
' file, and SaveCond writes nothing until LoadCond has set LoadIniF.
Partial Friend Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Events"

    ''' <summary>
    ''' A Tag of 1 joins the selected block through JointC; any other Tag is passed to SuppressC as
    ''' the mode, with the same selection bounds.
    ''' </summary>
    Private Sub MenuSuppC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pumSuppC1.Click, pumSuppC2.Click, pumSuppC3.Click, pumSuppC4.Click, pumSuppC5.Click, pumSuppCCancel.Click
        Dim Index As Integer = CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag

        If Index = 1 Then
            JointC(IA, IB, JA, JB)
        Else
            SuppressC(Index, IA, IB, JA, JB)
        End If
    End Sub

    Private Sub MenuKey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKeyRight.Click, mnuKeyDown.Click, mnuKeyStop.Click
        Dim Index As Integer = CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag

        ' Uncheck the old direction's menu item and toolbar button before KeyDirection changes, or
        ' the old pair stays checked. The menu item sits at KeyDirection - 1, so KeyDirection is
        ' 1-based, and the button sits at KeyDirection + 6. For example, KeyDirection 2 maps to
        ' menu item 1 and toolbar item 8.
        CType(mnuDirection.DropDownItems.Item(KeyDirection - 1), System.Windows.Forms.ToolStripMenuItem).Checked = False
        CType(Toolbar1.Items.Item(KeyDirection + 6), System.Windows.Forms.ToolStripButton).Checked = False
        KeyDirection = Index
        CType(mnuDirection.DropDownItems.Item(KeyDirection - 1), System.Windows.Forms.ToolStripMenuItem).Checked = True
        CType(Toolbar1.Items.Item(KeyDirection + 6), System.Windows.Forms.ToolStripButton).Checked = True
    End Sub

    Private Sub MenuView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDataR.Click, mnuDataS.Click, mnuDataT.Click, mnuDataC.Click, mnuDataD.Click, mnuDataL.Click, mnuTableT.Click, mnuTableC.Click, mnuDataG.Click
        Dim Index As Integer = CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag
        ' Tags below pDataL open their edit form directly. The L data and the T and C tables
        ' rebuild their display first and then open. A Tag that matches no case does nothing.
        Select Case Index
            Case Is < pDataL
                FormEditShow(Index)
            Case pDataL
                DisplayLTable()
                FormEditShow(pDataL)
            Case pTableT
                DisplayTTable()
                FormEditShow(pTableT)
            Case pTableC
                DisplayCTable()
                FormEditShow(pTableC)
        End Select
    End Sub

    Private Sub MenuTry_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTryAll.Click, mnuTryRange.Click
        Dim Index As Integer = CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag
        Dim J As Integer

        ' Tag 1 covers rows 1 to NX and columns 1 to NDH. Tag 2 uses the current selection.
        Select Case Index
            Case 1
                PA = 1 : PB = NX
                DA = 1 : DB = NDH
            Case 2
                PA = IA : PB = IB
                DA = JA : DB = JB
        End Select

        Dim I, K, L As Integer
        Dim EndF As Integer = 0
        ' Look for any CTable cell equal to 0 in the range. Each column J is mapped through ColD
        ' and ColH to the second and third indices.
        For J = DA To DB
            K = ColD(J)
            L = ColH(J)
            For I = PA To PB
                If CTable(I, K, L) = 0 Then
                    EndF = 1
                    ' Setting J to DB and leaving the inner loop makes the outer Next step J past
                    ' DB, so both loops stop at the first zero cell.
                    J = DB
                    Exit For
                End If
            Next
        Next
        ' EndF still 0 means no zero cell was found. The message depends on whether the whole
        ' table or only the selection was searched, and the usable check below is never reached.
        If EndF = 0 Then
            If Index = 1 Then
                MsgOkI("監督の割付はすべて終了しています。")
            Else
                MsgOkI("指定した範囲に未監督教室はありません。")
            End If
            Exit Sub
        End If

        If UsableB = False Then
            MsgOkI("試用期間を過ぎたため、監督割の自動作成はできません。")
            Exit Sub
        End If

        ' QuerySaveGALBETIA leaves its answer in OkF, and False cancels the command.
        QuerySaveGALBETIA("自動作成")
        If OkF = False Then Exit Sub

        PushTry()
    End Sub

    Private Sub mnuTryReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTryReset.Click
        QuerySaveGALBETIA("初期化")
        If OkF = False Then Exit Sub

        ' Clear the assignments, then the undo state, and only then redraw every table, so the
        ' display shows the reset data.
        TryReset()
        ResetDo()
        DisplayAllTable()

        ' Mark the data as changed and as no longer built.
        WriteF = True
        MakedF = False
    End Sub

    Private Sub MenuJustify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuJustifyAll.Click, mnuJustifyRange.Click
        Dim Index As Integer = CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag

        QuerySaveGALBETIA("適正化")
        If OkF = False Then Exit Sub

        ' Only PA and PB are set here, using NT rather than the NX used by MenuTry. DA and DB keep
        ' whatever values they already had.
        Select Case Index
            Case 1
                PA = 1 : PB = NT
            Case 2
                PA = IA : PB = IB
        End Select
        ' JustifyNo and DMinCheckF choose Justify's mode. MenuVerify makes the same call with
        ' cVerify and DMinCheckF True, without the save prompt.
        JustifyNo = cJustify : DMinCheckF = False
        Justify()
    End Sub

    Private Sub MenuVerify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVerifyAll.Click, mnuVerifyRange.Click
        Dim Index As Integer = CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag
        Select Case Index
            Case 1
                PA = 1 : PB = NT
            Case 2
                PA = IA : PB = IB
        End Select
        JustifyNo = cVerify : DMinCheckF = True
        Justify()
    End Sub

    Private Sub mnuPara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPara.Click
        ' Both values are set before the modal dialog opens, so they are in place while it runs.
        KXF = True
        SubTitle = ""
        FormPara.ShowDialog()
    End Sub

    Private Sub mnuAuxN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAuxN.Click
        FormNAux.ShowDialog()
    End Sub

    Private Sub mnuFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFont.Click
        With FontDialog1
            .Font = ScreenFont
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' React only when the name or size really changed. SetScreenFont then recomputes
                ' the character metrics, and RefreshFormAll rebuilds the data forms so they use
                ' the new font.
                If ScreenFontName <> .Font.Name Or ScreenFontSize <> .Font.Size Then
                    ScreenFontName = .Font.Name
                    ScreenFontSize = .Font.Size
                    SetScreenFont()
                    RefreshFormAll()
                End If
            End If
        End With
    End Sub

    Private Sub mnuOption_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOption.Click
        FormOption.ShowDialog()
    End Sub

    Private Sub mnuToolBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolBar.Click
        If ToolbarF = True Then
            ToolbarF = False
        Else
            ToolbarF = True
        End If
        mnuToolBar.Checked = ToolbarF
        Toolbar1.Visible = ToolbarF
    End Sub

    Private Sub mnuHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp.Click
        Help.ShowHelp(Me, HelpFile, HelpNavigator.Topic)
    End Sub

    Private Sub mnuHomePage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHomePage.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/")
    End Sub

    Private Sub mnuHelpVersion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpVersion.Click
        DisplayVersion()
    End Sub

    Private Sub mnuHelpVerUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpVerUp.Click
        VerUp(False)
    End Sub

    Private Sub mnuHelpStartVerUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpStartVerUp.Click
        ' Toggle the check mark, then store the new state with SaveSetting under section "VerUp"
        ' and key "StartVerUpF".
        If mnuHelpStartVerUp.Checked = True Then
            mnuHelpStartVerUp.Checked = False
        Else
            mnuHelpStartVerUp.Checked = True
        End If
        SaveSetting(ProjectSubFolder, "VerUp", "StartVerUpF", mnuHelpStartVerUp.Checked)
    End Sub

    Private Sub mnuHelpRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpRegister.Click
        ' Registration can change the user state, so the caption and the help menu are refreshed
        ' afterwards.
        InputProduct()
        SetMainCaption()
        SetUserMenu()
    End Sub

    Private Sub mnuHelpRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpRemove.Click
        InputRemoveNo()
        SetMainCaption()
        SetUserMenu()
    End Sub

    Private Sub SetUserMenu()
        ' With ServerF set, the update and registration items are hidden. Otherwise exactly one of
        ' Register and Remove is visible, chosen by RightUserF. The Else branch never makes the
        ' update items visible again.
        If ServerF = True Then
            mnuHelpVerUp.Visible = False
            mnuHelpStartVerUp.Visible = False
            mnuHelpSepa2.Visible = False
            mnuHelpRegister.Visible = False
            mnuHelpRemove.Visible = False
        Else
            mnuHelpRegister.Visible = Not (RightUserF)
            mnuHelpRemove.Visible = RightUserF
        End If
    End Sub

#End Region

#Region "Method"

    Private Sub OpenFile()

        ' LoadGALBETIA reports success through OkF, and a failed load leaves the caption and data
        ' untouched.
        LoadGALBETIA()
        If OkF = False Then Exit Sub

        SetMainCaption()
        SetDataAll()

        ' The T table form opens only when both NT and NDH are positive.
        If NT > 0 And NDH > 0 Then
            FormEditShow(pTableT)
        End If
    End Sub

    ''' <summary>
    ''' InStr is 1-based, so Substring(0, I - 1) keeps the text before the first "(". For example,
    ''' "ABC(1)" gives I = 4 and returns "ABC". Text with no "(" is returned whole, and A is not
    ''' modified despite ByRef.
    ''' </summary>
    Private Function GetTitle(ByRef A As String) As String
        Dim I As Integer

        I = InStr(A, "(")
        If I = 0 Then
            GetTitle = A
        Else
            GetTitle = A.Substring(0, I - 1)
        End If
    End Function

    Private Sub SaveCond()
        Dim Path As String
        Path = IO.Path.Combine(LocalAppDataPath, "GALBETIA.dat")

        ' LoadCond sets LoadIniF True whether or not its read succeeded, so this skips writing
        ' only when LoadCond has not run.
        If LoadIniF = False Then Exit Sub
        Try
            swOpen(Path, False)
            ' The version string goes first, and LoadCond compares it to pick a layout. The order
            ' below must match LoadCond's branch for versions after "8.14".
            swWriteData("8.17")
            swWriteData(LocalUserDataPath)
            swWriteData(ToolbarF)
            swWriteData(ScreenFontName)
            swWriteData(ScreenFontSize)
            swWriteData(TitleFontName)
            swWriteData(TitleFontSize)
            swWriteData(PrinterFontName)
            swWriteData(PrinterFontSize)
            swWriteData(PaperKind)
            swWriteData(Landscape)
            swWriteData(MarginTopM)
            swWriteData(MarginBottomM)
            swWriteData(MarginLeftM)
            swWriteData(MarginRightM)
            swWriteData(NAux)

            swWriteData(TCountF)
            swWriteData(KomaLenF(pDataL))
            swWriteData(KomaLenF(pTableT))
            swWriteData(KomaLenF(pTableC))
            swWriteData(KomaLen(pDataL))
            swWriteData(KomaLen(pTableT))
            swWriteData(KomaLen(pTableC))
            swWriteData(NFile)
            Dim I As Integer
            For I = 1 To NFile
                swWriteData(UserFileName(I))
            Next

            ' WritePara writes its block between the file list and the four flags, the same
            ' position where ReadPara reads it.
            WritePara()

            swWriteData(KamokuF)
            swWriteData(KamokuAllF)
            swWriteData(JikokuF)
            swWriteData(JikokuAllF)

            swClose()

        Catch
            swClose()
        End Try
    End Sub

    Private Sub LoadCond()
        Dim Path As String
        Path = IO.Path.Combine(LocalAppDataPath, "GALBETIA.dat")

        Dim I, J As Integer
        Dim S As String = ""
        Try
            srOpen(Path)

            'From 7.00
            srReadData(S)
            srReadData(LocalUserDataPath)
            srReadData(ToolbarF)
            srReadData(ScreenFontName)
            srReadData(ScreenFontSize)
            srReadData(TitleFontName)
            srReadData(TitleFontSize)
            srReadData(PrinterFontName)
            srReadData(PrinterFontSize)
            srReadData(PaperKind)
            srReadData(Landscape)
            srReadData(MarginTopM)
            srReadData(MarginBottomM)
            srReadData(MarginLeftM)
            srReadData(MarginRightM)
            srReadData(NAux)

            ' Versions are compared as strings, which orders correctly while they all have the
            ' form d.dd. A file written as "8.17" takes this branch, and because "8.17" > "8.15"
            ' it also reads the four flags.
            If S > "8.14" Then

                srReadData(TCountF)
                srReadData(KomaLenF(pDataL))
                srReadData(KomaLenF(pTableT))
                srReadData(KomaLenF(pTableC))
                srReadData(KomaLen(pDataL))
                srReadData(KomaLen(pTableT))
                srReadData(KomaLen(pTableC))
                srReadData(NFile)
                For I = 1 To NFile
                    srReadData(UserFileName(I))
                Next

                ReadPara(S)

                If S > "8.15" Then
                    srReadData(KamokuF)
                    srReadData(KamokuAllF)
                    srReadData(JikokuF)
                    srReadData(JikokuAllF)
                End If


            Else

                ' Older layout: the values go into Para(0) through P. Assigning an array copies
                ' the reference, so P and Para are the same array.
                srReadData(KomaLenF(0))
                srReadData(KomaLen(pDataL))
                srReadData(KomaLen(pTableT))
                srReadData(KomaLen(pTableC))
                Dim P() As ParaType = Para
                Dim J0 As Integer = 0
                srReadData(KX)
                ' Files after 7.21 hold all twelve check entries. Earlier files hold only indices
                ' 0 to 4, 6 to 8 and 11, each group of flags stored before its group of values.
                If S > "7.21" Then
                    For J = 0 To 11
                        srReadData(P(J0).CheckF(J))
                        srReadData(P(J0).CheckV(J))
                    Next
                    srReadData(P(J0).YearAuxF)
                    srReadData(P(J0).NowAuxF)
                Else
                    For J = 0 To 4
                        srReadData(P(J0).CheckF(J))
                    Next
                    For J = 6 To 8
                        srReadData(P(J0).CheckF(J))
                    Next
                    srReadData(P(J0).CheckF(11))

                    For J = 0 To 4
                        srReadData(P(J0).CheckV(J))
                    Next
                    For J = 6 To 8
                        srReadData(P(J0).CheckV(J))
                    Next
                    srReadData(P(J0).CheckV(11))

                End If

                srReadData(NFile)
                For I = 1 To NFile
                    srReadData(UserFileName(I))
                Next

                ' Each nested check adds the fields introduced by that version, so an older file
                ' stops reading at its own set.
                If S > "8.08" Then
                    srReadData(P(J0).GroupF)
                    If S > "8.10" Then
                        srReadData(KomaLenF(pDataL))
                        srReadData(KomaLenF(pTableT))
                        srReadData(KomaLenF(pTableC))
                        If S >= "8.12" Then
                            srReadData(P(J0).TRoomF)
                            srReadData(P(J0).TRoomP)
                            If S >= "8.14" Then
                                srReadData(P(J0).YearTimeF)
                                srReadData(P(J0).YearTime)
                                srReadData(P(J0).NowTimeF)
                                srReadData(P(J0).NowTime)
                                srReadData(TCountF)
                            End If
                        End If
                    End If
                End If
            End If


            srClose()
        Catch
            srClose()
            SetIni()
        End Try
        ' Set even after a failure, so SaveCond will later write a complete file.
        LoadIniF = True

        ' GetPara runs in both paths, after the parameters have been read or reset.
        GetPara()
    End Sub

    Private Sub SetIni()
        ToolbarF = True
        ScreenFontName = "ＭＳ ゴシック"
        ScreenFontSize = 9
        TitleFontName = "ＭＳ ゴシック"
        TitleFontSize = 12
        PrinterFontName = "ＭＳ 明朝"
        PrinterFontSize = 9
        PaperKind = "B4"
        Landscape = False
        MarginTopM = 10
        MarginBottomM = 10
        MarginLeftM = 10
        MarginRightM = 10
        NAux = 2

        KomaLen(pDataL) = 8
        KomaLen(pTableT) = 4
        KomaLen(pTableC) = 8

        IniPara()

        ' By default the recent-file list holds a single entry, Sample.galbetia under SysPath.
        NFile = 1
        UserFileName(1) = IO.Path.Combine(SysPath, "Sample.galbetia")
    End Sub

    Public Sub SetMenuFile()
        Dim I As Integer
        Dim FP As String
        Dim MC As System.Windows.Forms.ToolStripItem

        If NFile > 0 Then
            For I = 1 To NFile
                MC = MenuFile.DropDownItems.Item(9 + I)
                FP = UserFileName(I)
                ' Str puts a leading space before positive numbers, and Mid drops it. For I = 3
                ' this gives "&3 Sample.galbetia".
                MC.Text = "&" & Mid(Str(I), 2) & " " & IO.Path.GetFileName(FP)
                MC.ToolTipText = FP
                MC.Visible = True
            Next I
            mnuFileSepa5.Visible = True
        End If
    End Sub

    Public Sub SetMenuDo()
        Dim I As Integer

        ' A positive DoMenu entry at DoIndex marks an undoable action, and WA of it supplies the
        ' menu label suffix.
        I = DoMenu(DoIndex)
        If I > 0 Then
            mnuUndo.Text = "元に戻す(&U)" & WA(I)
            mnuUndo.Enabled = True
            tsbUndo.Enabled = True
        Else
            mnuUndo.Text = "元に戻す(&U)"
            mnuUndo.Enabled = False
            tsbUndo.Enabled = False
        End If

        I = DoIndex + 1
        ' The undo slots form a ring of DoMax + 1 entries, so the slot after DoMax is 0. For
        ' example, with DoMax 20 and DoIndex 20, slot 0 is checked. A negative entry there means a
        ' redo is available, labelled by WA of its negation.
        If I > DoMax Then I = 0
        I = DoMenu(I)
        If I < 0 Then
            mnuRedo.Text = "繰り返す(&R)" & WA(-I)
            mnuRedo.Enabled = True
            tsbRedo.Enabled = True
        Else
            mnuRedo.Text = "繰り返す(&R)"
            mnuRedo.Enabled = False
            tsbRedo.Enabled = False
        End If
    End Sub

    Private Sub SetScreenFont()
        ' If the font cannot be created, the exception is swallowed and the previous ScreenFont
        ' stays in use for the metrics below.
        Try
            ScreenFont = New System.Drawing.Font(ScreenFontName, ScreenFontSize)
        Catch ex As Exception

        End Try
        ' The row height is the font height plus 5 pixels.
        CharHeight = ScreenFont.Height + 5
        Dim G As System.Drawing.Graphics = Me.CreateGraphics()
        ' Subtracting the width of "A" from that of "AA" cancels MeasureString's fixed padding and
        ' leaves the advance of one character.
        CharWidth = G.MeasureString("AA", ScreenFont).Width - G.MeasureString("A", ScreenFont).Width
        G.Dispose()
    End Sub

    Private Sub RefreshFormAll()
        Dim FormNo, I As Integer

        ' Each loaded data form is closed, disposed and replaced by a new one with the same
        ' FormNo, so it is built with the current font. It is shown again only if it was visible,
        ' and slots that were never loaded are left alone.
        For FormNo = 1 To NFormData
            With FormDataA(FormNo)
                If .LoadF = True Then
                    If .Visible = True Then
                        .Close()
                        .Dispose()
                        FormDataA(FormNo) = New FormData
                        FormDataA(FormNo).FormNo = FormNo
                        FormDataA(FormNo).Show()
                    Else
                        .Close()
                        .Dispose()
                        FormDataA(FormNo) = New FormData
                        FormDataA(FormNo).FormNo = FormNo
                    End If
                End If

            End With
        Next
    End Sub

#End Region

End Class
