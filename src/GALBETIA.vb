' Keeps the assignment of C blocks to T rows in the mirrored tables CTable and TTable, with ETable
' giving each block's span, and provides search, repair, edit, undo and file routines over them.
' Push and PullUp change both tables together with the per-T counters and the TP order that the
' search walks. ExeS, ExeB and Search1 run a depth-first search over the shared RC/RT/RD/RH/RP
' record stack: UpAll displaces a T's unfixed blocks, each displaced block must then be placed
' again, and BackAll backtracks. PushTry, Justify, MoveT and DownT drive that search with
' CheckDown as the rule test, and every edit records a comma-separated string that UnDoM and ReDoM
' replay.
Option Strict Off
Option Explicit On

Module GALBETIA
	
	''' <summary>
	''' Search state shared by ExeS, ExeB, Search1, BackAll and their helpers. KP is the top of the
	''' RC/RT/RD/RH/RP record stack and KQ the record whose block is being placed. KS is the lowest
	''' KQ that backtracking may fall back to, and KM is the stack limit. KR receives the record
	''' that BackAll reopened (Search1 also sets it), and KN is the highest placement record, read
	''' by MakeSure. PX is the result code: 0 for success, a CheckDown code or 14 for failure, 20
	''' when more blocks are pending, negative after a cancel.
	''' </summary>
	Dim KS, KQ, KM, PX, KP, KR, KN As Integer
	''' <summary>
	''' NTry and NOk count attempts and successes for PushTry and PasteTable. In Justify, UA counts
	''' the breaches JustExe handles for one T and UB the ones it resolves. DisplayResult adds those
	''' two into NJust and NOk.
	''' </summary>
	Dim NOk, NJust, NTry, UA, SW, UB As Integer
	''' <summary>
	''' VA and VB are the progress labels that ExeS and ExeDown pass to DispExeNo and DispKP.
	''' </summary>
	Dim VA, VB As String
	
	''' <summary>
	''' These record where the last CheckDown failure happened, for GetError. EC, ET and EG hold the
	''' C, T and group, and EX and EY hold the day and hour. Each one is meaningful only after a
	''' failure code that sets it.
	''' </summary>
	Dim EX, EG, EC, ET, EY As Integer
	
	''' <summary>
	''' MFormOrder is the highest slot of FormOrder and FormF. SetErr also uses it as its cap on
	''' listed messages.
	''' </summary>
	Const MFormOrder As Integer = 11
	
	''' <summary>
	''' Form numbers in most-recently-used order, kept by SetFormOrder. Slot 0 is never moved.
	''' </summary>
	Dim FormOrder() As Integer = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11}
	''' <summary>
	''' Marks the forms that AllEnabledOff found open, so that AllEnabledOn re-enables the same set.
	''' </summary>
	Dim FormF(MFormOrder) As Boolean
	
	''' <summary>
	''' Bulk assignment over the selected columns DA..DB and the C range PA..PB. Each free block top
	''' gets its own ExeS search: CTable must be 0 and ETable not negative, so the continuation
	''' hours of a joined block are skipped. Both dialogs must be confirmed first; if OkF is false
	''' after either one, the method returns before anything changes.
	''' </summary>
	Public Sub PushTry()
		
		Dim j As Integer
		Dim WS As String = ""
		Dim k, D, H, i, HA, HB, DS, DE, HS, HE, DN, HN, n, m As Integer


        FormAssignPause.ShowDialog()

		If OkF = False Then Exit Sub

        KXF = True
        SubTitle = "自動割付"


        FormPara.ShowDialog()

		If OkF = False Then Exit Sub


        ResetDo()


        ' Rebuilds TP in ascending KAfter order with ties in random order, so ExeB tries the
        ' least-loaded T first in every search of this run.
        SetKOrder()
		
		NTry = 0
		NOk = 0

        FormUpKoma.Close()
        FormResult.Close()


        FormExe.Text = "自動割付"
        FormExe.Show()
		
		' KS = 1 lets ExeB backtrack all the way down to the record above the starting block.
		' ExeDown raises KS for its own search, so it is reset here.
		KS = 1
		VA = ""
		
        For n = DA To DB
            D = ColD(n)
            H = ColH(n)
            For j = PA To PB
                ' Here j is the C and n the column index. A cell with ETable below 0 is a later
                ' hour of a joined block, and that block is reached through its top column
                ' instead.
                If CTable(j, D, H) = 0 And ETable(j, D, H) >= 0 Then
                    FormExe.DisplayKomaTry(j, D, H)


                    ' ExeS only stores its T argument in RT(0). The search chooses each T itself
                    ' from TP.
                    ExeS(j, k, D, H)


                    NTry = NTry + 1


                    ' PX 0 means this block and every block displaced for it have been placed. Any
                    ' other value leaves the tables as they were before the call, because ExeB
                    ' rolls back with BackAll or BackD.
                    If PX = 0 Then
                        NOk = NOk + 1
                    Else

                        ' Failed blocks are listed in FormUpKoma. ExeB returns the negated cancel
                        ' value, so -1 stops the whole run at once.
                        If FormUpKoma.LoadF = False Then FormUpKoma.Show()
                        FormUpKoma.SetData1(j, D, H)

                        If PX = -1 Then
                            WS = "中止します。"
                            GoTo pp
                        End If

                        ' PassP comes from the failure handling: 1 skips the remaining C of this
                        ' column and 2 ends the run.
                        Select Case PassP
                            Case 1
                                Exit For
                            Case 2
                                GoTo pp
                        End Select

                    End If

                End If
            Next 
        Next 

        WS = "終了しました。"

' The finished path and the aborted path meet here, and WS holds the message chosen on the way in.
pp:
		FormExe.Close()

		Edit.DisplayAllTable()

        ' Mid(Str(n), 2) strips the leading space that Str puts before a non-negative number. For
        ' example, 12 successes out of 15 tries read "12/15".
        WS = Join(New String() {WS, vbCrLf & "代入率は ", Mid(Str(NOk), 2) & "/" & Mid(Str(NTry), 2) & " コマでした。" & vbCrLf & GetExeTime()}, "")
        MsgOkI(WS)

        ' MakedF is checked by SaveGALBETIA, which refuses to save after an assignment when
        ' UsableA is false.
        WriteF = True
        MakedF = True
		
	End Sub
	
	''' <summary>
	''' Runs JustExe for each T in PA..PB in one of two modes chosen by JustifyNo. cJustify moves
	''' blocks that break a rule and reports how many were resolved. cVerify changes no tables and
	''' only colours the offending cells in the T grid. Just1 and DisplayResult both branch on
	''' JustifyNo, so it must hold the mode before the loop starts.
	''' </summary>
	Public Sub Justify()
		
		NJust = 0
		NOk = 0
		
		Dim j As Integer
		Dim WS As String
		Dim k, D, H, i, HA, HB, DS, DE, HS, HE, DN, HN, n, m As Integer

        Select Case JustifyNo
            Case cJustify
                KXF = True
                SubTitle = "適正化"

                FormPara.ShowDialog()

                If OkF = False Then Exit Sub

                ResetDo()


                FormExe.Text = "適正化"
                FormExe.Show()
                ' NChecked counts the T rows added to FormResult. Resetting it makes DisplayResult
                ' start a fresh list.
                NChecked = 0

                FormResult.Visible = False

            Case cVerify
                KXF = False
                SubTitle = "条件確認"


                FormPara.ShowDialog()

                If OkF = False Then Exit Sub

                NChecked = 0

                FormResult.Visible = False

                ' The T grid must be loaded so that Just1 can colour its cells. It stays hidden
                ' while marking and is shown again after the loop.
                If FormDataA(pTableT).LoadF = False Then FormDataA(pTableT).Show()
                FormDataA(pTableT).Visible = False

                DisplayTTable()

        End Select

		FormExe.Label1.Text = "実行中の教師"
		
		KS = 1
		VA = ""
		
        For n = PA To PB
            FormExe.Label2.Text = UInt(n, 3) & ". " & TName(n, jtName)

            JustExe(n)

            ' PX -1 means a cancel reached Just1, which threw out of JustExe. The remaining T rows
            ' are skipped.
            If PX = -1 Then Exit For
        Next n

        FormExe.Close()

        Select Case JustifyNo
            Case cJustify
                Edit.DisplayAllTable()

                If PX = -1 Then WS = "中止します。" Else WS = "終了しました。"

                WS = WS & vbCr
                ' When NJust is 0, no T had a breach that a Just routine counted.
                If NJust = 0 Then
                    If PX = -1 Then WS = WS & "ここまでは"
                    WS = WS & "すべて条件に合っていました。"
                Else
                    If PX = -1 Then WS = WS & "ここまでの"
                    WS = Join(New String() {WS, "解消率は ", Mid(Str(NOk), 2) & "/" & Mid(Str(NJust), 2) & " コマでした。"}, "")
                End If
                MsgOkI(WS & vbCrLf & GetExeTime())

                ' ReDrawMark switches JustifyNo to cMarking and re-runs JustExe for each listed T,
                ' so the cells still in breach after the moves get coloured. DisplayResult returns
                ' early in that mode, so the list is not duplicated.
                If NChecked > 0 Then
                    ReDrawMark()
                End If

                WriteF = True
                MakedF = True

            Case cVerify

                FormDataA(pTableT).Visible = True

                ' FormResult is visible only if DisplayResult reported at least one T in breach.
                If FormResult.Visible = True Then
                    FormResult.List1.SelectedIndex = 0
                    FormResult.Activate()
                Else
                    MsgOkI("すべて条件に合っていました。")
                End If

        End Select
		
	End Sub
	
	''' <summary>
	''' Formats the span between SDateTime and EDateTime, listing days, hours, minutes and seconds
	''' and skipping any part that is zero. For example, 1 hour 0 minutes 5 seconds shows only the
	''' hour and second parts. A span under one second falls back to zero seconds.
	''' </summary>
	Private Function GetExeTime() As String
		
		Dim DS As Long
		Dim HS, MS, SS As Integer
		
		With EDateTime.Subtract(SDateTime)
            DS = .Days
            HS = .Hours
            MS = .Minutes
            SS = .Seconds
        End With

		GetExeTime = ""
		
		If DS > 0 Then GetExeTime = GetExeTime & DS & "日"
		If HS > 0 Then GetExeTime = GetExeTime & HS & "時間"
		If MS > 0 Then GetExeTime = GetExeTime & MS & "分"
		If SS > 0 Then GetExeTime = GetExeTime & SS & "秒"
		
		If Len(GetExeTime) = 0 Then GetExeTime = "0秒"
		
		GetExeTime = "(所要時間：" & GetExeTime & ")"
		
	End Function
	
	''' <summary>
	''' Returns 1 when hour H of T counts as busy: any placed or fixed C (every value above -30000)
	''' or the cJugyou mark. Returns 0 for empty cells and all other marks. Case 0 is tested first,
	''' so an empty cell never reaches the range test.
	''' </summary>
	Private Function GetV1(ByVal T As Integer, ByVal D As Integer, ByVal H As Integer) As Integer
        Select Case TTable(T, D, H)
            Case 0
                GetV1 = 0
            Case Is > -30000
                GetV1 = 1
            Case cJugyou
                GetV1 = 1
            Case Else
                GetV1 = 0
        End Select

    End Function
	
	''' <summary>
	''' Returns 0 when the block of C starting at H (span ETable(C,D,H)+1) may go to T; otherwise it
	''' returns the code of the first rule that fails, in the order written. Callers pass H as the
	''' block top. Apart from a short-lived mark that is removed before return, the tables are left
	''' unchanged. GetError turns the codes into messages.
	''' </summary>
	Private Function CheckDown(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer) As Integer
		
		Dim VC, ES, VD, i, j, k, Cn, VE, SD, EW, SS, EV As Integer


        ES = ETable(C, D, H)

        ' Every hour of the block must be empty in both tables. Later steps rely on this, in
        ' particular the DContN test, which writes 0 back.
        For i = H To H + ES

            If CTable(C, D, i) <> 0 Then
                CheckDown = 1
                EC = C
                EX = D
                EY = i
                Exit Function
            ElseIf TTable(T, D, i) <> 0 Then
                CheckDown = 2
                ET = T
                EX = D
                EY = i
                Exit Function
            End If
        Next 

        With Para(TPara(T))

            ' For count limits, the new block adds ES+1 hours, but a C above NC adds nothing
            ' unless the aux flag is on; with the flag on, KAux(T) also joins the total. Example:
            ' YearN 10, KAfter 8, a 2-hour C up to NC gives 8+2=10, which passes, while a 3-hour
            ' block fails with code 11.
            If .YearNF Then
                If .YearAuxF = False Then
                    If C <= NC Then VD = ES + 1 Else VD = 0
                Else
                    VD = KAux(T) + ES + 1
                End If
                If KAfter(T) + VD > .YearN Then
                    CheckDown = 11
                    Exit Function
                End If
            End If

            If .NowNF Then
                If .NowAuxF = False Then
                    If C <= NC Then VD = ES + 1 Else VD = 0
                Else
                    VD = KAux(T) + ES + 1
                End If
                If KNow(T) + VD > .NowN Then
                    CheckDown = 12
                    Exit Function
                End If
            End If


            ' Minute limits add TimeL over the block's hours, using the time group of C's course.
            If .YearTimeF Then
                VD = GetKomaTime(CourseC(C), D, H, H + ES)
                If TimeAfter(T) + VD > .YearTime Then
                    CheckDown = 21
                    Exit Function
                End If
            End If

            If .NowTimeF Then
                VD = GetKomaTime(CourseC(C), D, H, H + ES)
                If TimeNow(T) + VD > .NowTime Then
                    CheckDown = 22
                    Exit Function
                End If
            End If

            ' A T with nothing on day D is never refused here, so a lone block may be longer than
            ' DTot. Otherwise the busy hours plus the new ES+1 must not exceed DTot. Example: DTot
            ' 3 with 2 busy hours allows only a one-hour block, because 2+0 < 3.
            If .DTotF Then
                VD = GetTDTot(T, D)
                If VD > 0 And VD + ES >= .DTot Then
                    CheckDown = 3
                    Exit Function
                End If
            End If

            ' VC is the length of the busy run the block would join: the block itself plus the
            ' unbroken busy hours just before H and just after its last hour. Example: hours 1 and
            ' 2 busy, block at hour 3, hour 4 free gives VC = 3.
            If .TDContGF Then
                VC = ES + 1
                For j = H - 1 To 1 Step -1
                    If GetV1(T, D, j) = 0 Then Exit For
                    VC = VC + 1
                Next 
                For j = H + ES + 1 To DayHour(D)
                    If GetV1(T, D, j) = 0 Then Exit For
                    VC = VC + 1
                Next 

                If .DContF Then
                    ' A block that touches nothing (VC = ES+1) is never refused by this rule, even
                    ' when it is longer than DCont.
                    If VC > ES + 1 And VC > .DCont Then
                        CheckDown = 4
                        Exit Function
                    End If
                End If

                If .DContNF Then
                    If VC > 1 Then

                        ' The block is written as 9999 so that GetTDContN counts it as busy, and
                        ' then the cells go back to 0. The first loop has already proved that they
                        ' were 0.
                        For j = H To H + ES
                            TTable(T, D, j) = 9999
                        Next 


                        VC = GetTDContN(T)


                        For j = H To H + ES
                            TTable(T, D, j) = 0
                        Next 


                        If VC > .DContN Then
                            CheckDown = 13
                            Exit Function
                        End If
                    End If
                End If

            End If

            ' At each hour of the block, T's busy count over all days must still be below HTot
            ' before the block is added. EY names the failing hour.
            If .HTotF Then
                For j = H To H + ES
                    If GetTPTot(T, j) >= .HTot Then
                        CheckDown = 5
                        EY = j
                        Exit Function
                    End If
                Next 
            End If

            ' This counts the same hour on neighbouring days. Example: hour 2 busy on days 1 and 3
            ' and the block going on day 2 gives VC 3.
            If .HContF Then
                For j = H To H + ES
                    VC = 1
                    For k = D - 1 To 1 Step -1
                        If GetV1(T, k, j) = 0 Then Exit For
                        VC = VC + 1
                    Next 
                    For k = D + 1 To ND
                        If GetV1(T, k, j) = 0 Then Exit For
                        VC = VC + 1
                    Next 

                    If VC > .HCont Then
                        CheckDown = 6
                        EY = j
                        Exit Function
                    End If
                Next 
            End If

            ' RoomN and GroupN count blocks, not hours. The +1 stands for the block being added.
            If .RoomNF Then
                If GetSameCN(T, C) + 1 > .RoomN Then
                    CheckDown = 7
                    EC = C
                    Exit Function
                End If
            End If

            If .GroupNF Then
                k = GroupC(C)
                If k > 0 Then
                    If GetSameGN(T, k) + 1 > .GroupN Then
                        CheckDown = 16
                        EG = k
                        Exit Function
                    End If
                End If
            End If

            ' GroupP 0 requires C and T to be in the same group, and any other GroupP forbids it.
            ' If either side has no group (0), the rule is skipped.
            If .GroupF Then
                If GroupC(C) > 0 And GroupT(T) > 0 Then
                    If .GroupP = 0 Then
                        If GroupC(C) <> GroupT(T) Then
                            CheckDown = 17
                            Exit Function
                        End If
                    Else
                        If GroupC(C) = GroupT(T) Then
                            CheckDown = 20
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' Only C up to NC are tested. With TRoomP 0, a T that has a list (TRoomF(T,0)) may
            ' take only listed C; otherwise any listed C is refused. SetTRoom sets TRoomF(T,0)
            ' whenever it sets an entry, so the second branch needs no separate list test.
            If .TRoomF Then
                If C <= NC Then
                    If .TRoomP = 0 Then
                        If TRoomF(T, 0) And TRoomF(T, C) = False Then
                            CheckDown = 18
                            Exit Function
                        End If
                    Else
                        If TRoomF(T, C) Then
                            CheckDown = 19
                            Exit Function
                        End If
                    End If
                End If
            End If

            If .AuxNF Then
                If C > NC Then
                    If GetAuxN(T) + 1 > .AuxN Then
                        CheckDown = 15
                        Exit Function
                    End If
                End If
            End If

            ' Each other busy hour of the day is widened by a gap VE and tested for overlap with
            ' the block: SD < EV+VE and SS < EW+VE. Example: block 600–650, other hour 660–710 and
            ' a gap of 10 gives 660 < 660, which is false, so there is no clash. A gap of 11 would
            ' give code 9.
            If .TimeDF Then
                SD = TimeS(CourseC(C), D, H)
                EW = TimeE(CourseC(C), D, H + ES)
                For i = 1 To DayHour(D)
                    If i < H Or H + ES < i Then

                        Cn = TTable(T, D, i)
                        If Cn <> 0 Then
                            ' Chooses the time group k and gap VE for the value in the cell. A C
                            ' uses its course group and TimeD. Marks use group 0: cJugyou is
                            ' always gapped, cTantou and values from -30010 down are gapped only
                            ' when TimeTantouF is set, and the other marks above -30010 get no
                            ' gap.
                            Select Case Cn
                                Case Is > -30000
                                    k = CourseC(Math.Abs(Cn))
                                    VE = .TimeD
                                Case cTantou
                                    k = 0
                                    If .TimeTantouF Then
                                        VE = .TimeD
                                    Else
                                        VE = 0
                                    End If
                                Case cJugyou
                                    k = 0
                                    VE = .TimeD
                                Case Is > -30010
                                    k = 0
                                    VE = 0
                                Case Else
                                    ' Values from -30010 down are stored as -30000-(k+10) by
                                    ' SuppressT and PasteTableT1, so this recovers k as a time
                                    ' group. For example, -30013 gives 3.
                                    k = 0 - Cn + -30000 - 10
                                    If .TimeTantouF Then
                                        VE = .TimeD
                                    Else
                                        VE = 0
                                    End If
                            End Select
                            SS = TimeS(k, D, i)
                            EV = TimeE(k, D, i)
                            If SD < EV + VE And SS < EW + VE Then

                                CheckDown = 9
                                Exit Function

                            End If

                        End If

                    End If
                Next 
            End If

        End With

        CheckDown = 0

    End Function
	
	''' <summary>
	''' Counts T's busy hours on day D one hour at a time, so a 2-hour block counts 2.
	''' </summary>
	Private Function GetTDTot(ByVal T As Integer, ByVal D As Integer) As Integer
		Dim H As Integer
		
		GetTDTot = 0
		For H = 1 To DayHour(D)
            GetTDTot = GetTDTot + GetV1(T, D, H)
        Next 

    End Function
	
	''' <summary>
	''' Counts T's busy cells at hour H across all days.
	''' </summary>
	Private Function GetTPTot(ByVal T As Integer, ByVal H As Integer) As Integer
		Dim D As Integer
		
		GetTPTot = 0
		For D = 1 To ND
			GetTPTot = GetTPTot + GetV1(T, D, H)
		Next 
	End Function
	
	''' <summary>
	''' Counts, over all days, the busy hours that directly follow another busy hour; VC carries 1
	''' when the previous hour was busy. Example: busy hours 1, 2, 3 and 5 in one day add 0+1+1+0 =
	''' 2.
	''' </summary>
	Private Function GetTDContN(ByVal T As Integer) As Integer
		
		Dim D, H, VC As Integer
		
		GetTDContN = 0
		For D = 1 To ND
			VC = 0
			For H = 1 To DayHour(D)
				If GetV1(T, D, H) > 0 Then
					GetTDContN = GetTDContN + VC
					VC = 1
				Else
					VC = 0
				End If
			Next H
		Next D
		
	End Function
	
	
	''' <summary>
	''' Counts the blocks of C on T, matching placed and fixed values through Math.Abs. Adding
	''' ETable to the loop variable jumps past the rest of the block, so each block counts once. The
	''' first hour found in a block is its top, so ETable there is the span.
	''' </summary>
	Private Function GetSameCN(ByVal T As Integer, ByVal C As Integer) As Integer
		
		Dim D, H As Integer
		
		GetSameCN = 0
		For D = 1 To ND
			For H = 1 To DayHour(D)
                If C = Math.Abs(TTable(T, D, H)) Then
                    GetSameCN = GetSameCN + 1
                    H = H + ETable(C, D, H)
                End If
            Next 
        Next 

    End Function
	
	''' <summary>
	''' Counts T's blocks whose C (only 1..NC) belongs to group G, skipping each block's later hours
	''' as GetSameCN does.
	''' </summary>
	Private Function GetSameGN(ByVal T As Integer, ByVal G As Integer) As Integer
		
		Dim D, H, CC As Integer
		
		GetSameGN = 0
		For D = 1 To ND
			For H = 1 To DayHour(D)
                CC = Math.Abs(TTable(T, D, H))
                If CC > 0 And CC <= NC Then
                    If G = GroupC(CC) Then GetSameGN = GetSameGN + 1
                    H = H + ETable(CC, D, H)
                End If
            Next 
        Next 
		
	End Function
	
	''' <summary>
	''' Counts T's blocks of C from NC+1 to NX, one per block.
	''' </summary>
	Private Function GetAuxN(ByVal T As Integer) As Integer
		
		Dim D, H, CC As Integer
		
		GetAuxN = 0
		For D = 1 To ND
            For H = 1 To DayHour(D)
                CC = Math.Abs(TTable(T, D, H))
                If CC > NC And CC <= NX Then
                    GetAuxN = GetAuxN + 1
                    H = H + ETable(CC, D, H)
                End If
            Next 
        Next 
		
	End Function
	
	Public Sub PushDown(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
		
		Push(C, T, D, H, 1)
		
	End Sub
	
	''' <summary>
	''' The negative values written by PushFix mark the block as fixed. UpAll pulls only positive
	''' values, so a block placed during a search cannot be displaced again until Search1 unfixes
	''' it.
	''' </summary>
	Private Sub PushFix(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
		
		Push(C, T, D, H, -1)
		
	End Sub
	
	''' <summary>
	''' Writes M*T into CTable and M*C into TTable for every hour of the block and updates the
	''' counters. H must be the block top, because ETable(C,D,H) is read as the span. Only C up to
	''' NC add to KNow, KAfter and the minute totals; any other C adds to KAux.
	''' </summary>
	Private Sub Push(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer, ByVal M As Integer)
		
		Dim VB, i, j, VD, VH As Integer
		
		VB = ETable(C, D, H) + 1
		
		For i = H To H + ETable(C, D, H)
			CTable(C, D, i) = M * T
			TTable(T, D, i) = M * C
		Next 
		
		If C <= NC Then
			
			KNow(T) = KNow(T) + VB
			KAfter(T) = KAfter(T) + VB
			
			' TP lists T rows in ascending KAfter, and TQ is its inverse, so TP(TQ(T)) = T. Once
			' T's count grows, it bubbles toward the end until the next T has at least as many.
			' The TQ entries are swapped first because they are found through TP values that are
			' about to move. Ties stop the bubbling.
			For i = TQ(T) To NT - 1
				If KAfter(TP(i)) > KAfter(TP(i + 1)) Then
					Swap(TQ(TP(i)), TQ(TP(i + 1)))
					Swap(TP(i), TP(i + 1))
				Else
					Exit For
				End If
			Next 
			
			VD = GetKomaTime(CourseC(C), D, H, H + ETable(C, D, H))
			
			TimeNow(T) = TimeNow(T) + VD
			TimeAfter(T) = TimeAfter(T) + VD
			
		Else
			
			KAux(T) = KAux(T) + VB
			
		End If
		
	End Sub
	
	''' <summary>
	''' Adds TimeL minutes for hours H1..H2 of day D in time group G. An hour without valid times
	''' adds 0.
	''' </summary>
	Private Function GetKomaTime(ByVal G As Integer, ByVal D As Integer, ByVal H1 As Integer, ByVal H2 As Integer) As Integer
		
		Dim kk, i As Integer
		
		GetKomaTime = 0
		For i = H1 To H2
			GetKomaTime = GetKomaTime + TimeL(G, D, i)
		Next 
		
	End Function
	
	''' <summary>
	''' Negating turns a fixed placement made by PushFix back into a normal one, in both tables.
	''' </summary>
	Private Sub UnFix(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
		
		Dim VB, i As Integer
		
		VB = ETable(C, D, H)
		For i = H To H + VB
			CTable(C, D, i) = -CTable(C, D, i)
			TTable(T, D, i) = -TTable(T, D, i)
		Next 
		
	End Sub
	
	''' <summary>
	''' ETable holds the span at a block top and -1, -2, ... on the following hours, so adding a
	''' negative entry steps back to the top. For example, ETable -2 at hour 5 gives 3. A
	''' non-negative entry is already a top or a single hour.
	''' </summary>
	Private Function FindTop(ByVal C As Integer, ByVal D As Integer, ByVal H As Integer) As Integer
		
		Dim VB As Integer
		
		VB = ETable(C, D, H)
		If VB < 0 Then
			FindTop = H + VB
		Else
			FindTop = H
		End If
		
	End Function
	
	''' <summary>
	''' Reverses Push for a block starting at its top H. It clears both tables and lowers the
	''' counters, then bubbles T toward the front of TP so that the order stays ascending by KAfter.
	''' </summary>
	Private Sub PullUp(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
		
		Dim VB, i, j, VD, VH As Integer
		Dim BuT As String
		
		VB = ETable(C, D, H) + 1
		
		For i = H To H + ETable(C, D, H)
			CTable(C, D, i) = 0
			TTable(T, D, i) = 0
		Next 
		
	
		If C <= NC Then
			
			KNow(T) = KNow(T) - VB
			KAfter(T) = KAfter(T) - VB
			
			For i = TQ(T) To 2 Step -1
				If KAfter(TP(i)) < KAfter(TP(i - 1)) Then
					Swap(TQ(TP(i)), TQ(TP(i - 1)))
					Swap(TP(i), TP(i - 1))
				Else
					Exit For
				End If
			Next 
			
			VD = GetKomaTime(CourseC(C), D, H, H + ETable(C, D, H))
			
			TimeNow(T) = TimeNow(T) - VD
			TimeAfter(T) = TimeAfter(T) - VD
			
		Else
			
			KAux(T) = KAux(T) - VB
			
		End If
		
	End Sub
	
	''' <summary>
	''' Pulls every unfixed block of T onto the stack as a pending record (RP -2), then checks
	''' whether C now fits on T. If the stack reaches KM, PX becomes 14; if the check fails, PX
	''' holds its code. In both cases BackD puts the pulled blocks back. Fixed blocks, both the
	''' user's and those placed earlier in this search, are negative and stay where they are.
	''' </summary>
	Private Sub UpAll(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
		
		Dim VC, D1, H1, Cn As Integer
		
		VC = ETable(C, D, H)
		For D1 = 1 To ND
			For H1 = 1 To DayHour(D1)
				
				Cn = TTable(T, D1, H1)
				
				If Cn > 0 Then
					If KP >= KM Then
						BackD()
						PX = 14
						Exit Sub
					End If
					' Up1 pulls from the block top, so the block's later hours then read 0 and are
					' not pulled a second time.
					Up1(Cn, T, D1, H1)
				End If
            Next 
        Next 

        PX = CheckDown(C, T, D, H)
		If PX > 0 Then BackD()
		
	End Sub
	
	''' <summary>
	''' RP -2 marks a pending record: a displaced block that the search must place again somewhere.
	''' </summary>
	Private Sub Up1(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
		
		H = FindTop(C, D, H)
		
		PullUp(C, T, D, H)
		
		KP = KP + 1
		RC(KP) = C
		RT(KP) = T
		RD(KP) = D
		RH(KP) = H
		RP(KP) = -2
		
	End Sub
	
	''' <summary>
	''' Puts pending records back from the top of the stack down to the first record that is not
	''' pending, undoing the pulls of one UpAll. Record 0 is also pending at the start of a search,
	''' so the loop stops at KP 0 before placing it.
	''' </summary>
	Private Sub BackD()
		
		Do While RP(KP) = -2
			If KP = 0 Then Exit Sub
			PushDown(RC(KP), RT(KP), RD(KP), RH(KP))
			KP = KP - 1
		Loop 
		
	End Sub
	
	''' <summary>
	''' Places C on T as fixed and pushes a placement record whose RP points to KQ, the pending
	''' record it resolves; that pending record becomes -1. KQ moves to the new record so that
	''' Search1 looks below it, and KN keeps the highest placement index.
	''' </summary>
	Private Sub Down1(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
		
		PushFix(C, T, D, H)
		
		KP = KP + 1
		RC(KP) = C
		RT(KP) = T
		RD(KP) = D
		RH(KP) = H
		RP(KP) = KQ
		RP(KQ) = -1
		KQ = KP
		KN = KP
		
	End Sub
	
	''' <summary>
	''' Looks down from KQ for the nearest pending record. If one is found, its block is returned
	''' through the ByRef arguments with PX 20. If none remains, the search is complete: KR keeps
	''' the stack top, every placement record (RP ≥ 0) is unfixed, KP drops to 0 and PX becomes 0.
	''' The records stay in the arrays for MakeSure and the undo string.
	''' </summary>
	Private Sub Search1(ByRef C As Integer, ByRef T As Integer, ByRef D As Integer, ByRef H As Integer)
		
		Do 
			KQ = KQ - 1
			If RP(KQ) = -2 Then
				C = RC(KQ)
				T = RT(KQ)
				D = RD(KQ)
				H = RH(KQ)
				PX = 20
				Exit Sub
			End If
		Loop Until KQ = 0
		
		KR = KP
		
		Do 
			If RP(KP) >= 0 Then
				C = RC(KP)
				T = RT(KP)
				D = RD(KP)
				H = RH(KP)
				UnFix(C, T, D, H)
			End If
			KP = KP - 1
		Loop Until KP = 0
		
		PX = 0
		
	End Sub
	
	''' <summary>
	''' Undoes the stack from the top. Records with RP &lt; 0 are placed back; placement records are
	''' pulled, and the pending record each one resolved is reopened (RP -2) and kept in KR. The
	''' loop stops at record 0 or at a placement record below KQ. C, T, D and H are left at the last
	''' block pulled, so that ExeB can try the next T for it.
	''' </summary>
	Private Sub BackAll(ByRef C As Integer, ByRef T As Integer, ByRef D As Integer, ByRef H As Integer)
		
		Do 
			
			If RP(KP) < 0 Then
				If KP = 0 Then
					Exit Do
				End If
				PushDown(RC(KP), RT(KP), RD(KP), RH(KP))
				KP = KP - 1
			Else
				If KP < KQ Then Exit Do
				C = RC(KP)
				T = RT(KP)
				D = RD(KP)
				H = RH(KP)
				PullUp(C, T, D, H)
				KR = RP(KP)
				RP(KR) = -2
				KP = KP - 1
			End If
			
		Loop 
		
	End Sub
	
	''' <summary>
	''' Starts a search with record 0 as the only pending block, KP and KQ at 0, and the stack limit
	''' taken from KX.
	''' </summary>
	Private Sub ExeS(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
		
		Dim j, i, k As Integer
		
		VA = "2-"
		VB = "2   "
		
		DispExeNo(VB)
		
		KM = KX
		
		KP = 0
		RC(0) = C
		RT(0) = T
		RD(0) = D
		RH(0) = H
		
		DispKM(KM)
		
		KQ = 0
		RP(0) = -2
		
		ExeB(C, D, H)
		
	End Sub
	
	''' <summary>
	''' Depth-first search for the block in C, D and H. Each pass first tries every T in TP order
	''' without moving anything. If that fails, it lets the UI process events so that a cancel can
	''' be seen, and then, while the stack has room, tries each T with that T's unfixed blocks
	''' pulled out. When nothing fits, BackAll backtracks and the loop resumes at UpSkip with the
	''' next T for the restored block.
	''' </summary>
	Private Sub ExeB(ByVal C As Integer, ByVal D As Integer, ByVal H As Integer)
		
		Dim j, t, i As Integer
		
		Do 
			
			For j = 1 To NT
				
				t = TP(j)
				PX = CheckDown(C, t, D, H)
				If PX = 0 Then
					
					Down1(C, t, D, H)
					Search1(C, t, D, H)
					
					If PX = 0 Then
						Exit Sub
					End If
					Continue Do
					
				End If
				
			Next 
			
			' CancelP is cleared before DoEvents, so only a cancel raised during this pass counts.
			CancelP = 0

            System.Windows.Forms.Application.DoEvents()


            ' Setting KQ to 0 lets BackAll unwind every placement record down to record 0,
            ' restoring the tables from before ExeS.
            If CancelP > 0 Then
				KQ = 0
				BackAll(C, t, D, H)
				PX = -CancelP
				Exit Sub
			End If
			
			If KP < KM Then
				
				DispKP(VA, KP)
				
				' In this loop t is a T index, not a position in TP.
				t = 1
UpNext:
                UpAll(C, t, D, H)

                If PX = 0 Then

                    DispKP(VA, KP)
                    Down1(C, t, D, H)
                    Search1(C, t, D, H)


                    If PX = 0 Then Exit Sub
                    Continue Do

                End If

UpSkip:
                t = t + 1
                If t <= NT Then GoTo UpNext

                ' After the last T has failed, the search gives up with 14 once KQ is below KS.
                ' ExeDown raises KS so that the blocks pulled from its own target T are never
                ' restored by backtracking.
                If KQ < KS Then
                    PX = 14
                    Exit Sub
                End If

            End If

            BackAll(C, t, D, H)

            DispKP(VA, KP)

            ' BackAll left KR at the pending record it reopened, which becomes the record being
            ' placed again.
            KQ = KR

            If KS = 1 Then
            ElseIf KQ = 0 Then
                PX = 14
                Exit Do
            End If
            GoTo UpSkip
        Loop
		
	End Sub
	
	''' <summary>
	''' Places a C that the user chose onto a chosen T. The block goes on directly if CheckDown
	''' allows; otherwise T's unfixed blocks are pulled first. KS = KP+1 then keeps backtracking
	''' above those pulled records, so the first placement on T stays. The remaining pending blocks
	''' go through ExeB, and a failure there is rolled back with BackAll.
	''' </summary>
	Private Sub ExeDown(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
		
		VA = "2-"
		
		KM = KX
		
		KP = 0
		RC(0) = C
		RT(0) = T
		RD(0) = D
		RH(0) = H
		
		DispKM(KM)
		
		KQ = 0
		RP(0) = -2

        PX = CheckDown(C, T, D, H)
        If PX = 0 Then
            Down1(C, T, D, H)
            Search1(C, T, D, H)
        Else
            UpAll(C, T, D, H)

            If PX = 0 Then

                DispKP(VA, KP)

                KS = KP + 1

                Down1(C, T, D, H)
                Search1(C, T, D, H)

                If PX = 0 Then Exit Sub

                ExeB(C, D, H)

                If PX > 0 Then BackAll(C, T, D, H)

            End If
        End If
		
	End Sub
	
	''' <summary>
	''' For T n, checks each enabled rule of its Para set in a fixed order and passes every breach
	''' to a Just routine. In cJustify mode that routine moves blocks; in the other modes it colours
	''' cells. UA and UB collect breaches handled and resolved, and DisplayResult reports them. A
	''' JustifyException thrown by Just1 after a cancel ends this T early; the Catch swallows it,
	''' and Justify reads PX.
	''' </summary>
	Private Sub JustExe(ByVal n As Integer)
		
		Dim j, i, k, VC As Integer
		Dim W, VD, VE As Integer
		Dim Ec, ES, EB, DA, HA, D, H, DS, HS, DE, HE, SS, SE As Integer
		Dim JE As JustifyException

        Try
            PX = 0
            UA = 0
            UB = 0

            With Para(TPara(n))

                ' The count rules compare the current totals, with aux hours included only when
                ' the aux flag is set. Each Just routine moves blocks until the total fits.
                If .YearNF Then
                    If .YearAuxF = False Then
                        VC = 0
                    Else
                        VC = KAux(n)
                    End If
                    If KAfter(n) + VC > .YearN Then
                        JustYearTot(n)
                    End If
                End If

                If .NowNF Then
                    If .NowAuxF = False Then
                        VC = 0
                    Else
                        VC = KAux(n)
                    End If
                    If KNow(n) + VC > .NowN Then
                        JustNowTot(n)
                    End If
                End If

                If .YearTimeF Then
                    VC = GetKomaTime(CourseC(Ec), D, H, H + ES)
                    If TimeAfter(n) + VC > .YearTime Then
                        JustYearTime(n)
                    End If
                End If

                If .NowTimeF Then
                    VC = GetKomaTime(CourseC(Ec), D, H, H + ES)
                    If TimeNow(n) + VC > .NowTime Then
                        JustNowTime(n)
                    End If
                End If

                ' Walks each day's runs of busy hours, adding a block's ES+1 hours at once and
                ' jumping i past it. When a run exceeds DCont, JustHCont gets i, HA and VC by
                ' reference. It may move i past a moved block and reset VC to 0 so that a new run
                ' starts.
                If .DContF Then
                    For j = 1 To ND
                        VC = 0
                        For i = 1 To DayHour(j)
                            If GetV1(n, j, i) = 0 Then
                                VC = 0
                            Else
                                k = TTable(n, j, i)
                                If k = cJugyou Then
                                    ES = 0
                                Else
                                    Ec = Math.Abs(k)
                                    ES = ETable(Ec, j, i)
                                End If
                                If VC = 0 Then
                                    HA = i
                                    VC = VC + ES + 1
                                    i = i + ES
                                Else
                                    VC = VC + ES + 1
                                    i = i + ES
                                    If VC > .DCont Then
                                        JustHCont(n, j, i, HA, VC)
                                    End If
                                End If
                            End If
                        Next 
                    Next 
                End If

                ' GetTDTot2 returns the block count in DS and the hour count in DE. As in
                ' CheckDown, a day with a single block is never a breach.
                If .DTotF Then
                    For j = 1 To ND
                        GetTDTot2(n, j, DS, DE)
                        If DS > 1 And DE > .DTot Then
                            JustDTot(n, j)
                        End If
                    Next 
                End If

                ' This runs only when the total exceeds DContN. Every run of two or more hours
                ' goes to JustHCont, and the scan stops at DContNDone as soon as a successful move
                ' brings the count within the limit.
                If .DContNF Then
                    If GetTDContN(n) > .DContN Then
                        For j = 1 To ND
                            VC = 0
                            For i = 1 To DayHour(j)
                                If GetV1(n, j, i) = 0 Then
                                    VC = 0
                                Else
                                    k = TTable(n, j, i)
                                    If k = cJugyou Then
                                        ES = 0
                                    Else
                                        Ec = Math.Abs(k)
                                        ES = ETable(Ec, j, i)
                                    End If
                                    If VC = 0 Then
                                        HA = i
                                    End If
                                    VC = VC + ES + 1
                                    i = i + ES
                                    If VC > 1 Then
                                        JustHCont(n, j, i, HA, VC)
                                        If PX = 0 Then
                                            If GetTDContN(n) <= .DContN Then GoTo DContNDone
                                        End If
                                    End If
                                End If
                            Next 
                        Next 
                    End If
                End If

DContNDone:
                ' DMin counts hours holding a C up to NC (placed or fixed) or cJugyou. A day that
                ' falls short, including an empty day, sends all of its hours to JustDMin.
                If DMinCheckF And .DMinF Then
                    For j = 1 To ND
                        VC = 0
                        For i = 1 To DayHour(j)
                            k = TTable(n, j, i)
                            Ec = Math.Abs(k)
                            If Ec <= NC Then
                                If Ec > 0 Then
                                    VC = VC + 1
                                End If
                            ElseIf k = cJugyou Then
                                VC = VC + 1
                            End If
                        Next 
                        If VC < .DMin Then
                            JustDMin(n, j)
                        End If
                    Next 
                End If

                ' This counts the same hour across consecutive days. JustDCont receives the day
                ' variable j and the run start k by reference.
                If .HContF Then
                    For i = 1 To MHour
                        VC = 0
                        For j = 1 To ND
                            If GetV1(n, j, i) = 0 Then
                                VC = 0
                            Else
                                If VC = 0 Then
                                    k = j
                                End If
                                VC = VC + 1
                                If VC > .HCont Then
                                    JustDCont(n, j, i, k, VC)
                                End If
                            End If
                        Next 
                    Next 
                End If
                ' Each hour whose busy count across days exceeds HTot is handed to JustHTot, which
                ' moves blocks at that hour until it fits.
                If .HTotF Then
                    For i = 1 To MHour
                        If GetTPTot(n, i) > .HTot Then
                            JustHTot(n, i)
                        End If
                    Next 
                End If

                ' The count is recomputed for every block, so a breach already resolved by an
                ' earlier move is not handled again. ES is read at the block top, and i then skips
                ' the block's later hours.
                If .RoomNF Then
                    For j = 1 To ND
                        For i = 1 To DayHour(j)
                            k = TTable(n, j, i)
                            If k > -30000 And k <> 0 Then
                                Ec = Math.Abs(k)
                                ES = ETable(Ec, j, i)
                                If GetSameCN(n, Ec) > .RoomN Then
                                    UA = UA + 1
                                    Just1(n, j, i, ES)
                                End If
                                i = i + ES
                            End If
                        Next 
                    Next 
                End If

                If .GroupNF Then
                    For j = 1 To ND
                        For i = 1 To DayHour(j)
                            k = TTable(n, j, i)
                            If k > -30000 And k <> 0 Then
                                Ec = Math.Abs(k)
                                ES = ETable(Ec, j, i)
                                VC = GroupC(Ec)
                                If VC > 0 Then
                                    If GetSameGN(n, VC) > .GroupN Then
                                        UA = UA + 1
                                        Just1(n, j, i, ES)
                                    End If
                                End If
                                i = i + ES
                            End If
                        Next 
                    Next 
                End If

                If .GroupF Then
                    For j = 1 To ND
                        For i = 1 To DayHour(j)
                            k = TTable(n, j, i)
                            If k > -30000 And k <> 0 Then
                                Ec = Math.Abs(k)
                                ES = ETable(Ec, j, i)
                                If GroupC(Ec) > 0 And GroupT(n) > 0 Then
                                    If .GroupP = 0 Then
                                        If GroupC(Ec) <> GroupT(n) Then
                                            UA = UA + 1
                                            Just1(n, j, i, ES)
                                        End If
                                    Else
                                        If GroupC(Ec) = GroupT(n) Then
                                            UA = UA + 1
                                            Just1(n, j, i, ES)
                                        End If
                                    End If
                                End If
                                i = i + ES
                            End If
                        Next 
                    Next 
                End If

                If .TRoomF Then
                    If TRoomF(n, 0) Then
                        For j = 1 To ND
                            For i = 1 To DayHour(j)
                                k = TTable(n, j, i)
                                If k > -30000 And k <> 0 Then
                                    Ec = Math.Abs(k)
                                    ES = ETable(Ec, j, i)
                                    If Ec <= NC Then
                                        ' RoomNGF equals TRoomP <> 0. With TRoomP 0 an unlisted C
                                        ' is the breach, and otherwise a listed one is, matching
                                        ' CheckDown codes 18 and 19.
                                        If TRoomF(n, Ec) = .RoomNGF Then
                                            UA = UA + 1
                                            Just1(n, j, i, ES)
                                        End If
                                    End If
                                    i = i + ES
                                End If
                            Next 
                        Next 
                    End If
                End If

                If .AuxNF Then
                    For j = 1 To ND
                        For i = 1 To DayHour(j)
                            Ec = Math.Abs(TTable(n, j, i))
                            If Ec > NC And Ec <= NX Then
                                ES = ETable(Ec, j, i)
                                If GetAuxN(n) > .AuxN Then
                                    UA = UA + 1
                                    Just1(n, j, i, ES)
                                End If
                                i = i + ES
                            End If
                        Next 
                    Next 
                End If

                ' This uses the same widened overlap test as CheckDown code 9. The first clash
                ' sends the block to Just1 and jumps to pp, skipping the block's other
                ' comparisons.
                If .TimeDF Then
                    For j = 1 To ND
                        For i = 1 To DayHour(j)
                            k = TTable(n, j, i)
                            If k > -30000 And k <> 0 Then
                                Ec = Math.Abs(k)
                                ES = ETable(Ec, j, i)
                                SS = TimeS(CourseC(Ec), j, i)
                                SE = TimeE(CourseC(Ec), j, i + ES)

                                For k = 1 To DayHour(j)
                                    If k < i Or i + ES < k Then
                                        W = TTable(n, j, k)
                                        If W <> 0 Then

                                            Select Case W
                                                Case Is > -30000
                                                    VC = CourseC(Math.Abs(W))
                                                    DS = .TimeD
                                                Case cTantou
                                                    VC = 0
                                                    If .TimeTantouF Then
                                                        DS = .TimeD
                                                    Else
                                                        DS = 0
                                                    End If
                                                Case cJugyou
                                                    VC = 0
                                                    DS = .TimeD
                                                Case Is > -30010
                                                    VC = 0
                                                    DS = 0
                                                Case Else
                                                    ' This recovers the group index from a -30000-(k+10)
                                                    ' mark, as in CheckDown.
                                                    VC = 0 - W + -30000 - 10
                                                    If .TimeTantouF Then
                                                        DS = .TimeD
                                                    Else
                                                        DS = 0
                                                    End If
                                            End Select

                                            HS = TimeS(VC, j, k)
                                            HE = TimeE(VC, j, k)
                                            If SS < HE + DS And HS < SE + DS Then
                                                UA = UA + 1
                                                Just1(n, j, i, EB)
                                                GoTo pp
                                            End If

                                        End If
                                    End If
                                Next 
pp:
                                i = i + ES

                            End If
                        Next 
                    Next 
                End If
                ' DisplayResult runs once per T with the totals of every rule.
                DisplayResult(n, UA, UB)
            End With


        Catch JE

        End Try

	End Sub
	
	''' <summary>
	''' Offers T's busy blocks one at a time, earliest day and hour first, until the yearly count
	''' fits. Each further block needed after a success adds one to UA. In verify and marking modes
	''' Just1 returns PX 99, so every busy block gets marked. KkC is the hour skip Just1 returns for
	''' the block just handled.
	''' </summary>
	Private Sub JustYearTot(ByVal T As Integer)
		
		Dim j, i, VC, KkC As Integer
		
		UA = UA + 1
		
		For j = 1 To ND
			For i = 1 To DayHour(j)
				If GetV1(T, j, i) > 0 Then
					
					Just1(T, j, i, KkC)
					If PX = 0 Then
						With Para(TPara(T))
							If .YearAuxF = False Then
								VC = 0
							Else
								VC = KAux(T)
							End If
							If KAfter(T) + VC <= .YearN Then Exit Sub
							UA = UA + 1
						End With
					End If
					
					i = i + KkC
					
				End If
			Next 
		Next 
		
	End Sub
	
	''' <summary>
	''' Same walk as JustYearTot, ending once KNow plus any counted aux fits NowN.
	''' </summary>
	Private Sub JustNowTot(ByVal T As Integer)
		
		Dim j, i, VC, KkC As Integer
		
		UA = UA + 1
		
		For j = 1 To ND
			For i = 1 To DayHour(j)
				If GetV1(T, j, i) > 0 Then
					
					Just1(T, j, i, KkC)
					If PX = 0 Then
						With Para(TPara(T))
							If .NowAuxF = False Then
								VC = 0
							Else
								VC = KAux(T)
							End If
							If KNow(T) + VC <= .NowN Then Exit Sub
							UA = UA + 1
						End With
					End If
					
					i = i + KkC
					
				End If
			Next 
		Next 
		
	End Sub
	
	''' <summary>
	''' Same walk as JustYearTot, ending once TimeAfter fits YearTime.
	''' </summary>
	Private Sub JustYearTime(ByVal T As Integer)
		
		Dim j, i, KkC As Integer
		
		UA = UA + 1
		
		For j = 1 To ND
			For i = 1 To DayHour(j)
				If GetV1(T, j, i) > 0 Then
					
					Just1(T, j, i, KkC)
					If PX = 0 Then
						With Para(TPara(T))
							If TimeAfter(T) <= .YearTime Then Exit Sub
							UA = UA + 1
						End With
					End If
					
					i = i + KkC
					
				End If
			Next 
		Next 
		
	End Sub
	
	
	''' <summary>
	''' Same walk as JustYearTot, ending once TimeNow fits NowTime.
	''' </summary>
	Private Sub JustNowTime(ByVal T As Integer)
		
		Dim j, i, KkC As Integer
		
		UA = UA + 1
		
		For j = 1 To ND
			For i = 1 To DayHour(j)
				If GetV1(T, j, i) > 0 Then
					
					Just1(T, j, i, KkC)
					If PX = 0 Then
						With Para(TPara(T))
							If TimeNow(T) <= .NowTime Then Exit Sub
							UA = UA + 1
						End With
					End If
					
					i = i + KkC
					
				End If
			Next 
		Next 
		
	End Sub
	
	''' <summary>
	''' Offers the busy blocks of day D only, stopping when the day holds a single block or DE fits
	''' DTot, which is JustExe's breach test reversed.
	''' </summary>
	Private Sub JustDTot(ByVal T As Integer, ByVal D As Integer)
		
		Dim i, j, DS, DE, KkC As Integer
		
		UA = UA + 1
		
		j = D
		
		For i = 1 To DayHour(D)
			If GetV1(T, j, i) > 0 Then
				
				Just1(T, j, i, KkC)
				If PX = 0 Then
					GetTDTot2(T, D, DS, DE)
					If DS > 1 And DE > Para(TPara(T)).DTot Then
						UA = UA + 1
					Else
						Exit Sub
					End If
				End If
				
				i = i + KkC
				
			End If
		Next 
		
	End Sub
	
	''' <summary>
	''' NKoma counts placed or fixed C blocks (one each, with i skipping the rest of the block) plus
	''' cJugyou hours; NJisuu counts hours. Example: one 2-hour block and one cJugyou hour give 2
	''' and 3.
	''' </summary>
	Private Sub GetTDTot2(ByVal T As Integer, ByVal D As Integer, ByRef NKoma As Integer, ByRef NJisuu As Integer)
		
		Dim i, C, VC, ES As Integer
		
		NKoma = 0
		NJisuu = 0
		For i = 1 To DayHour(D)
			VC = TTable(T, D, i)
			If VC > -30000 And VC <> 0 Then
				C = Math.Abs(VC)
				ES = ETable(C, D, i)
				NKoma = NKoma + 1
				NJisuu = NJisuu + ES + 1
				i = i + ES
			Else
				ES = GetV1(T, D, i)
				NKoma = NKoma + ES
				NJisuu = NJisuu + ES
			End If
		Next 
		
	End Sub
	
	
	''' <summary>
	''' Offers the blocks of the run from HS to H in turn. The first successful move ends the call:
	''' H moves past the moved block's hours through KkC, and NCont becomes 0 so that the caller
	''' starts a new run. If nothing moves, HS becomes H+1.
	''' </summary>
	Private Sub JustHCont(ByVal T As Integer, ByVal D As Integer, ByRef H As Integer, ByRef HS As Integer, ByRef NCont As Integer)
		
		Dim j, i, KkC As Integer
		
		UA = UA + 1
		
		j = D
		
		For i = HS To H
			Just1(T, j, i, KkC)
			If PX = 0 Then
				H = i + KkC
				NCont = 0
				Exit Sub
			Else
				i = i + KkC
			End If
		Next 
		
		HS = H + 1
		
	End Sub
	
	''' <summary>
	''' Calls Just1 on every hour of day D. In justify mode each block there is offered for a move,
	''' and in marking modes each hour is coloured.
	''' </summary>
	Private Sub JustDMin(ByVal T As Integer, ByVal D As Integer)
		
		Dim i, j, KkC As Integer
		
		UA = UA + 1
		
		j = D
		
		For i = 1 To DayHour(D)
			Just1(T, j, i, KkC)
		Next 
		
	End Sub
	
	''' <summary>
	''' Offers T's blocks at hour H day by day until GetTPTot no longer exceeds HTot.
	''' </summary>
	Private Sub JustHTot(ByVal T As Integer, ByVal H As Integer)
		
		
		Dim j, i, KkC As Integer
		
		UA = UA + 1
		
		For j = 1 To ND
			If GetV1(T, j, H) > 0 Then
				
				Just1(T, j, H, KkC)
				If PX = 0 Then
					If GetTPTot(T, H) > Para(TPara(T)).HTot Then
						UA = UA + 1
					Else
						Exit Sub
					End If
				End If
				
			End If
		Next 
		
	End Sub
	
	''' <summary>
	''' Offers the hour-H cells on days DS to D. D is the caller's day variable, so a successful
	''' move resumes the caller's scan after the moved day.
	''' </summary>
	Private Sub JustDCont(ByVal T As Integer, ByRef D As Integer, ByVal H As Integer, ByRef DS As Integer, ByRef NCont As Integer)
		
		Dim i, j, KkC As Integer
		
		UA = UA + 1
		
		j = H
		
		For i = DS To D
			Just1(T, i, j, KkC)
			If PX = 0 Then
				D = i
				NCont = 0
				Exit Sub
			End If
		Next 
		
		DS = D + 1
		
	End Sub
	
	''' <summary>
	''' In cJustify mode, pulls the block that covers hour H and searches a new place for it with
	''' ExeS; on failure the block is put back. VC returns the hours from H to the end of the block
	''' now covering H. For example, a block with top 2 and ETable 2 and H 3 gives 1, which callers
	''' add to their hour index. Fixed blocks, marks and empty cells (C &lt; 1) give PX 99.
	''' </summary>
	Private Sub Just1(ByVal T As Integer, ByVal D As Integer, ByVal H As Integer, ByRef VC As Integer)
		
		Dim C, j As Integer
		Dim MA As System.Drawing.Color
		
		VC = 0
		
		Select Case JustifyNo
			
			Case cJustify
				
				C = TTable(T, D, H)
				If C < 1 Then
					PX = 99
					Exit Sub
				End If
				
				j = FindTop(C, D, H)
				
				PullUp(C, T, D, j)
				ExeS(C, T, D, j)
				
				If PX = 0 Then
					
					UB = UB + 1
					
					C = TTable(T, D, H)
					If C > 0 Then
						j = FindTop(C, D, H)
						VC = j + ETable(C, D, j) - H
					End If
					
				Else
					
					PushDown(C, T, D, j)
					
					VC = j + ETable(C, D, j) - H
					
					' A negative PX is a cancel. The result is shown before the exception leaves
					' JustExe.
					If PX < 0 Then
						DisplayResult(T, UA, UB)
                        Throw New JustifyException("")
                    End If

                End If
				
			Case Else
				
				With FormDataA(pTableT).DataGridView1
                    ' The T grid has two leading columns, so ColPos+2 is the 1-based column;
                    ' subtracting 1 gives the 0-based Cells index, and row T-1 is T's row.
                    .Rows(T - 1).Cells(ColPos(D, H) + 2 - 1).Style.BackColor = MarkColor
                End With

				PX = 99
				
		End Select
		
	End Sub
	
	''' <summary>
	''' Adds T to FormResult whenever UA &gt; 0, creating the list on the first call. In justify
	''' mode the leading mark shows whether all (UA = UB), some or none of the breaches were
	''' resolved. It returns at once in marking mode, so ReDrawMark's re-run adds nothing. The
	''' parameters hide the module's UA and UB.
	''' </summary>
	Private Sub DisplayResult(ByVal T As Integer, ByVal UA As Integer, ByVal UB As Integer)
		Dim WS As String
		
		If JustifyNo >= cMarking Then Exit Sub
		If UA <= 0 Then Exit Sub
		
		If NChecked = 0 Then
			If JustifyNo = cJustify Then
                FormResult.Text = "適正化の結果"
                FormResult.HelpA = "適正化.htm"
            Else
                FormResult.Text = "条件不適"
                FormResult.HelpA = "条件確認.htm"
            End If
            FormResult.List1.Items.Clear()
			FormResult.Enabled = True
			FormResult.Show()
			If FormExe.Visible Then FormExe.Activate()
		End If
		
		NChecked = NChecked + 1
		CheckedT(NChecked) = T
		
		If JustifyNo = cJustify Then
			If UA = UB Then
				WS = "◎"
			ElseIf UB > 0 Then 
				WS = "△"
			Else
				WS = "×"
			End If
			
            FormResult.List1.Items.Add(WS & TName(T, jtName))


            NJust = NJust + UA
			NOk = NOk + UB

        Else

            FormResult.List1.Items.Add(ChrW(12288) & TName(T, jtName))

        End If

    End Sub
	
	''' <summary>
	''' JustifyNo stays at cMarking afterwards, and the next Justify sets it again.
	''' </summary>
	Public Sub ReDrawMark()
		
		Dim j, i As Integer
		
		JustifyNo = cMarking
		If FormDataA(pTableT).LoadF = False Then FormEditShow(pTableT)
		
        For i = 1 To NChecked
            JustExe(CheckedT(i))
        Next 
		
        ReDrawMarkF = False

    End Sub
	
	''' <summary>
	''' Moves T's unfixed block at grid column J1 to another T by search. During the search the cell
	''' holds -30001, so CheckDown refuses T there with code 2 and the block cannot come back. On
	''' success the mark is cleared through RT(0), which is T, and MakeSure asks for confirmation.
	''' On failure PushDown restores the block, and since H lies inside it, the mark is overwritten.
	''' </summary>
	Public Sub MoveT(ByVal T As Integer, ByVal J1 As Integer)
		
		Dim C, D, H, j, H1 As Integer
		
		D = ColD(J1 - 2)
		H = ColH(J1 - 2)
		C = TTable(T, D, H)
		' A value of 0 or at or below -30000 means there is no block in the cell. A negative value
		' above that is a fixed block, which is refused.
		If C = 0 Or C <= -30000 Then
            MsgOkE("監督に当たっていません。")
			Exit Sub
		End If
		If C < 0 Then
			MsgOkE("監督が固定されています。")
			Exit Sub
		End If
		
		
		j = D
		H1 = H
		
		FormExe.Text = "移動"
		FormExe.Show()
		
		FormExe.DisplayKomaTry(C, j, H1)
		
		H1 = FindTop(C, j, H1)
		
		PullUp(C, T, j, H1)
		
        TTable(T, D, H) = -30001
		
		KS = 1
		
		ExeS(C, T, j, H1)
		
		FormExe.Close()
		
		If PX = 0 Then
			
			TTable(RT(0), D, H) = 0
			
			MakeSure(1, KN)
			
		Else
			
			C = RC(0)
			T = RT(0)
			j = RD(0)
			H1 = RH(0)
			PushDown(C, T, j, H1)
			If PX > 0 Then
				MsgOkE(GetError(T, PX) & "ため、移動できません。")
			End If
			
		End If
		
	End Sub
	
	''' <summary>
	''' Lists the distinct placement records 0..KN for FormSure; a record with the same C, T, D and
	''' H as an earlier one counts once. It also lists the T rows involved. Confirming stores the
	''' count and every record as an undo entry. Declining undoes the search with RestoreTTM and,
	''' for a move (RW 1), puts record 0 back.
	''' </summary>
	Private Sub MakeSure(ByVal RW As Integer, ByVal KN As Integer)
		
		Dim J1, J2 As Integer
		Dim WS As String
		Dim n As Integer
		Dim i, j, k As Integer
		Dim P(MT) As Integer
		
		MovedKomaN = 0
		
		For i = 0 To KN
			
			If RP(i) >= 0 Then
				k = 0
				For j = 1 To i - 1
					If RC(i) = RC(j) And RT(i) = RT(j) Then
						If RD(i) = RD(j) And RH(i) = RH(j) Then
							k = 1
							Exit For
						End If
					End If
				Next 
				
				If k = 0 Then
					MovedKomaN = MovedKomaN + 1
					MovedKomaP(MovedKomaN) = i
					P(RT(i)) = 1
				End If
			End If
		Next 
		
		NMoved = 0
		For j = 1 To NT
			If P(j) = 1 Then
				NMoved = NMoved + 1
				MovedT(NMoved) = j
			End If
		Next 
		
		FormSure.ShowDialog()
		
		If OkF = True Then
			
			' The layout is KN followed by five integers per record, which UnDoM and ReDoM cases 1
			' and 2 read back.
			WS = SetInt(KN)
			For i = 0 To KN
				WS = WS & SetInt5(RC(i), RT(i), RD(i), RH(i), RP(i))
			Next 
			
			Call GetSelectCells(FormDataA(pTableT).DataGridView1, J1, J2, n, k)
			SetDoM(RW, pTableT, J1, n, J2, k, WS)
			
		Else
			
			RestoreTTM(KN)
			If RW = 1 Then PushDown(RC(0), RT(0), RD(0), RH(0))
			
		End If
		
		DisplayAllTable()
		
	End Sub
	
	
	''' <summary>
	''' Works like BackAll without the KQ bound. From record K down, records with RP &lt; 0 go back
	''' on and placement records are pulled with their pending record reopened. Record 0 is left to
	''' the caller.
	''' </summary>
	Private Sub RestoreTTM(ByVal K As Integer)
		
		Do 
			If RP(K) < 0 Then
				If K <> 0 Then
					PushDown(RC(K), RT(K), RD(K), RH(K))
					K = K - 1
				Else
					Exit Do
				End If
			Else
				If K < 0 Then Exit Do
				
				PullUp(RC(K), RT(K), RD(K), RH(K))
				
				RP(RP(K)) = -2
				
				K = K - 1
			End If
		Loop 
		
	End Sub
	
	''' <summary>
	''' Pulls every unfixed block touching the selected T rows and grid columns K1..K2; T grid
	''' columns are offset by 2. Each block is pulled from its top, so a block entered midway comes
	''' out whole and its later hours then read 0. Each pulled block is stored as C, T, D and top
	''' hour for undo type 4.
	''' </summary>
	Public Sub UpT(ByVal T1 As Integer, ByVal T2 As Integer, ByVal K1 As Integer, ByVal K2 As Integer)
		
		Dim j, i, k, C, t, D, H, HC, DE As Integer
		Dim DA, HA, DB, HB, HD1, HD2 As Integer
		Dim St As String = ""
		
		DA = K1 - 2
		DB = K2 - 2
        HC = 0
        For t = T1 To T2
            For k = DA To DB
                D = ColD(k)
                H = ColH(k)
                C = TTable(t, D, H)
                If C > 0 Then

                    j = FindTop(C, D, H)

                    PullUp(C, t, D, j)

                    HC = HC + 1
                    St = St & SetInt4(C, t, D, j)

                End If
            Next
        Next

        If HC > 0 Then

            SetDoM(4, pTableT, T1, T2, K1, K2, SetInt(HC) & St)

            DisplayAllTable()
        Else
            MsgOkE("引き抜くコマがありません。")
        End If


    End Sub
	
	''' <summary>
	''' Works like UpT but is driven from C rows. C grid columns map to ColD and ColH without the
	''' offset of 2.
	''' </summary>
	Public Sub UpC(ByVal C1 As Integer, ByVal C2 As Integer, ByVal J1 As Integer, ByVal J2 As Integer)
		
		Dim i, k, C, t, D, H, HC, DE As Integer
		Dim DA, HA, DB, HB, HD1, HD2 As Integer
		Dim St As String = ""
		
		HC = 0
		For C = C1 To C2
			For k = J1 To J2
				D = ColD(k)
				H = ColH(k)
				t = CTable(C, D, H)
				If t > 0 Then
					
					i = FindTop(C, D, H)
					
					PullUp(C, t, D, i)
					
					HC = HC + 1
					St = St & SetInt4(C, t, D, i)
					
				End If
			Next 
		Next 
		
		If HC > 0 Then
			
			SetDoM(4, pTableC, C1, C2, J1, J2, SetInt(HC) & St)
			
			DisplayAllTable()
		Else
			MsgOkE("引き抜くコマがありません。")
		End If
		
	End Sub
	
	''' <summary>
	''' Pulls every unfixed block of every C. Columns run day by day in hour order, so the first
	''' positive cell of a block met in the scan is its top.
	''' </summary>
	Public Sub TryReset()
		
		Dim i, j, k, C, D, H, i1 As Integer
		
		For i = 1 To NX
			For j = 1 To NDH
				D = ColD(j)
				H = ColH(j)
				i1 = CTable(i, D, H)
				If i1 > 0 Then
					PullUp(i, i1, D, H)
				End If
            Next 
        Next 
		
	End Sub
	
	''' <summary>
	''' Takes the C picked in FormSelect through CNo(PA) and places it on T with ExeDown, which may
	''' displace T's other blocks. A cancel gives a negative PX and no message.
	''' </summary>
	Public Sub DownT(ByVal T As Integer, ByVal J1 As Integer)
		
		Dim C, D, H As Integer
		
		D = ColD(J1 - 2)
		H = ColH(J1 - 2)
		
		FormSelect.SelectNo = 1
		FormSelect.ShowDialog()
		
		If OkF = False Then Exit Sub
		
		C = CNo(PA)
		
		FormExe.Text = "代入"
		FormExe.Show()
		
		FormExe.DisplayKomaTry(C, D, H)
		
		H = FindTop(C, D, H)
		
		ExeDown(C, T, D, H)
		
		FormExe.Close()
		
		If PX = 0 Then
			MakeSure(2, KN)
		Else
			If PX > 0 Then
				MsgOkE(GetError(T, PX) & "ため、代入できません。")
			End If
		End If
		
	End Sub
	
    ''' <summary>
    ''' Places the chosen C on T without a search. Only codes 1 and 2 (an occupied cell) refuse it;
    ''' any other rule failure is ignored and the block goes down anyway.
    ''' </summary>
    Public Sub DownHT(ByVal T As Integer, ByVal J1 As Integer)
        Dim C, D, H As Integer

        D = ColD(J1 - 2)
        H = ColH(J1 - 2)

        FormSelect.SelectNo = 1
        FormSelect.ShowDialog()

        If OkF = False Then Exit Sub

        C = CNo(PA)
        H = FindTop(C, D, H)

        PX = CheckDown(C, T, D, H)
        Select Case PX
            Case 1, 2
                MsgOkE(GetError(T, PX) & "ため、代入できません。")
                Exit Sub
        End Select

        PushDown(C, T, D, H)

        SetDoM(3, pTableT, T, T, J1, J1, SetInt4(C, T, D, H))

        DisplayAllTable()

    End Sub
	
	''' <summary>
	''' FixM negates each positive block in the selection, which fixes it. Each block is recorded by
	''' its top for undo type 5.
	''' </summary>
	Public Sub FixT(ByVal T1 As Integer, ByVal T2 As Integer, ByVal K1 As Integer, ByVal K2 As Integer)
		
		Dim j, i, k, C, t, D, H, HC, DE, DD2 As Integer
		Dim DA, HA, DB, HB, HD1, HD2 As Integer
		Dim St As String = ""
		
		DA = K1 - 2
		DB = K2 - 2
        HC = 0
        For t = T1 To T2
            For k = DA To DB
                D = ColD(k)
                H = ColH(k)
                i = TTable(t, D, H)
                If i > 0 Then
                    C = i
                    j = FindTop(C, D, H)
                    FixM(C, t, D, j)
                    HC = HC + 1
                    St = St & SetInt4(C, t, D, j)
                End If
            Next
        Next

        If HC > 0 Then

            SetDoM(5, pTableT, T1, T2, K1, K2, SetInt(HC) & St)

            DisplayAllTable()
        Else
            MsgOkE("固定するコマがありません。")
        End If


    End Sub
	
	Public Sub FixC(ByVal C1 As Integer, ByVal C2 As Integer, ByVal J1 As Integer, ByVal J2 As Integer)
		
		Dim j, i, k, C, t, D, H, HC, DE As Integer
		Dim DA, HA, DB, HB, HD1, HD2 As Integer
		Dim St As String = ""
		
		HC = 0
		For C = C1 To C2
			For k = J1 To J2
				D = ColD(k)
				H = ColH(k)
				t = CTable(C, D, H)
				If t > 0 Then
					i = t
					
					j = FindTop(C, D, H)
					
					FixM(C, i, D, j)
					HC = HC + 1
					St = St & SetInt4(C, i, D, j)
					
				End If
			Next 
		Next 
		
        If HC > 0 Then

            SetDoM(5, pTableC, C1, C2, J1, J2, SetInt(HC) & St)

            DisplayAllTable()
        Else
            MsgOkE("固定するコマがありません。")
        End If

    End Sub
	
	''' <summary>
	''' Values between -30000 and 0 are fixed blocks, and negating them again frees them.
	''' </summary>
	Public Sub UnFixT(ByVal T1 As Integer, ByVal T2 As Integer, ByVal K1 As Integer, ByVal K2 As Integer)
		
		Dim j, i, k, C, t, D, H, HC, DE As Integer
		Dim DA, HA, DB, HB, HD1, HD2 As Integer
		Dim St As String = ""
		
		DA = K1 - 2
		DB = K2 - 2
		HC = 0
		For t = T1 To T2
			For k = DA To DB
				D = ColD(k)
				H = ColH(k)
				i = TTable(t, D, H)
				If i > -30000 And i < 0 Then
					C = -i
					j = FindTop(C, D, H)
					FixM(C, t, D, j)
					HC = HC + 1
					St = St & SetInt4(C, t, D, j)
				End If
			Next 
		Next 
		
        If HC > 0 Then

            SetDoM(6, pTableT, T1, T2, K1, K2, SetInt(HC) & St)

            DisplayAllTable()
        Else
            MsgOkE("固定解除するコマがありません。")
        End If

    End Sub
	
	Public Sub UnFixC(ByVal C1 As Integer, ByVal C2 As Integer, ByVal J1 As Integer, ByVal J2 As Integer)
		
		Dim j, i, k, C, t, D, H, HC, DE As Integer
		Dim DA, HA, DB, HB, HD1, HD2 As Integer
		Dim St As String = ""
		
		HC = 0
		For C = C1 To C2
			For k = J1 To J2
				D = ColD(k)
				H = ColH(k)
				t = CTable(C, D, H)
				If t > -30000 And t < 0 Then
					i = -t
					j = FindTop(C, D, H)
					FixM(C, i, D, j)
					
					HC = HC + 1
					St = St & SetInt4(C, i, D, j)
				End If
			Next 
		Next 
		
        If HC > 0 Then

            SetDoM(6, pTableC, C1, C2, J1, J2, SetInt(HC) & St)

            DisplayAllTable()
        Else
            MsgOkE("固定解除するコマがありません。")
        End If

    End Sub

	
	''' <summary>
	''' Negation is its own inverse, so fixing, unfixing, undo and redo all call the same routine.
	''' </summary>
	Private Sub FixM(ByVal C As Integer, ByVal T As Integer, ByVal D As Integer, ByVal H As Integer)
		
		Dim VB, i As Integer
		
		VB = ETable(C, D, H)
		
		For i = H To H + VB
			CTable(C, D, i) = -CTable(C, D, i)
			TTable(T, D, i) = -TTable(T, D, i)
		Next 
		
	End Sub
	
	
	''' <summary>
	''' Writes a mark code into empty T cells, or clears marks. P below 8 gives -30000-P, 8 gives
	''' -30000-(PA+10) for entry PA, and 9 clears. The recorded string holds P, the count, and each
	''' changed cell with its old value.
	''' </summary>
	Public Sub SuppressT(ByVal P As Integer, ByVal T1 As Integer, ByVal T2 As Integer, ByVal J1 As Integer, ByVal J2 As Integer)
		
		Dim k, T, i, D, H, HC As Integer
		Dim WS As String

        Select Case P
            Case Is < 8
                P = -30000 - P
            Case 8
                P = -30000 - (PA + 10)
            Case 9
                P = 0
        End Select


        HC = 0
		WS = ""
		
		For T = T1 To T2
			For k = J1 To J2
				D = ColD(k)
				H = ColH(k)
				i = TTable(T, D, H)
				' And binds tighter than Or, so this reads (empty and setting) or (mark and
				' clearing). Placed blocks are never touched.
				If i = 0 And P <> 0 Or i <= -30000 And P = 0 Then
					
					TTable(T, D, H) = P
					
					HC = HC + 1
                    WS = WS & SetInt4(T, D, H, i)
				End If
				
			Next 
		Next 
		
        If HC > 0 Then

            SetDoM(7, pTableT, T1, T2, J1 + 2, J2 + 2, SetInt(P) & SetInt(HC) & WS)

            DisplayTTable()
        Else
            MsgOkE("変更する場所がありません。")
        End If

    End Sub
	
	''' <summary>
	''' Marks or clears C cells. For P 4 and 5 the user picks an item, and PA above 0 (after the -1)
	''' encodes a day and hour: with MHour 6, PA 8 gives day 2, hour 2 and the value -(P*10000+202).
	''' PA 0 uses each column's own day, taken as the position of its DName abbreviation in the
	''' fixed day string, together with its hour.
	''' </summary>
	Public Sub SuppressC(ByVal P As Integer, ByVal C1 As Integer, ByVal C2 As Integer, ByVal J1 As Integer, ByVal J2 As Integer)
		
		Dim j, k, i, C, t, D, H, HC, i1, i2 As Integer
		Dim A(MDH) As Integer
		Dim WS, BuT As String

        PA = 1

        Select Case P
            Case Is < 4
                i = -30000 - P
            Case 4, 5

                FormSelect.SelectNo = 3

                FormSelect.ShowDialog()

                If OkF = False Then Exit Sub

                PA = PA - 1

                If PA > 0 Then
                    D = (PA - 1) \ MHour + 1
                    H = (PA - 1) Mod MHour + 1
                    i = -(P * 10000 + D * 100 + H)
                End If

            Case 6
                i = 0

        End Select


        If PA > 0 Then
            For D = J1 To J2
                A(D) = i
            Next
        Else
            For D = J1 To J2
                k = InStr("月火水木金土日", DName(ColD(D), 1))
                If k > 0 Then A(D) = -(P * 10000 + k * 100 + ColH(D))
            Next
        End If

        HC = 0

        WS = ""

        For j = J1 To J2
            D = ColD(j)
            H = ColH(j)
            P = A(j)
            For C = C1 To C2
                t = CTable(C, D, H)
                i1 = ETable(C, D, H)
                If i1 = 0 Then
                    ' Single-hour cells follow SuppressT's rule. In a joined block a cell is only
                    ' cleared, and the whole block's CTable and ETable entries are removed hour by
                    ' hour, each recorded with its old ETable for undo.
                    If t = 0 And P <> 0 Or t <= -30000 And P = 0 Then
                        CTable(C, D, H) = P
                        HC = HC + 1
                        WS = WS & SetInt6(C, D, H, P, t, i1)
                    End If
                ElseIf (t <= -30000 Or t = 0) And P = 0 Then
                    i2 = FindTop(C, D, H)
                    i1 = ETable(C, D, i2)
                    For i = i2 To i2 + i1
                        HC = HC + 1
                        WS = WS & SetInt6(C, D, i, P, t, ETable(C, D, i))
                        CTable(C, D, i) = 0
                        ETable(C, D, i) = 0
                    Next
                End If
            Next
        Next

        If HC > 0 Then

            SetDoM(8, pTableC, C1, C2, J1, J2, SetInt(HC) & WS)

            DisplayCTable()
        Else
            MsgOkE("変更する場所がありません。")
        End If

    End Sub
	
	''' <summary>
	''' Joins columns J1..J2 of one day into a block for each C whose cells are all empty and have
	''' no ETable. ETable becomes the span X at the first hour and -1, -2, ... after it, the layout
	''' that FindTop and Push read; for example, hours 2..4 give 2, -1, -2. SetDH numbers a day's
	''' hours contiguously, so the columns are consecutive hours.
	''' </summary>
	Public Sub JointC(ByVal C1 As Integer, ByVal C2 As Integer, ByVal J1 As Integer, ByVal J2 As Integer)
		
		Dim i, C, t, D, H, X, HC, XS As Integer
		Dim k, H1 As Integer
		Dim WS As String
		
		' A single column cannot be joined, and neither can columns that fall on different days.
		If J1 = J2 Or ColD(J1) <> ColD(J2) Then
			MsgOkE("時間続きにできません。")
			Exit Sub
		End If
		
		X = J2 - J1
		
		D = ColD(J1)
		HC = 0
		WS = ""
		For C = C1 To C2
			k = 0
			For H1 = J1 To J2
				H = ColH(H1)
				If CTable(C, D, H) <> 0 Or ETable(C, D, H) <> 0 Then
					k = 1
					Exit For
				End If
			Next 
			If k = 0 Then
				H = ColH(J1)
				ETable(C, D, H) = X
				
				XS = -1
				HC = HC + 1
				WS = WS & SetInt3(C, D, H)
				
				For H1 = J1 + 1 To J2
					H = ColH(H1)
					ETable(C, D, H) = XS
					XS = XS - 1
				Next 
			End If
		Next 
		
        If HC > 0 Then

            SetDoM(9, pTableC, C1, C2, J1, J2, SetInt(X) & SetInt(HC) & WS)

            DisplayCTable()
        Else
            MsgOkE("変更する場所がありません。")
        End If

    End Sub
	
	
	''' <summary>
	''' Splits ClipT into lines at CRLF and cells at tabs, pasting from Row1 and Col1 while ignoring
	''' cells past Col2 and lines past Row2. A CRLF is added to the text and a tab to each line, so
	''' the last line and the last cell are found like the others. Empty cells still advance the
	''' column. Each applied cell adds a type-tagged record for undo type 10.
	''' </summary>
	Public Sub PasteTable(ByVal FormNo1 As Integer, ByVal Row1 As Integer, ByVal Row2 As Integer, ByVal Col1 As Integer, ByVal Col2 As Integer)
		
		Dim j, C, t As Integer
		Dim WS, BV, CellW, BS As String
		
		GetClipData()
		
		NTry = 0
		NOk = 0
		WS = ""
		
		BV = ClipT
        If Right(BV, 2) <> vbCrLf Then
            BV = BV & vbCrLf
        End If

        BS = ""
		t = Row1
		Do 
			j = InStr(BV, vbCrLf)
			BS = Left(BV, j - 1) & vbTab
			BV = Mid(BV, j + 2)
			C = Col1
			Do 
				j = InStr(BS, vbTab)
				CellW = Left(BS, j - 1)
				BS = Mid(BS, j + 1)
				If C <= Col2 Then
					If CellW > "" Then
						NTry = NTry + 1
                        If FormNo1 = pTableT Then
                            ' T grid columns are offset by 2, while C grid columns are used as
                            ' they are.
                            PasteTableT1(t, ColD(C - 2), ColH(C - 2), CellW, WS)
                        Else
                            PasteTableC1(t, ColD(C), ColH(C), CellW, WS)
                        End If
                    End If
                    C = C + 1
                End If
            Loop While Len(BS) > 0
            t = t + 1
            If t > Row2 Then Exit Do
        Loop While Len(BV) > 0

        If NOk > 0 Then

            SetDoM(10, FormNo1, Row1, Row2, Col1, Col2, SetInt(NOk) & WS)

            DisplayAllTable()
        Else
            MsgOkE("張り付け可能なデータはありませんでした。")
        End If

    End Sub
	
	''' <summary>
	''' The name is matched first against C names, and a C is placed only on a free single-hour
	''' cell. Then come the seven T marks, and then the NR entries (coded -30000-(k+10)). The first
	''' match that fits wins, and a name that matches but does not fit falls through to the next
	''' kind.
	''' </summary>
	Private Sub PasteTableT1(ByVal T As Integer, ByVal D As Integer, ByVal H As Integer, ByVal A As String, ByRef W As String)
		
		Dim i, C, k As Integer
		
		For i = 1 To NX
			If CName(i, jcName) = A Then
				If TTable(T, D, H) = 0 And CTable(i, D, H) = 0 And ETable(i, D, H) = 0 Then
					PushDown(i, T, D, H)
					NOk = NOk + 1
                    W = W & SetInt5(1, i, T, D, H)
                    Exit Sub
                End If
            End If
        Next 

		For k = 1 To 7
			If MarkT(k) = A Then
				If TTable(T, D, H) = 0 Then
					C = -30000 - k
					TTable(T, D, H) = C
					NOk = NOk + 1
                    W = W & SetInt5(2, T, D, H, C)
					Exit Sub
				End If
			End If
		Next 
		
        For k = 1 To NR
            If RName(k, 1) = A Then
                If TTable(T, D, H) = 0 Then
                    C = -30000 - (k + 10)
                    TTable(T, D, H) = C
                    NOk = NOk + 1
                    W = W & SetInt5(2, T, D, H, C)
                    Exit Sub
                End If
            End If
        Next

	End Sub
	
	''' <summary>
	''' A T name is placed only when both cells are free and the C cell is not part of a joined
	''' block. Otherwise C marks 2 and 3 are tried.
	''' </summary>
	Private Sub PasteTableC1(ByVal C As Integer, ByVal D As Integer, ByVal H As Integer, ByVal A As String, ByRef W As String)
		
		Dim i, t As Integer
		
		For i = 1 To NT
            If TName(i, jtName) = A Then
                If TTable(i, D, H) = 0 And CTable(C, D, H) = 0 And ETable(C, D, H) = 0 Then
                    PushDown(C, i, D, H)
                    NOk = NOk + 1
                    W = W & SetInt5(1, C, i, D, H)
                    Exit Sub
                End If
            End If
        Next 

		For t = 2 To 3
			If MarkC(t) = A Then
				If CTable(C, D, H) = 0 And ETable(C, D, H) = 0 Then
                    i = -30000 - t
                    CTable(C, D, H) = i
                    NOk = NOk + 1
                    W = W & SetInt5(3, C, D, H, i)
                    Exit For
                End If
            End If
		Next 
		
	End Sub
	
	Public Sub GetPara()
		
		Dim i As Integer
		
		For i = 0 To MPara
			GetPara1(i)
		Next 
	End Sub
	
	''' <summary>
	''' Copies each check flag and value into its named field. TDContGF is on when either continuity
	''' rule is on, so CheckDown computes the run length once for both. RoomNGF equals TRoomP
	''' &lt;&gt; 0, which JustExe compares directly against TRoomF.
	''' </summary>
	Public Sub GetPara1(ByVal ParaP As Integer)
		
		With Para(ParaP)
			
			.YearNF = .CheckF(pYearN)
			.YearN = .CheckV(pYearN)
			
			.NowNF = .CheckF(pNowN)
			.NowN = .CheckV(pNowN)
			
			.DTotF = .CheckF(pDTot)
			.DTot = .CheckV(pDTot)
			
			.DContF = .CheckF(pDCont)
			.DCont = .CheckV(pDCont)
			
			.DContNF = .CheckF(pDContN)
			.DContN = .CheckV(pDContN)
			
			.DMinF = .CheckF(pDMin)
			.DMin = .CheckV(pDMin)
			
			.HTotF = .CheckF(pHTot)
			.HTot = .CheckV(pHTot)
			
			.HContF = .CheckF(pHCont)
			.HCont = .CheckV(pHCont)
			
			.RoomNF = .CheckF(pRoomN)
			.RoomN = .CheckV(pRoomN)
			
			.GroupNF = .CheckF(pGroupN)
			.GroupN = .CheckV(pGroupN)
			
			.AuxNF = .CheckF(pAux)
			.AuxN = .CheckV(pAux)
			
			.TimeDF = .CheckF(pTimeD)
			.TimeD = .CheckV(pTimeD)
			
			.YearTimeF = .CheckF(pYearTime)
			.YearTime = .CheckV(pYearTime)
			
			.NowTimeF = .CheckF(pNowTime)
			.NowTime = .CheckV(pNowTime)
			
			.TDContGF = .DContF Or .DContNF
			.RoomNGF = .TRoomP <> 0
			
		End With
		
	End Sub
	
	''' <summary>
	''' Shows the parameter dialog and, on OK, takes the new KX as the search stack limit KM.
	''' </summary>
	Public Sub InputPara()
		
        KXF = True
        SubTitle = ""

        FormPara.ShowDialog()


        If OkF Then
            KM = KX
            DispKM(KM)
        End If

    End Sub
	
	
	''' <summary>
	''' Shows KP+1 as the number of records on the stack, without the leading space of Str.
	''' </summary>
	Private Sub DispKP(ByVal W As String, ByVal KP As Integer)
		
		DispExeNo(W)
		FormExe.Label4.Text = Mid(Str(KP + 1), 2)
		
	End Sub
	
	Private Sub DispExeNo(ByVal W As String)
		
		FormExe.Label3.Text = W
		
	End Sub
	
	
	Private Sub DispKM(ByVal KM As Integer)
		
		FormExe.Label5.Text = "[" & UInt(KM, 2) & "]"
		
	End Sub
	
	''' <summary>
	''' Maps a CheckDown code, or 14 from the search, to a reason phrase using T's Para limits. For
	''' codes 1 and 2, the value occupying the cell decides the phrase: below -30000 it is a mark,
	''' below 0 a fixed block, otherwise a placed block.
	''' </summary>
	Private Function GetError(ByVal T As Integer, ByVal PX As Integer) As String
		
		Dim WS As String
		
		WS = ""
		With Para(TPara(T))
			Select Case PX
				Case 1
                    Select Case CTable(EC, EX, EY)
                        Case Is < -30000
                            WS = "試験が禁止されている"
                        Case Is < 0
                            WS = "監督が固定されている"
                        Case Else
                            WS = "監督が付いている"
                    End Select
				Case 2
                    Select Case TTable(ET, EX, EY)
                        Case Is < -30000
                            WS = "試験が禁止されている"
                        Case Is < 0
                            WS = "監督が固定されている"
                        Case Else
                            WS = "監督が付いている"
                    End Select
				Case 3
					WS = "１日の監督回数が" & StrInt(.DTot) & "回を越える"
				Case 4
					WS = "監督が連続" & StrInt(.DCont) & "時間を越える"
				Case 5
					WS = StrInt(EY) & "時間目の監督回数が" & StrInt(.HTot) & "回を越える"
				Case 6
					WS = StrInt(EY) & "時間目の監督が連続" & StrInt(.HCont) & "時間を越える"
				Case 7
					WS = CName(EC, jcName) & "の監督回数が" & StrInt(.RoomN) & "回を越える"
				Case 8
					WS = "監督は前の時間からの連続でなければならない"
				Case 9
					WS = "監督時間が重なる"
				Case 11
					WS = "年間の監督回数が" & StrInt(.YearN) & "回を越える"
				Case 12
					WS = "今回の監督回数が" & StrInt(.NowN) & "回を越える"
				Case 13
					WS = "連続監督回数が" & StrInt(.DContN) & "回を越える"
				Case 14
					WS = "移動回数が小さいか、または条件が厳し過ぎる"
				Case 15
					WS = "補助監督回数が" & StrInt(.AuxN) & "回を越える"
				Case 16
					WS = GName(EG, 0) & "の監督回数が" & StrInt(.GroupN) & "回を越える"
				Case 17
					WS = "グループが異なる"
				Case 18
					WS = "特定教室でない"
				Case 19
					WS = "特定教室である"
				Case 20
					WS = "グループが同じ"
				Case 21
					WS = "年間の監督時間が" & StrInt(.YearTime) & "分を越える"
				Case 22
					WS = "今回の監督時間が" & StrInt(.NowTime) & "分を越える"
			End Select
		End With
		GetError = WS
		
	End Function
	
	Public Function GetDayName(ByVal K1 As Integer) As String
		GetDayName = DName(K1, 0) & "(" & DName(K1, 1) & ")"
	End Function
	
	''' <summary>
	''' Str gives a leading space for non-negative values, and a trailing space is added, so a
	''' number set into a message has a space on each side.
	''' </summary>
	Private Function StrInt(ByVal I As Integer) As String
		StrInt = Str(I) & " "
	End Function
	
	''' <summary>
	''' Writes the data set in the fixed order that LoadGALBETIA reads back field for field, so a
	''' change to one must be matched in the other. Saving is refused when UsableA is false and
	''' MakedF is set. On error the stream is closed, the message is shown and OkF is false. WriteF
	''' is cleared only on success.
	''' </summary>
	Public Sub SaveGALBETIA()
		
		Dim i, j, k, m, L, C, D, H As Integer
		
        GetDataAll()

        If UsableA = False And MakedF = True Then
            MsgOkI("体験版のため、監督割作成後のデータは保存できません。")
            OkF = False
            Exit Sub
        End If
		
        Try
            swOpen(FileName, False)

            ' The file version is written twice, as the data version and the form version.
            ' ReadPara uses the first to decide whether TimeTantouF is present.
            swWriteData("8.17")
            swWriteData("8.17")   'フォームのバージョン
            swWriteLine(HTitle)
            swWriteData(NR)

            For k = 1 To NR
                swWriteLine(RName(k, 0))
                swWriteLine(RName(k, 1))
            Next

            swWriteData(NG)
            For k = 1 To NG
                'データ書き込み
                swWriteLine(GName(k, 0))
            Next

            swWriteData(NS)
            For k = 1 To NS
                'データ書き込み
                swWriteLine(SName(k, 0))
            Next

            swWriteData(NT)
            For k = 1 To NT
                For m = 0 To jnT
                    swWriteLine(TName(k, m))
                Next
            Next

            swWriteData(NC)
            For k = 1 To NC
                For m = 0 To jnC
                    swWriteLine(CName(k, m))
                Next
            Next

            swWriteData(ND)
            For k = 1 To ND
                swWriteLine(DName(k, 0))
                swWriteLine(DName(k, 1))
                swWriteLine(DName(k, 2))
            Next

            ' DayHour(0) holds MHour, so the hour counts for indexes 0..ND are written. TTable is
            ' written including day 0 and hour 0, and the load uses the same bounds.
            DayHour(0) = MHour
            For j = 0 To ND
                swWriteData(DayHour(j))
            Next

            swWriteData(NL)
            For i = 1 To NL
                For k = 1 To ND
                    For j = 1 To DayHour(k)
                        swWriteLine(DataL(i, k, j))
                    Next
                Next
            Next

            ' Only KNow, TimeNow and KAux are stored. KAfter and TimeAfter are derived again at
            ' load by SetKOrder and SetTTime.
            For k = 1 To NT
                swWriteData(KNow(k))
            Next

            For k = 1 To NT
                swWriteData(TimeNow(k))
            Next

            swWriteData(NAux)
            ' NX is recomputed here because it sets the CTable and ETable loop bound.
            NX = NC + NAux
            For C = 1 To NX
                For D = 1 To ND
                    For H = 1 To DayHour(D)
                        swWriteData(CTable(C, D, H))
                        swWriteData(ETable(C, D, H))
                    Next
                Next
            Next

            For k = 1 To NT
                For D = 0 To ND
                    For H = 0 To DayHour(D)
                        swWriteData(TTable(k, D, H))
                    Next
                Next
            Next

            For k = 1 To NT
                swWriteData(KAux(k))
            Next

            WritePara()


            swClose()
            SetFileName()
            WriteF = False
            OkF = True
        Catch
            swClose()
            MsgOkE(ErrorToString)
            OkF = False
            Exit Sub
        End Try

    End Sub
	
	''' <summary>
	''' Writes KX, then the bounds MPara and NPara, then for each set every check flag and value
	''' pair followed by seven extra fields. ReadPara reads the bounds from the file.
	''' </summary>
	Sub WritePara()
		
		Dim L, k, m As Integer
		
		swWriteData(KX)
		
        swWriteData(MPara)
		swWriteData(NPara)
		
		For L = 0 To MPara
			With Para(L)
				For k = 0 To NPara
					swWriteData(.CheckF(k))
					swWriteData(.CheckV(k))
				Next 
				swWriteData(.YearAuxF)
				swWriteData(.NowAuxF)
				swWriteData(.GroupF)
				swWriteData(.GroupP)
				swWriteData(.TRoomF)
				swWriteData(.TRoomP)
				swWriteData(.TimeTantouF)
			End With
		Next 
		
	End Sub
	
	''' <summary>
	''' G16 compares version strings character by character; for example, "8.17" &gt; "8.16" is
	''' true. Files at or below that version have no TimeTantouF, which then keeps whatever Para
	''' held.
	''' </summary>
	Public Sub ReadPara(ByVal Ver1 As String)
		
		Dim L, k, MP, MC As Integer
		Dim G16 As Boolean

        G16 = Ver1 > "8.16"

        srReadData(KX)


        srReadData(MP)
        srReadData(MC)

        For L = 0 To MP
            With Para(L)

                For k = 0 To MC
                    srReadData(.CheckF(k))
                    srReadData(.CheckV(k))
                Next
                srReadData(.YearAuxF)
                srReadData(.NowAuxF)
                srReadData(.GroupF)
                srReadData(.GroupP)
                srReadData(.TRoomF)
                srReadData(.TRoomP)
                If G16 Then srReadData(.TimeTantouF)

            End With
        Next

    End Sub
	
    ''' <summary>
    ''' Reads FileName in exactly the order SaveGALBETIA writes it. MenuNo 2 (新規に開く) keeps the
    ''' data but empties FileName, so the file stays out of the recent list and 上書き保存 asks
    ''' for a new name.
    ''' </summary>
    Public Sub LoadGALBETIA()

        Dim i, j, k, m, C, D, H As Integer
        Dim Ver As String = "", VerF As String = ""

        ' Clearing first means any field the file does not reach stays empty.
        ClearGALBETIA()

        Try
            srOpen(FileName)

            srReadData(Ver)
            srReadData(VerF)   'フォームのバージョン
            srReadData(HTitle)
            srReadData(NR)
            For k = 1 To NR
                srReadData(RName(k, 0))
                srReadData(RName(k, 1))
            Next

            srReadData(NG)
            For k = 1 To NG
                srReadData(GName(k, 0))
            Next

            srReadData(NS)
            For k = 1 To NS
                srReadData(SName(k, 0))
            Next

            srReadData(NT)
            For k = 1 To NT
                For m = 0 To jnT
                    srReadData(TName(k, m))
                Next
            Next

            srReadData(NC)
            For k = 1 To NC
                For m = 0 To jnC
                    srReadData(CName(k, m))
                Next
            Next

            srReadData(ND)
            For k = 1 To ND
                srReadData(DName(k, 0))
                srReadData(DName(k, 1))
                srReadData(DName(k, 2))
            Next

            For j = 0 To ND
                srReadData(DayHour(j))
            Next

            srReadData(NL)
            For i = 1 To NL
                For k = 1 To ND
                    For j = 1 To DayHour(k)
                        srReadData(DataL(i, k, j))
                    Next
                Next
            Next

            For k = 1 To NT
                srReadData(KNow(k))
            Next

            For k = 1 To NT
                srReadData(TimeNow(k))
            Next

            srReadData(NAux)
            ' NX must be set before the CTable and ETable loop, which runs over all C, including
            ' aux C.
            NX = NC + NAux
            For C = 1 To NX
                For D = 1 To ND
                    For H = 1 To DayHour(D)
                        srReadData(CTable(C, D, H))
                        srReadData(ETable(C, D, H))
                    Next
                Next
            Next

            For k = 1 To NT
                For D = 0 To ND
                    For H = 0 To DayHour(D)
                        srReadData(TTable(k, D, H))
                    Next
                Next
            Next

            For k = 1 To NT
                srReadData(KAux(k))
            Next

            ReadPara(Ver)

            srClose()
        Catch
            srClose()
            MsgOkE(ErrorToString)
            ' What was read is dropped: an empty, unnamed data set is held and shown instead.
            ClearGALBETIA() : SetDH() : FileName = "" : WriteF = False
            SetMainCaption() : SetDataAll()
            OkF = False
            Exit Sub
        End Try

        ' Derived data is rebuilt in dependency order. SetDH builds the column maps and SetCourse
        ' the course indexes that the times need. SetKOrder sets TimeBefore, to which SetTime's
        ' last step, SetTTime, adds the minutes recomputed from TTable.
        GetPara()
        SetDH()
        SetCourse()
        SetGroupC()
        SetGroupT()
        SetTPara()
        SetTRoom()
        SetKOrder()
        SetTime()

        If MenuNo = 2 Then
            FileName = ""
        Else
            SetFileName()
        End If
        WriteF = False
        MakedF = False
        OkF = True

    End Sub
	
	''' <summary>
	''' Default parameters: a stack limit of 10, every check value 1, the three time values 10, and
	''' the group and room rules in their first mode.
	''' </summary>
	Public Sub IniPara()
		
		Dim L, k As Integer
		
		KX = 10
        For L = 0 To MPara
            With Para(L)

                .Initialize()

                For k = 0 To 10
                    .CheckV(k) = 1
                Next
                .CheckV(pTimeD) = 10
                .CheckV(pYearTime) = 10
                .CheckV(pNowTime) = 10
                .GroupP = 0
                .TRoomP = 0
            End With
        Next

    End Sub
    
	''' <summary>
	''' Empties names, tables and counters. RName(0,1) is set after the clear because it is the
	''' label that CheckTime shows for time group 0.
	''' </summary>
	Public Sub ClearGALBETIA()
		
		Dim i, j, k As Integer
		
		Array.Clear(RName, 0, RName.Length)
		Array.Clear(GName, 0, GName.Length)
		Array.Clear(SName, 0, SName.Length)
		Array.Clear(TName, 0, TName.Length)
		Array.Clear(CName, 0, CName.Length)
		Array.Clear(DName, 0, DName.Length)
		
		Array.Clear(CTable, 0, CTable.Length)
		Array.Clear(TTable, 0, TTable.Length)
		Array.Clear(ETable, 0, ETable.Length)
		Array.Clear(KNow, 0, KNow.Length)
		Array.Clear(KAux, 0, KAux.Length)
		Array.Clear(TimeNow, 0, TimeNow.Length)
		
        For i = 1 To ML
            For j = 1 To MDay
                For k = 1 To MHour
                    DataL(i, j, k) = ""
                Next
            Next
        Next

        NR = 0
		NG = 0
		NS = 0
		NT = 0
		NC = 0
		ND = 0
		NL = 0
		HTitle = ""
		MakedF = False
		RName(0, 1) = "共通"

        FormUpKoma.Close()
        FormResult.Close()

        ResetDo()

    End Sub
	
	''' <summary>
	''' Numbers the columns day by day: ColD and ColH map a column to its day and hour, and ColPos
	''' maps back. Example: DayHour 3 and 2 for two days give columns 1–3 and 4–5, so ColPos(2,1) =
	''' 4.
	''' </summary>
	Public Sub SetDH()
		
		Dim D, H As Integer
		
		NDH = 0
		For D = 1 To ND
			For H = 1 To DayHour(D)
				NDH = NDH + 1
				ColD(NDH) = D
				ColH(NDH) = H
				ColPos(D, H) = NDH
			Next 
		Next 
		
	End Sub
	
	''' <summary>
	''' CourseC(i) becomes the RName index whose name equals C's course field. It stays 0 (time
	''' group 0) when the field is empty or unknown, and unknown names are reported. Aux C rows get
	''' a fixed prefix plus the k-th character of a five-character string; past five, Mid returns an
	''' empty string.
	''' </summary>
	Public Sub SetCourse()
		
		Dim i As Integer
		Dim k As Integer
		Dim S As String
		Dim F As Boolean
		Dim r, m As Integer
		Dim ErrN As Integer
		Dim ErrW As String
		
		ErrN = 0
		ErrW = ""
		
		Array.Clear(CourseC, 0, CourseC.Length)
		
		For i = 1 To NC


            S = CName(i, jcCourse)
            If S > "" Then
                F = False
                For k = 1 To NR
                    If S = RName(k, 1) Then
                        F = True
                        Exit For
                    End If
                Next
                If F Then
                    CourseC(i) = k
                Else
                    SetErr(ErrN, ErrW, "NO." & i.ToString & " " & CName(i, jcName) & "：" & S)
                End If
            End If


        Next
		
        If DataErrorDisplayF And ErrN > 0 Then MsgOkE("下記のコース名は存在しません。" & ErrW)
        NX = NC + NAux
        k = 0
        For i = NC + 1 To NX
            k = k + 1
            CName(i, jcName) = "補" & Mid("１２３４５", k, 1)
        Next
    End Sub
	
	
	''' <summary>
	''' The first ten entries (below MFormOrder) are listed, the eleventh adds an ellipsis line, and
	''' later ones are only counted.
	''' </summary>
	Private Sub SetErr(ByRef ErrN As Integer, ByRef ErrW As String, ByVal ErrW1 As String)
		ErrN = ErrN + 1

        Select Case ErrN
            Case Is < MFormOrder
                ErrW = ErrW & vbCrLf & ErrW1
            Case MFormOrder
                ErrW = ErrW & vbCrLf & "・・・"
        End Select

    End Sub
	
	''' <summary>
	''' Same lookup as SetCourse, matching C group names against GName. 0 means no group.
	''' </summary>
	Public Sub SetGroupC()
		
		Dim i, m As Integer
		Dim k As Integer
		Dim S As String
		Dim F As Boolean
		Dim r As Integer
		Dim ErrN As Integer
		Dim ErrW As String
		
		ErrN = 0
		ErrW = ""
		
		Array.Clear(GroupC, 0, GroupC.Length)
		
        For i = 1 To NC
            S = CName(i, jcGroup)
            If S > "" Then
                F = False
                For k = 1 To NG
                    If S = GName(k, 0) Then
                        F = True
                        Exit For
                    End If
                Next
                If F Then
                    GroupC(i) = k
                Else
                    SetErr(ErrN, ErrW, "NO." & i.ToString & " " & CName(i, jcName) & "：" & S)
                End If
            End If
        Next

        If DataErrorDisplayF And ErrN > 0 Then MsgOkE("下記のグループ名は存在しません。" & ErrW)

    End Sub
	
	''' <summary>
	''' Same lookup for T rows. GroupT 0 makes CheckDown and JustExe skip the group-pairing rule.
	''' </summary>
	Public Sub SetGroupT()
		
		Dim i As Integer
		Dim k As Integer
		Dim S As String
		Dim F As Boolean
		Dim r As Integer
		Dim ErrN As Integer
		Dim ErrW As String
		
		ErrN = 0
		ErrW = ""
        Array.Clear(GroupT, 0, GroupT.Length)
        For i = 1 To NT
            S = TName(i, jtGroup)
            If S > "" Then
                F = False
                For k = 1 To NG
                    If S = GName(k, 0) Then
                        F = True
                        Exit For
                    End If
                Next
                If F Then
                    GroupT(i) = k
                Else
                    SetErr(ErrN, ErrW, "NO." & i.ToString & " " & TName(i, jtName) & "：" & S)
                End If
            End If
        Next

        If DataErrorDisplayF And ErrN > 0 Then MsgOkE("下記のグループ名は存在しません。" & ErrW)

    End Sub
	
	''' <summary>
	''' The position of the value in "ABCDE", minus 1, gives the Para set; for example, "C" gives 2.
	''' An empty or unknown value leaves 0, the first set.
	''' </summary>
	Public Sub SetTPara()
		
		Dim i As Integer
		Dim k As Integer
		Dim S As String
		Dim K1 As Integer
		Dim ErrN As Integer
		Dim ErrW As String
		
		Array.Clear(TPara, 0, TPara.Length)
		
		ErrN = 0
		ErrW = ""
		
        For i = 1 To NT
            S = TName(i, jtPara)
            If S.Length > 0 Then
                K1 = InStr("ABCDE", S)
                If K1 > 0 Then
                    TPara(i) = K1 - 1
                Else
                    SetErr(ErrN, ErrW, "NO." & i.ToString & " " & TName(i, jtName) & "：" & S)
                End If

            End If
        Next

        If DataErrorDisplayF And ErrN > 0 Then MsgOkE("下記の割付条件は存在しません。" & ErrW)

    End Sub
	
	''' <summary>
	''' The loop ends when ReadStr has consumed S. TRoomF(k,0) flags that T has at least one listed
	''' C, and all unknown names of one T are joined into a single message line.
	''' </summary>
	Public Sub SetTRoom()
		
		Dim i As Integer
		Dim k As Integer
		Dim S, S1, W As String
		Dim K3, k2 As Integer
		Dim F As Boolean
		Dim ErrN As Integer
		Dim ErrW As String
		
		ErrN = 0
		ErrW = ""
		
		Array.Clear(TRoomF, 0, TRoomF.Length)
		
        For k = 1 To NT
            S = TName(k, jtRoom)
            K3 = 0
            W = ""
            Do Until S = ""
                S1 = ReadStr(S)

                F = False
                For k2 = 1 To NC
                    If S1 = CName(k2, jcName) Then
                        F = True
                        Exit For
                    End If
                Next

                If F Then
                    K3 = K3 + 1
                    TRoomF(k, k2) = True
                    TRoomF(k, 0) = True
                Else
                    If W = "" Then
                        W = "NO." & k.ToString & " " & TName(k, jtName) & "：" & S1
                    Else
                        W = W & "," & S1
                    End If
                End If
            Loop

            If W > "" Then SetErr(ErrN, ErrW, W)

        Next

        If DataErrorDisplayF And ErrN > 0 Then MsgOkE("下記の教室名は存在しません。" & ErrW)

    End Sub
	
    ''' <summary>
    ''' DataL rows 1 and 2 hold group 0 start and end times, and group i uses rows 3i+1 and 3i+2. A
    ''' blank group-0 entry gives 0, while a blank entry for another group falls back to group 0's
    ''' time. Lengths are then computed per hour, and SetTTime recomputes T's minutes.
    ''' </summary>
    Public Sub SetTime()

        Dim k, i, C, D, H As Integer

        k = 1

        For D = 1 To ND
            For H = 1 To DayHour(D)
                C = SerialTime(DataL(k, D, H))
                If C > 0 Then
                    TimeS(0, D, H) = C
                Else
                    TimeS(0, D, H) = 0
                End If
                C = SerialTime(DataL(k + 1, D, H))
                If C > 0 Then
                    TimeE(0, D, H) = C
                Else
                    TimeE(0, D, H) = 0
                End If
                SetTimeLength(0, D, H)
            Next
        Next

        k = k + 3
        For i = 1 To NR
            For D = 1 To ND
                For H = 1 To DayHour(D)
                    C = SerialTime(DataL(k, D, H))
                    If C >= 0 Then
                        TimeS(i, D, H) = C
                    Else
                        TimeS(i, D, H) = TimeS(0, D, H)
                    End If
                    C = SerialTime(DataL(k + 1, D, H))
                    If C >= 0 Then
                        TimeE(i, D, H) = C
                    Else
                        TimeE(i, D, H) = TimeE(0, D, H)
                    End If
                    SetTimeLength(i, D, H)
                Next
            Next
            k = k + 3
        Next

        SetTTime()

    End Sub


    ''' <summary>
    ''' Val reads the digits before the colon and Right takes the last two characters. For example,
    ''' "9:05" gives 9*60+5 = 545 and "13:30" gives 810. An empty string gives -1.
    ''' </summary>
    Private Function SerialTime(ByVal W As String) As Integer
		
		If W > "" Then
            SerialTime = CInt(Val(W) * 60 + Val(Right(W, 2)))
        Else
            SerialTime = -1
        End If

    End Function
	
	''' <summary>
	''' The length is 0 unless both times are positive and the end is after the start, so such hours
	''' add no minutes in GetKomaTime.
	''' </summary>
	Private Sub SetTimeLength(ByVal G As Integer, ByVal D As Integer, ByVal H As Integer)
		
		Dim SS, SE, Tx As Integer
		
		SS = TimeS(G, D, H)
		SE = TimeE(G, D, H)
		Tx = SE - SS
		If SS > 0 And SE > 0 And Tx > 0 Then
			TimeL(G, D, H) = Tx
		Else
			TimeL(G, D, H) = 0
		End If
		
	End Sub
	
	''' <summary>
	''' For each time group and day, reports an hour that ends before it starts or starts before the
	''' previous hour ends. Group 0 checks all of a day's hours; other groups check up to their last
	''' filled entry.
	''' </summary>
	Public Sub CheckTime()
		
		Dim D, LH, i, n As Integer
		Dim k As Integer
		Dim ErrN As Integer
		Dim ErrW As String
		
		ErrN = 0
		ErrW = ""
		
        For k = 0 To NR
            i = 3 * k
            For D = 1 To ND
                If k = 0 Then
                    n = DayHour(D)
                Else
                    n = 0
                    For LH = DayHour(D) To 1 Step -1
                        If DataL(i, D, LH) > "" Then
                            n = LH
                            Exit For
                        End If
                    Next
                End If
                If n > 0 Then
                    If TimeS(k, D, 1) > TimeE(k, D, 1) Then SetErr(ErrN, ErrW, RName(k, 1) & " " & DName(D, 0) & " " & HourName(1) & "限 終了時刻")
                    For LH = 2 To n
                        If TimeE(k, D, LH - 1) > TimeS(k, D, LH) Then SetErr(ErrN, ErrW, RName(k, 1) & " " & DName(D, 0) & " " & HourName(LH) & "限 開始時刻")
                        If TimeS(k, D, LH) > TimeE(k, D, LH) Then SetErr(ErrN, ErrW, RName(k, 1) & " " & DName(D, 0) & " " & HourName(LH) & "限 終了時刻")
                    Next
                End If
            Next
        Next

        If DataErrorDisplayF And ErrN > 0 Then MsgOkE("下記の時程に誤りがあります。" & ErrW)

    End Sub
	
	
	''' <summary>
	''' Rebuilds TimeNow from scratch and sets TimeAfter to TimeBefore plus the minutes of every
	''' placed or fixed C up to NC. Marks and aux C add nothing. TimeBefore and CourseC must already
	''' be set.
	''' </summary>
	Private Sub SetTTime()
		
		Dim D1, H1, T1, Cn, tt As Integer
		Dim i As Integer
		
		
		Array.Clear(TimeNow, 0, TimeNow.Length)
		
        For T1 = 1 To NT

            TimeAfter(T1) = TimeBefore(T1)

            For D1 = 1 To ND
                For H1 = 1 To DayHour(D1)
                    tt = TTable(T1, D1, H1)
                    Select Case tt
                        Case Is > 0
                            Cn = tt
                        Case 0
                            Cn = 0
                        Case Is > -30000
                            Cn = -tt
                        Case Else
                            Cn = 0
                    End Select
                    If Cn >= 1 And Cn <= NC Then
                        i = TimeL(CourseC(Cn), D1, H1)
                        TimeNow(T1) = TimeNow(T1) + i
                        TimeAfter(T1) = TimeAfter(T1) + i
                    End If
                Next
            Next
        Next

    End Sub
	
	
	''' <summary>
	''' TCountF chooses between counts (KNow, KAfter) and minutes (TimeNow, TimeAfter).
	''' </summary>
	Function GetNow(ByVal T As Integer) As Integer
        If TCountF Then
            GetNow = KNow(T)
        Else
            GetNow = TimeNow(T)
        End If
    End Function


    Function GetAfter(ByVal T As Integer) As Integer
        If TCountF Then
            GetAfter = KAfter(T)
        Else
            GetAfter = TimeAfter(T)
        End If
    End Function
	
	''' <summary>
	''' KBefore and TimeBefore come from T's text fields through Val, so non-numeric text gives 0.
	''' TP is shuffled with Rnd (each j swapped with a random k in 1..j) and then exchange-sorted by
	''' KAfter, so ties come out in random order. L mirrors KAfter by position, and TQ stays the
	''' inverse of TP.
	''' </summary>
	Public Sub SetKOrder()
        Dim i, j, k As Integer
        Dim L(MT) As Integer

        For i = 1 To NT

            KBefore(i) = CInt(Val(TName(i, jtKaisuu)))
            KAfter(i) = KBefore(i) + KNow(i)
            TimeBefore(i) = CInt(Val(TName(i, jtJikan)))
            TimeAfter(i) = TimeBefore(i) + TimeNow(i)
            L(i) = KAfter(i)
            TP(i) = i
            TQ(i) = i

        Next

        For j = NT To 2 Step -1
            k = CInt(Int(Rnd() * j) + 1)
            Swap(L(j), L(k))
            ' TQ is swapped before TP because its indexes are read through the current TP values.
            Swap(TQ(TP(j)), TQ(TP(k)))
            Swap(TP(j), TP(k))
        Next

        For j = 1 To NT - 1
            For k = j + 1 To NT
                If L(j) > L(k) Then
                    Swap(L(j), L(k))
                    Swap(TQ(TP(j)), TQ(TP(k)))
                    Swap(TP(j), TP(k))
                End If
            Next
        Next

    End Sub
	
	''' <summary>
	''' Reverses the last recorded edit. GetDo returns its grid, selection and string; the entry is
	''' marked undone by negating DoMenu; and DoIndex steps back, wrapping to DoMax. PW picks the
	''' layout to read, and each case mirrors the command that wrote the string.
	''' </summary>
	Public Sub UnDoM(ByVal PW As Integer)
		
		Dim i, T1, C, T2, C1, C2, T3, J3, DoF As Integer
		Dim WS As String = ""
		Dim J1, J2, K1, K2, VC As Integer
        Dim Dummy As Boolean = False
        Dim WSb As String = ""

        GetDo(DoF, J1, K1, T2, K2, WS, WSb, Dummy)

        DoMenu(DoIndex) = -DoMenu(DoIndex)
		DoIndex = DoIndex - 1
		If DoIndex < 0 Then DoIndex = DoMax

        With FormDataA(DoF)
            .DataGridView1.CurrentCell = .DataGridView1.Rows(J1 - 1).Cells(K1 - 1)
            Call SetSelectCells(.DataGridView1, J1, K1, T2, K2)
        End With

        Select Case PW
            Case 1, 2
                i = GetInt(WS)
                For VC = 0 To i
                    GetInt5(WS, RC(VC), RT(VC), RD(VC), RH(VC), RP(VC))
                Next
                ' Records are reversed from the top, as in RestoreTTM: RP < 0 goes back on and
                ' placements come off. Record 0 goes back only for a move (PW 1).
                For VC = i To 1 Step -1
                    If RP(VC) < 0 Then
                        PushDown(RC(VC), RT(VC), RD(VC), RH(VC))
                    Else
                        PullUp(RC(VC), RT(VC), RD(VC), RH(VC))
                    End If
                Next
                If PW = 1 Then PushDown(RC(0), RT(0), RD(0), RH(0))
                DisplayAllTable()
            Case 3
                GetInt4(WS, C, T1, J1, J2)
                PullUp(C, T1, J1, J2)
                DisplayAllTable()
            Case 4
                ' 引き抜きの取消
                i = GetInt(WS)
                For VC = 1 To i
                    GetInt4(WS, C, T1, J1, J2)
                    PushDown(C, T1, J1, J2)
                Next
                DisplayAllTable()

            Case 5, 6
                i = GetInt(WS)
                For VC = 1 To i
                    GetInt4(WS, C, T1, J1, J2)
                    FixM(C, T1, J1, J2)
                Next
                DisplayAllTable()

            Case 7
                '割つけの一括変更の取消

                ' 教師
                C1 = GetInt(WS)
                i = GetInt(WS)

                For VC = 1 To i
                    GetInt4(WS, T1, J1, J2, T2)
                    TTable(T1, J1, J2) = T2
                Next
                DisplayTTable()

            Case 8
                '監督の一括変更の取消

                i = GetInt(WS)

                For VC = 1 To i

                    GetInt6(WS, C, J1, J2, C1, T2, C2)
                    CTable(C, J1, J2) = T2
                    ETable(C, J1, J2) = C2
                Next
                DisplayCTable()

            Case 9
                ' 連続の一括変更の取消

                C2 = GetInt(WS)
                i = GetInt(WS)

                For VC = 1 To i
                    GetInt3(WS, C, J1, J3)
                    ' Clears the whole joined range, from the top hour through top plus span.
                    For J2 = J3 To J3 + C2
                        ETable(C, J1, J2) = 0
                    Next
                Next
                DisplayCTable()

            Case 10

                i = GetInt(WS)

                Dim i3 As Integer
                For i3 = 1 To i
                    Select Case GetInt(WS)
                        Case 1
                            GetInt4(WS, C, T1, J1, J2)
                            PullUp(C, T1, J1, J2)
                        Case 2
                            GetInt4(WS, T1, J1, J2, T3)
                            TTable(T1, J1, J2) = 0
                        Case 3
                            GetInt4(WS, C, J1, J2, T3)
                            CTable(C, J1, J2) = 0
                    End Select
                Next

                DisplayAllTable()

        End Select


        FormMain.SetMenuDo()
        FormEditShow(DoF)

        WriteF = True

    End Sub

    ''' <summary>
    ''' Replays a recorded edit from its string. For a move (1), the first record's block is pulled
    ''' from its old place first; a multi-move (2) reads that record and skips it. Then pending
    ''' records (RP &lt; 0) are pulled and placements put down in recorded order.
    ''' </summary>
    Public Sub ReDoM(ByVal PW As Integer)
        Dim i, T1, C, T2, C1, C2, C3, T4, DoF As Integer
        Dim WS As String = ""
        Dim J1, J2, K1, K2, VC, J3 As Integer
        Dim F As Boolean = False
        Dim WSb As String = ""

        GetDo(DoF, J1, K1, T2, K2, WS, WSb, F)

        With FormDataA(DoF)
            .DataGridView1.CurrentCell = .DataGridView1.Rows(J1 - 1).Cells(K1 - 1)
            Call SetSelectCells(.DataGridView1, J1, K1, T2, K2)
        End With

        Select Case PW
            Case 1
                'コマの移動
                i = GetInt(WS)
                Call GetInt5(WS, C, T1, J1, J2, T2)
                PullUp(C, T1, J1, J2)
                For VC = 1 To i
                    Call GetInt5(WS, C, T1, J1, J2, T2)
                    If T2 < 0 Then
                        PullUp(C, T1, J1, J2)
                    Else
                        PushDown(C, T1, J1, J2)
                    End If
                Next
                DisplayAllTable()
            Case 2
                'コママルチ移動
                i = GetInt(WS)
                Call GetInt5(WS, C, T1, J1, J2, T2)
                For VC = 1 To i
                    Call GetInt5(WS, C, T1, J1, J2, T2)
                    If T2 < 0 Then
                        PullUp(C, T1, J1, J2)
                    Else
                        PushDown(C, T1, J1, J2)
                    End If
                Next
                DisplayAllTable()


            Case 3
                '代入の再実行
                GetInt4(WS, C, T1, J1, J2)
                PushDown(C, T1, J1, J2)
                DisplayAllTable()

            Case 4
                ' 引き抜きの再実行
                i = GetInt(WS)
                For VC = 1 To i
                    GetInt4(WS, C, T1, J1, J2)
                    PullUp(C, T1, J1, J2)
                Next
                DisplayAllTable()

            Case 5, 6
                i = GetInt(WS)
                For VC = 1 To i
                    GetInt4(WS, C, T1, J1, J2)
                    FixM(C, T1, J1, J2)
                Next
                DisplayAllTable()

            Case 7
                '割つけの一括変更の再実行

                ' 教師
                T2 = GetInt(WS)
                i = GetInt(WS)

                For VC = 1 To i
                    GetInt4(WS, T1, J1, J2, C1)
                    TTable(T1, J1, J2) = T2
                Next
                DisplayTTable()

            Case 8
                '監督の一括変更の再実行

                i = GetInt(WS)

                For VC = 1 To i


                    GetInt6(WS, C, J1, J2, T2, T4, C3)
                    CTable(C, J1, J2) = T2
                    ' The new value is written with ETable 0, matching SuppressC, which leaves
                    ' joined blocks unjoined.
                    ETable(C, J1, J2) = 0

                Next
                DisplayCTable()

            Case 9
                ' 連続の一括変更の再実行

                C2 = GetInt(WS)
                i = GetInt(WS)

                For VC = 1 To i
                    GetInt3(WS, C, J1, J3)
                    ' Rebuilds the joined layout as JointC does: span at the top, then -1, -2 and
                    ' so on.
                    ETable(C, J1, J3) = C2
                    T4 = -1
                    For J2 = J3 + 1 To J3 + C2
                        ETable(C, J1, J2) = T4
                        T4 = T4 - 1
                    Next
                Next
                DisplayCTable()

            Case 10

                i = GetInt(WS)

                Dim i3 As Integer
                For i3 = 1 To i
                    Select Case GetInt(WS)
                        Case 1
                            GetInt4(WS, C, T1, J1, J2)

                            PushDown(C, T1, J1, J2)
                        Case 2
                            GetInt4(WS, T1, J1, J2, C1)
                            TTable(T1, J1, J2) = C1
                        Case 3
                            GetInt4(WS, C, J1, J2, C1)
                            CTable(C, J1, J2) = C1
                    End Select
                Next

                DisplayAllTable()

        End Select


        FormMain.SetMenuDo()
        FormEditShow(DoF)

        WriteF = True

    End Sub

    ''' <summary>
    ''' Undo codes from this module are stored with 10 added.
    ''' </summary>
    Private Sub SetDoM(ByVal P As Integer, ByVal QW As Integer, ByVal T1 As Integer, ByVal T2 As Integer, ByVal J1 As Integer, ByVal J2 As Integer, ByVal A As String)

        SetDo(P + 10, QW, T1, J1, T2, J2, A, "", False)

    End Sub

    ''' <summary>
    ''' Writes each integer followed by a comma, without Str's leading space. For example, 12
    ''' becomes "12," and -3 becomes "-3,".
    ''' </summary>
    Private Function SetInt(ByVal A As Integer) As String
        If A >= 0 Then
            SetInt = Mid(Str(A), 2) & ","
        Else
            SetInt = Str(A) & ","
        End If
    End Function

    Private Function SetInt3(ByVal A1 As Integer, ByVal A2 As Integer, ByVal A3 As Integer) As String
        SetInt3 = SetInt(A1) & SetInt(A2) & SetInt(A3)
    End Function

    Private Function SetInt4(ByVal A1 As Integer, ByVal A2 As Integer, ByVal A3 As Integer, ByVal A4 As Integer) As String
        SetInt4 = SetInt(A1) & SetInt(A2) & SetInt(A3) & SetInt(A4)
    End Function

    Private Function SetInt5(ByVal A1 As Integer, ByVal A2 As Integer, ByVal A3 As Integer, ByVal A4 As Integer, ByVal A5 As Integer) As String
        SetInt5 = SetInt(A1) & SetInt(A2) & SetInt(A3) & SetInt(A4) & SetInt(A5)
    End Function

    Private Function SetInt6(ByVal A1 As Integer, ByVal A2 As Integer, ByVal A3 As Integer, ByVal A4 As Integer, ByVal A5 As Integer, ByVal A6 As Integer) As String
        SetInt6 = SetInt(A1) & SetInt(A2) & SetInt(A3) & SetInt(A4) & SetInt(A5) & SetInt(A6)
    End Function

    ''' <summary>
    ''' Takes the text up to the next comma and shortens A past it. Without a comma it takes the
    ''' rest and empties A; Val then reads an empty piece as 0.
    ''' </summary>
    Private Function GetInt(ByRef A As String) As Integer
        Dim p As Integer
        Dim B As String

        p = InStr(A, ",")
        If p = 0 Then
            B = A
            A = ""
        Else
            B = Left(A, p - 1)
            A = Mid(A, p + 1)
        End If
        GetInt = CInt(Val(B))
    End Function

    Private Sub GetInt3(ByRef A As String, ByRef A1 As Integer, ByRef A2 As Integer, ByRef A3 As Integer)
        A1 = GetInt(A)
        A2 = GetInt(A)
        A3 = GetInt(A)
    End Sub

    Private Sub GetInt4(ByRef A As String, ByRef A1 As Integer, ByRef A2 As Integer, ByRef A3 As Integer, ByRef A4 As Integer)
        A1 = GetInt(A)
        A2 = GetInt(A)
        A3 = GetInt(A)
        A4 = GetInt(A)
    End Sub

    Private Sub GetInt5(ByRef A As String, ByRef A1 As Integer, ByRef A2 As Integer, ByRef A3 As Integer, ByRef A4 As Integer, ByRef A5 As Integer)
        A1 = GetInt(A)
        A2 = GetInt(A)
        A3 = GetInt(A)
        A4 = GetInt(A)
        A5 = GetInt(A)
    End Sub

    Private Sub GetInt6(ByRef A As String, ByRef A1 As Integer, ByRef A2 As Integer, ByRef A3 As Integer, ByRef A4 As Integer, ByRef A5 As Integer, ByRef A6 As Integer)
        A1 = GetInt(A)
        A2 = GetInt(A)
        A3 = GetInt(A)
        A4 = GetInt(A)
        A5 = GetInt(A)
        A6 = GetInt(A)
    End Sub

    ''' <summary>
    ''' Moves FormNo to slot 1 and shifts the earlier entries back one place. A number that is not
    ''' found leaves the order unchanged. Example: 3, 5, 7 with 7 becomes 7, 3, 5.
    ''' </summary>
    Public Sub SetFormOrder(ByVal FormNo As Integer)
        Dim i, k As Integer
        For i = 1 To MFormOrder
            If FormOrder(i) = FormNo Then
                For k = i - 1 To 1 Step -1
                    FormOrder(k + 1) = FormOrder(k)
                Next
                FormOrder(1) = FormNo
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Disables the menus, the toolbar and every open data, FormUpKoma and FormResult window,
    ''' noting each in FormF. AllEnabledOn re-enables exactly those windows, so the two calls must
    ''' come in pairs with no change to FormF in between. Both walk FormOrder from slot MFormOrder
    ''' down to 1.
    ''' </summary>
    Public Sub AllEnabledOff()


        Dim frmForm As Object

        With FormMain
            .MenuFile.Enabled = False
            .MenuEdit.Enabled = False
            .MenuView.Enabled = False
            .MenuMain.Enabled = False
            .MenuTool.Enabled = False
            .MenuHelp.Enabled = False
            .Toolbar1.Enabled = False
        End With

        Array.Clear(FormF, 0, FormF.Length)

        For Each frmForm In My.Application.OpenForms
            Select Case CType(frmForm, Form).Name
                Case "FormMain"
                Case "FormData"
                    ' A FormData's FormNo indexes FormF. Numbers below 10 are data grids reached
                    ' through FormDataA.
                    FormF(CType(frmForm, FormData).FormNo) = True
                Case "FormUpKoma"
                    FormF(cFormUpKoma) = True
                Case "FormResult"
                    FormF(cFormResult) = True
            End Select
        Next

        For k As Integer = MFormOrder To 1 Step -1
            If FormF(FormOrder(k)) Then
                Select Case FormOrder(k)
                    Case Is < 10
                        FormDataA(FormOrder(k)).Enabled = False
                    Case cFormUpKoma
                        FormUpKoma.Enabled = False
                    Case cFormResult
                        FormResult.Enabled = False
                End Select
            End If
        Next

    End Sub


    Public Sub AllEnabledOn()


        With FormMain
            .MenuFile.Enabled = True
            .MenuEdit.Enabled = True
            .MenuView.Enabled = True
            .MenuMain.Enabled = True
            .MenuTool.Enabled = True
            .MenuHelp.Enabled = True
            .Toolbar1.Enabled = True
        End With

        For k As Integer = MFormOrder To 1 Step -1
            If FormF(FormOrder(k)) Then
                Select Case FormOrder(k)
                    Case Is < 10
                        FormDataA(FormOrder(k)).Enabled = True
                    Case cFormUpKoma
                        FormUpKoma.Enabled = True
                    Case cFormResult
                        FormResult.Enabled = True
                End Select
            End If
        Next

    End Sub

End Module
