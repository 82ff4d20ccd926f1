' Edits five numbered sets of assignment conditions on working copies, one set per tab, so that
' Cancel or the close box leaves the live Para entries untouched. On load each Para(i) is copied
' into ParaCopy(i), the combo lists are filled from range tables, and SetPara shows
' ParaCopy(ParaP). Switching tabs calls GetPara to save the visible controls into the old copy and
' then SetPara to show the new one. OK saves the current tab, copies all five sets back to Para,
' calls GetPara1 for each, and leaves OkF True. Copy and paste go through ParaCopy1 and ParaCopyF.
Option Strict Off
Option Explicit On
Friend Class FormPara
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Index of the tab whose set is shown; it starts at 0, and GetPara always writes to
	''' ParaCopy(ParaP).
	''' </summary>
	Dim ParaP As Integer
	'チェックボックスコントロール配列
	Dim Check1(13) As CheckBox
	'コンボボックスコントロール配列
	Dim Combo1(13) As ComboBox
	'コンボボックスの範囲（初期値）
	Dim DL() As Integer = {1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 0, 1, 1, 1}
	''' <summary>
	''' DL and DH give the bounds for each Combo1 index; index 10 lists 0 to 5, while indices 11 to
	''' 13 build their lists separately but are still checked against these bounds on Leave.
	''' </summary>
	Dim DH() As Integer = {100, 20, 10, 10, 10, 10, 10, 10, 10, 10, 5, 99, 6000, 1200}

	'条件設定（登録用）
	Dim ParaCopy(4) As ParaType

	Private Sub FormPara_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i, j As Integer
		Dim s As String

		LoadForm(Me, Nothing)

		AdjustControl(chkYearN, cmbYearN, 1)
		AdjustControl(chkNowN, cmbNowN, 1)

		AdjustControl(chkYearTime, cmbYearTime, 1)
		AdjustControl(chkNowTime, cmbNowTime, 1)


		AdjustControl(chkDTot, cmbDTot, 1)
		AdjustControl(chkDCont, cmbDCont, 1)
		AdjustControl(chkDContN, cmbDContN, 1)
		AdjustControl(chkDMin, cmbDMin, 1)
		AdjustControl(chkHTot, cmbHTot, 1)
		AdjustControl(chkHCont, cmbHCont, 1)
		AdjustControl(chkRoomN, cmbRoomN, 1)
		AdjustControl(chkGroupN, cmbGroupN, 1)
		AdjustControl(chkGroup, cmbGroup, 1)
		AdjustControl(chkTRoom, cmbTRoom, 1)

		AdjustControl(chkAux, cmbAux, 1)
		AdjustControl(chkTimeD, cmbTimeD, 1)

		Check1(0) = chkYearN
		Check1(1) = chkNowN
		Check1(2) = chkDTot
		Check1(3) = chkDCont
		Check1(4) = chkDContN
		Check1(5) = chkDMin
		Check1(6) = chkHTot
		Check1(7) = chkHCont
		Check1(8) = chkRoomN
		Check1(9) = chkGroupN
		Check1(10) = chkAux
		Check1(11) = chkTimeD
		Check1(12) = chkYearTime
		Check1(13) = chkNowTime

		Combo1(0) = cmbYearN
		Combo1(1) = cmbNowN
		Combo1(2) = cmbDTot
		Combo1(3) = cmbDCont
		Combo1(4) = cmbDContN
		Combo1(5) = cmbDMin
		Combo1(6) = cmbHTot
		Combo1(7) = cmbHCont
		Combo1(8) = cmbRoomN
		Combo1(9) = cmbGroupN
		Combo1(10) = cmbAux
		Combo1(11) = cmbTimeD
		Combo1(12) = cmbYearTime
		Combo1(13) = cmbNowTime

		For i = 0 To 4
			ParaCopy(i).Initialize()
			' Para is written back only in btnOk_Click, so edits made here are dropped unless OK
			' is pressed.
			CopyPara(Para(i), ParaCopy(i))
		Next i

		'タイトル
		s = "割付条件の設定"
		If SubTitle > "" Then s = s & "［" & SubTitle & "］"
		Me.Text = s

		'コマの移動回数
		s = "1,3,5,7,10,15,20"
		With cmbKX.Items
			.Clear()
			For i = 1 To 7
				.Add(ReadStr(s))
			Next i
		End With

		'コンボボックスの設定
		For j = 0 To 10
			With Combo1(j).Items
				.Clear()
				' For index 0 this adds "1" through "100", which is 100 items.
				For i = DL(j) To DH(j)
					.Add(CStr(i))
				Next i
			End With
		Next j

		With Combo1(11).Items
			.Clear()
			For i = 5 To 60 Step 5
				.Add(CStr(i))
			Next i
		End With

		'時間を追加
		For j = 12 To 13
			With Combo1(j).Items
				.Clear()
				' Index 12 gets 100, 200, …, 6000 (60 items) and index 13 gets 100 to 1200 (12
				' items).
				For i = 100 To DH(j) Step 100
					.Add(CStr(i))
				Next i
			End With
		Next j

		cmbKX.Text = CStr(KX)
		' KXF decides which is editable: the move count cmbKX or the chkDMin/cmbDMin pair, never
		' both.
		If KXF Then
			LabelKX.Enabled = True
			cmbKX.Enabled = True

			chkDMin.Enabled = False
			cmbDMin.Enabled = False
		Else
			LabelKX.Enabled = False
			cmbKX.Enabled = False

			chkDMin.Enabled = True
			cmbDMin.Enabled = True
		End If

		'貼り付けボタン
		btnPaste.Enabled = ParaCopyF

		'最初のタブのデータを表示
		SetPara(ParaCopy(ParaP))

		cmbKX.Select()
	End Sub

	Private Sub FormPara_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
			System.Windows.Forms.Help.ShowHelp(My.Forms.FormMain, HelpFile, HelpNavigator.Topic, "割付条件.htm")
		End If
	End Sub

	Private Sub FormPara_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		OkF = False
	End Sub

	Private Sub FormPara_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		SaveForm(Me, Nothing)
	End Sub

	Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
		Dim i As Integer = CType(sender, TabControl).SelectedIndex

		'一つ前の条件設定ナンバーのデータを取り込み
		GetPara()

		' GetPara ran while ParaP still held the old tab, so the leaving tab's values were saved
		' before ParaP takes the new index.
		ParaP = i
		SetPara(ParaCopy(ParaP))
	End Sub

	Private Sub ComboKX_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbKX.Leave
		With cmbKX
			' The move count is checked against the range 1 to 50.
			CheckTextLeave(.Text, 1, 50, 0)
		End With
	End Sub

	'コンボボックスの範囲チェック
	Private Sub Combo1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDContN.Leave, cmbNowN.Leave, cmbDTot.Leave, cmbDCont.Leave, cmbDMin.Leave, cmbHTot.Leave, cmbHCont.Leave, cmbRoomN.Leave, cmbGroupN.Leave, cmbAux.Leave, cmbTimeD.Leave, cmbYearTime.Leave, cmbNowTime.Leave, cmbYearN.Leave
		' Each combo's Tag must hold its own index in Combo1 so that the matching DL/DH bounds are
		' used.
		Dim i As Integer = CInt(CType(eventSender, ComboBox).Tag)

		With Combo1(i)
			CheckTextLeave(.Text, DL(i), DH(i), 0)
		End With
	End Sub

	'時間Tot（年間回数）の選択が変更された場合の、補助監督回数含める無効/有効
	Private Sub chkYearN_CheckedChanged(sender As Object, e As EventArgs) Handles chkYearN.CheckedChanged
		chkYearAux.Enabled = chkYearN.Checked
	End Sub

	'時間Tot（今回回数）の選択が変更された場合の、補助監督回数含める無効/有効
	Private Sub chkNowN_CheckedChanged(sender As Object, e As EventArgs) Handles chkNowN.CheckedChanged
		chkNowAux.Enabled = chkNowN.Checked
	End Sub

	'時間設定(空き時間の設定)の選択が変更された場合の、担当も対象とする無効/有効
	Private Sub chkTimeD_CheckedChanged(sender As Object, e As EventArgs) Handles chkTimeD.CheckedChanged
		chkTimeTantou.Enabled = chkTimeD.Checked
	End Sub

	Private Sub btnEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCopy.Click, btnPaste.Click, btnInit.Click
		Dim btn As Button = CType(eventSender, System.Windows.Forms.Button)
		' Tag 1 copies the current tab into ParaCopy1, Tag 2 pastes, and Tag 3 unchecks all 14
		' Check1 boxes plus chkGroup and chkTRoom, leaving the combo values as they are.
		Select Case CInt(btn.Tag)
			Case 1
				GetPara()
				' GetPara runs first so the copy includes edits not yet saved by a tab change.
				CopyPara(ParaCopy(ParaP), ParaCopy1)
				ParaCopyF = True
				btnPaste.Enabled = True
			Case 2
				' Paste changes only the controls, and the values reach ParaCopy(ParaP) at the
				' next GetPara.
				SetPara(ParaCopy1)
			Case 3
				For i As Integer = 0 To 13
					Check1(i).Checked = False
				Next i
				chkGroup.Checked = False
				chkTRoom.Checked = False
		End Select
	End Sub

	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Dim i As Integer

		KX = CInt(cmbKX.Text)

		' This saves the visible tab, since the other tabs were already saved when they were left.
		GetPara()

		For i = 0 To 4
			CopyPara(ParaCopy(i), Para(i))
			GetPara1(i)
		Next

		Me.Close()

		' Close raises FormClosing, which clears OkF, so OkF must be set to True after the Close
		' call to stay True.
		OkF = True
	End Sub

	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub SetPara(ByVal Para1 As ParaType)
		Dim i As Integer
		For i = 0 To 13
			Check1(i).Checked = Para1.CheckF(i)
			Combo1(i).Text = CStr(Para1.CheckV(i))
		Next i

		'副コマ
		chkYearAux.Enabled = chkYearN.Checked
		' Enabled is set here as well because CheckedChanged fires only when Checked actually
		' changes, and loading a set with the same value would otherwise leave the Aux boxes
		' stale.
		chkYearAux.Checked = Para1.YearAuxF
		chkNowAux.Enabled = chkNowN.Checked
		chkNowAux.Checked = Para1.NowAuxF

		chkGroup.Checked = Para1.GroupF
		If Para1.GroupP <> 0 Then Para1.GroupP = 1
		' Any GroupP other than 0 is shown as index 1, so a stored 2 selects the second item.
		cmbGroup.SelectedIndex = Para1.GroupP

		chkTRoom.Checked = Para1.TRoomF
		If Para1.TRoomP <> 0 Then Para1.TRoomP = 1
		cmbTRoom.SelectedIndex = Para1.TRoomP

		chkTimeTantou.Enabled = chkTimeD.Checked
		chkTimeTantou.Checked = Para1.TimeTantouF

	End Sub

	''' <summary>
	''' Reads every control into ParaCopy(ParaP), so it must run before ParaP changes or before that
	''' copy is used.
	''' </summary>
	Private Sub GetPara()
		Dim i As Integer
		With ParaCopy(ParaP)
			For i = 0 To 13
				.CheckF(i) = Check1(i).Checked
				.CheckV(i) = CInt(Combo1(i).Text)
			Next i

			'副コマ
			.YearAuxF = chkYearAux.Checked
			.NowAuxF = chkNowAux.Checked

			'グループ内が教室移動
			.GroupF = chkGroup.Checked
			' SelectedIndex is stored as is, so it is -1 when no item is selected.
			.GroupP = cmbGroup.SelectedIndex

			'特定教室の監督
			.TRoomF = chkTRoom.Checked
			.TRoomP = cmbTRoom.SelectedIndex

			'空き時間の設定
			.TimeTantouF = chkTimeTantou.Checked

		End With
	End Sub

End Class
