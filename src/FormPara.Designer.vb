<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FormPara
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要なため、残しておいてください。
        InitializeComponent()
    End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkNowAux As System.Windows.Forms.CheckBox
	Public WithEvents chkYearAux As System.Windows.Forms.CheckBox
	Public WithEvents cmbDMin As System.Windows.Forms.ComboBox
	Public WithEvents chkDMin As System.Windows.Forms.CheckBox
	Public WithEvents cmbGroupN As System.Windows.Forms.ComboBox
	Public WithEvents chkGroupN As System.Windows.Forms.CheckBox
	Public WithEvents cmbAux As System.Windows.Forms.ComboBox
	Public WithEvents chkAux As System.Windows.Forms.CheckBox
	Public WithEvents cmbTimeD As System.Windows.Forms.ComboBox
	Public WithEvents chkTimeD As System.Windows.Forms.CheckBox
	Public WithEvents cmbRoomN As System.Windows.Forms.ComboBox
	Public WithEvents cmbHCont As System.Windows.Forms.ComboBox
	Public WithEvents cmbHTot As System.Windows.Forms.ComboBox
	Public WithEvents cmbDContN As System.Windows.Forms.ComboBox
	Public WithEvents cmbDCont As System.Windows.Forms.ComboBox
	Public WithEvents cmbDTot As System.Windows.Forms.ComboBox
	Public WithEvents cmbNowN As System.Windows.Forms.ComboBox
	Public WithEvents cmbYearN As System.Windows.Forms.ComboBox
	Public WithEvents chkRoomN As System.Windows.Forms.CheckBox
	Public WithEvents chkNowN As System.Windows.Forms.CheckBox
	Public WithEvents chkYearN As System.Windows.Forms.CheckBox
	Public WithEvents chkHCont As System.Windows.Forms.CheckBox
	Public WithEvents chkHTot As System.Windows.Forms.CheckBox
	Public WithEvents chkDContN As System.Windows.Forms.CheckBox
	Public WithEvents chkDCont As System.Windows.Forms.CheckBox
	Public WithEvents chkDTot As System.Windows.Forms.CheckBox
	Public WithEvents cmbKX As System.Windows.Forms.ComboBox
	Public WithEvents btnCancel As System.Windows.Forms.Button
	Public WithEvents btnOK As System.Windows.Forms.Button
	Public WithEvents LabelKX As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelKX = New System.Windows.Forms.Label()
        Me.chkNowAux = New System.Windows.Forms.CheckBox()
        Me.chkYearAux = New System.Windows.Forms.CheckBox()
        Me.cmbDMin = New System.Windows.Forms.ComboBox()
        Me.chkDMin = New System.Windows.Forms.CheckBox()
        Me.cmbGroupN = New System.Windows.Forms.ComboBox()
        Me.chkGroupN = New System.Windows.Forms.CheckBox()
        Me.cmbAux = New System.Windows.Forms.ComboBox()
        Me.chkAux = New System.Windows.Forms.CheckBox()
        Me.cmbTimeD = New System.Windows.Forms.ComboBox()
        Me.chkTimeD = New System.Windows.Forms.CheckBox()
        Me.cmbRoomN = New System.Windows.Forms.ComboBox()
        Me.cmbHCont = New System.Windows.Forms.ComboBox()
        Me.cmbHTot = New System.Windows.Forms.ComboBox()
        Me.cmbDContN = New System.Windows.Forms.ComboBox()
        Me.cmbDCont = New System.Windows.Forms.ComboBox()
        Me.cmbDTot = New System.Windows.Forms.ComboBox()
        Me.cmbNowN = New System.Windows.Forms.ComboBox()
        Me.cmbYearN = New System.Windows.Forms.ComboBox()
        Me.chkRoomN = New System.Windows.Forms.CheckBox()
        Me.chkNowN = New System.Windows.Forms.CheckBox()
        Me.chkYearN = New System.Windows.Forms.CheckBox()
        Me.chkHCont = New System.Windows.Forms.CheckBox()
        Me.chkHTot = New System.Windows.Forms.CheckBox()
        Me.chkDContN = New System.Windows.Forms.CheckBox()
        Me.chkDCont = New System.Windows.Forms.CheckBox()
        Me.chkDTot = New System.Windows.Forms.CheckBox()
        Me.cmbKX = New System.Windows.Forms.ComboBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.chkGroup = New System.Windows.Forms.CheckBox()
        Me.chkTRoom = New System.Windows.Forms.CheckBox()
        Me.cmbTRoom = New System.Windows.Forms.ComboBox()
        Me.chkYearTime = New System.Windows.Forms.CheckBox()
        Me.chkNowTime = New System.Windows.Forms.CheckBox()
        Me.cmbYearTime = New System.Windows.Forms.ComboBox()
        Me.cmbNowTime = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkTimeTantou = New System.Windows.Forms.CheckBox()
        Me.cmbGroup = New System.Windows.Forms.ComboBox()
        Me.btnInit = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelKX
        '
        Me.LabelKX.AutoSize = True
        Me.LabelKX.Location = New System.Drawing.Point(8, 15)
        Me.LabelKX.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelKX.Name = "LabelKX"
        Me.LabelKX.Size = New System.Drawing.Size(155, 15)
        Me.LabelKX.TabIndex = 2
        Me.LabelKX.Text = "コマの移動回数（1～50）"
        Me.ToolTip1.SetToolTip(Me.LabelKX, "コマの割付や移動を行うときに何手先まで考えるかと言う数値です。")
        '
        'chkNowAux
        '
        Me.chkNowAux.AutoSize = True
        Me.chkNowAux.Location = New System.Drawing.Point(53, 101)
        Me.chkNowAux.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNowAux.Name = "chkNowAux"
        Me.chkNowAux.Size = New System.Drawing.Size(168, 19)
        Me.chkNowAux.TabIndex = 5
        Me.chkNowAux.Text = "補助監督回数を含める"
        Me.chkNowAux.UseVisualStyleBackColor = False
        '
        'chkYearAux
        '
        Me.chkYearAux.AutoSize = True
        Me.chkYearAux.Location = New System.Drawing.Point(51, 44)
        Me.chkYearAux.Margin = New System.Windows.Forms.Padding(4)
        Me.chkYearAux.Name = "chkYearAux"
        Me.chkYearAux.Size = New System.Drawing.Size(168, 19)
        Me.chkYearAux.TabIndex = 2
        Me.chkYearAux.Text = "補助監督回数を含める"
        Me.chkYearAux.UseVisualStyleBackColor = False
        '
        'cmbDMin
        '
        Me.cmbDMin.Location = New System.Drawing.Point(145, 298)
        Me.cmbDMin.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbDMin.MaxLength = 2
        Me.cmbDMin.Name = "cmbDMin"
        Me.cmbDMin.Size = New System.Drawing.Size(64, 23)
        Me.cmbDMin.TabIndex = 17
        Me.cmbDMin.Tag = "5"
        Me.cmbDMin.Text = "Combo3"
        '
        'chkDMin
        '
        Me.chkDMin.AutoSize = True
        Me.chkDMin.Location = New System.Drawing.Point(19, 299)
        Me.chkDMin.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDMin.Name = "chkDMin"
        Me.chkDMin.Size = New System.Drawing.Size(283, 19)
        Me.chkDMin.TabIndex = 16
        Me.chkDMin.Text = "１日の監督回数を　□□□　回以上にする"
        Me.chkDMin.UseVisualStyleBackColor = False
        '
        'cmbGroupN
        '
        Me.cmbGroupN.Location = New System.Drawing.Point(200, 438)
        Me.cmbGroupN.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbGroupN.MaxLength = 2
        Me.cmbGroupN.Name = "cmbGroupN"
        Me.cmbGroupN.Size = New System.Drawing.Size(64, 23)
        Me.cmbGroupN.TabIndex = 25
        Me.cmbGroupN.Tag = "9"
        Me.cmbGroupN.Text = "Combo3"
        '
        'chkGroupN
        '
        Me.chkGroupN.AutoSize = True
        Me.chkGroupN.Location = New System.Drawing.Point(19, 439)
        Me.chkGroupN.Margin = New System.Windows.Forms.Padding(4)
        Me.chkGroupN.Name = "chkGroupN"
        Me.chkGroupN.Size = New System.Drawing.Size(331, 19)
        Me.chkGroupN.TabIndex = 24
        Me.chkGroupN.Text = "同じグループの監督回数を　□□□　回以下にする"
        Me.chkGroupN.UseVisualStyleBackColor = False
        '
        'cmbAux
        '
        Me.cmbAux.Location = New System.Drawing.Point(145, 538)
        Me.cmbAux.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAux.MaxLength = 2
        Me.cmbAux.Name = "cmbAux"
        Me.cmbAux.Size = New System.Drawing.Size(64, 23)
        Me.cmbAux.TabIndex = 30
        Me.cmbAux.Tag = "10"
        Me.cmbAux.Text = "Combo3"
        '
        'chkAux
        '
        Me.chkAux.AutoSize = True
        Me.chkAux.Location = New System.Drawing.Point(19, 539)
        Me.chkAux.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAux.Name = "chkAux"
        Me.chkAux.Size = New System.Drawing.Size(276, 19)
        Me.chkAux.TabIndex = 29
        Me.chkAux.Text = "補助監督回数を　□□□　回以下にする"
        Me.chkAux.UseVisualStyleBackColor = False
        '
        'cmbTimeD
        '
        Me.cmbTimeD.Location = New System.Drawing.Point(109, 568)
        Me.cmbTimeD.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTimeD.MaxLength = 2
        Me.cmbTimeD.Name = "cmbTimeD"
        Me.cmbTimeD.Size = New System.Drawing.Size(64, 23)
        Me.cmbTimeD.TabIndex = 32
        Me.cmbTimeD.Tag = "11"
        Me.cmbTimeD.Text = "Combo3"
        '
        'chkTimeD
        '
        Me.chkTimeD.AutoSize = True
        Me.chkTimeD.Location = New System.Drawing.Point(19, 570)
        Me.chkTimeD.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTimeD.Name = "chkTimeD"
        Me.chkTimeD.Size = New System.Drawing.Size(260, 19)
        Me.chkTimeD.TabIndex = 31
        Me.chkTimeD.Text = "空き時間を　□□□　分以上確保する"
        Me.chkTimeD.UseVisualStyleBackColor = False
        '
        'cmbRoomN
        '
        Me.cmbRoomN.Location = New System.Drawing.Point(181, 408)
        Me.cmbRoomN.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbRoomN.MaxLength = 2
        Me.cmbRoomN.Name = "cmbRoomN"
        Me.cmbRoomN.Size = New System.Drawing.Size(64, 23)
        Me.cmbRoomN.TabIndex = 23
        Me.cmbRoomN.Tag = "8"
        Me.cmbRoomN.Text = "Combo3"
        '
        'cmbHCont
        '
        Me.cmbHCont.Location = New System.Drawing.Point(213, 368)
        Me.cmbHCont.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbHCont.MaxLength = 2
        Me.cmbHCont.Name = "cmbHCont"
        Me.cmbHCont.Size = New System.Drawing.Size(64, 23)
        Me.cmbHCont.TabIndex = 21
        Me.cmbHCont.Tag = "7"
        Me.cmbHCont.Text = "Combo3"
        '
        'cmbHTot
        '
        Me.cmbHTot.Location = New System.Drawing.Point(181, 338)
        Me.cmbHTot.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbHTot.MaxLength = 2
        Me.cmbHTot.Name = "cmbHTot"
        Me.cmbHTot.Size = New System.Drawing.Size(64, 23)
        Me.cmbHTot.TabIndex = 19
        Me.cmbHTot.Tag = "6"
        Me.cmbHTot.Text = "Combo3"
        '
        'cmbDContN
        '
        Me.cmbDContN.Location = New System.Drawing.Point(145, 268)
        Me.cmbDContN.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbDContN.MaxLength = 2
        Me.cmbDContN.Name = "cmbDContN"
        Me.cmbDContN.Size = New System.Drawing.Size(64, 23)
        Me.cmbDContN.TabIndex = 15
        Me.cmbDContN.Tag = "4"
        Me.cmbDContN.Text = "Combo3"
        '
        'cmbDCont
        '
        Me.cmbDCont.Location = New System.Drawing.Point(145, 238)
        Me.cmbDCont.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbDCont.MaxLength = 2
        Me.cmbDCont.Name = "cmbDCont"
        Me.cmbDCont.Size = New System.Drawing.Size(64, 23)
        Me.cmbDCont.TabIndex = 13
        Me.cmbDCont.Tag = "3"
        Me.cmbDCont.Text = "Combo3"
        '
        'cmbDTot
        '
        Me.cmbDTot.Location = New System.Drawing.Point(145, 208)
        Me.cmbDTot.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbDTot.MaxLength = 2
        Me.cmbDTot.Name = "cmbDTot"
        Me.cmbDTot.Size = New System.Drawing.Size(64, 23)
        Me.cmbDTot.TabIndex = 11
        Me.cmbDTot.Tag = "2"
        Me.cmbDTot.Text = "Combo3"
        '
        'cmbNowN
        '
        Me.cmbNowN.Location = New System.Drawing.Point(155, 72)
        Me.cmbNowN.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbNowN.MaxLength = 3
        Me.cmbNowN.Name = "cmbNowN"
        Me.cmbNowN.Size = New System.Drawing.Size(64, 23)
        Me.cmbNowN.TabIndex = 4
        Me.cmbNowN.Tag = "1"
        Me.cmbNowN.Text = "Combo3"
        '
        'cmbYearN
        '
        Me.cmbYearN.Location = New System.Drawing.Point(155, 15)
        Me.cmbYearN.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbYearN.MaxLength = 3
        Me.cmbYearN.Name = "cmbYearN"
        Me.cmbYearN.Size = New System.Drawing.Size(64, 23)
        Me.cmbYearN.TabIndex = 1
        Me.cmbYearN.Tag = "0"
        Me.cmbYearN.Text = "Combo3"
        '
        'chkRoomN
        '
        Me.chkRoomN.AutoSize = True
        Me.chkRoomN.Location = New System.Drawing.Point(19, 409)
        Me.chkRoomN.Margin = New System.Windows.Forms.Padding(4)
        Me.chkRoomN.Name = "chkRoomN"
        Me.chkRoomN.Size = New System.Drawing.Size(314, 19)
        Me.chkRoomN.TabIndex = 22
        Me.chkRoomN.Text = "同じ教室の監督回数を　□□□　回以下にする"
        Me.chkRoomN.UseVisualStyleBackColor = False
        '
        'chkNowN
        '
        Me.chkNowN.AutoSize = True
        Me.chkNowN.Location = New System.Drawing.Point(19, 74)
        Me.chkNowN.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNowN.Name = "chkNowN"
        Me.chkNowN.Size = New System.Drawing.Size(288, 19)
        Me.chkNowN.TabIndex = 3
        Me.chkNowN.Text = "今回の監督回数を　□□□　回以下にする"
        Me.chkNowN.UseVisualStyleBackColor = False
        '
        'chkYearN
        '
        Me.chkYearN.AutoSize = True
        Me.chkYearN.Location = New System.Drawing.Point(19, 18)
        Me.chkYearN.Margin = New System.Windows.Forms.Padding(4)
        Me.chkYearN.Name = "chkYearN"
        Me.chkYearN.Size = New System.Drawing.Size(288, 19)
        Me.chkYearN.TabIndex = 0
        Me.chkYearN.Text = "年間の監督回数を　□□□　回以下にする"
        Me.chkYearN.UseVisualStyleBackColor = False
        '
        'chkHCont
        '
        Me.chkHCont.AutoSize = True
        Me.chkHCont.Location = New System.Drawing.Point(19, 369)
        Me.chkHCont.Margin = New System.Windows.Forms.Padding(4)
        Me.chkHCont.Name = "chkHCont"
        Me.chkHCont.Size = New System.Drawing.Size(359, 19)
        Me.chkHCont.TabIndex = 20
        Me.chkHCont.Text = "同じ時限の連続監督時数を　□□□　時間以下にする"
        Me.chkHCont.UseVisualStyleBackColor = False
        '
        'chkHTot
        '
        Me.chkHTot.AutoSize = True
        Me.chkHTot.Location = New System.Drawing.Point(19, 339)
        Me.chkHTot.Margin = New System.Windows.Forms.Padding(4)
        Me.chkHTot.Name = "chkHTot"
        Me.chkHTot.Size = New System.Drawing.Size(314, 19)
        Me.chkHTot.TabIndex = 18
        Me.chkHTot.Text = "同じ時限の監督回数を　□□□　回以下にする"
        Me.chkHTot.UseVisualStyleBackColor = False
        '
        'chkDContN
        '
        Me.chkDContN.AutoSize = True
        Me.chkDContN.Location = New System.Drawing.Point(19, 269)
        Me.chkDContN.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDContN.Name = "chkDContN"
        Me.chkDContN.Size = New System.Drawing.Size(276, 19)
        Me.chkDContN.TabIndex = 14
        Me.chkDContN.Text = "連続監督回数を　□□□　回以下にする"
        Me.chkDContN.UseVisualStyleBackColor = False
        '
        'chkDCont
        '
        Me.chkDCont.AutoSize = True
        Me.chkDCont.Location = New System.Drawing.Point(19, 239)
        Me.chkDCont.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDCont.Name = "chkDCont"
        Me.chkDCont.Size = New System.Drawing.Size(291, 19)
        Me.chkDCont.TabIndex = 12
        Me.chkDCont.Text = "連続監督時数を　□□□　時間以下にする"
        Me.chkDCont.UseVisualStyleBackColor = False
        '
        'chkDTot
        '
        Me.chkDTot.AutoSize = True
        Me.chkDTot.Location = New System.Drawing.Point(19, 209)
        Me.chkDTot.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDTot.Name = "chkDTot"
        Me.chkDTot.Size = New System.Drawing.Size(283, 19)
        Me.chkDTot.TabIndex = 10
        Me.chkDTot.Text = "１日の監督回数を　□□□　回以下にする"
        Me.chkDTot.UseVisualStyleBackColor = False
        '
        'cmbKX
        '
        Me.cmbKX.Location = New System.Drawing.Point(187, 10)
        Me.cmbKX.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbKX.MaxLength = 2
        Me.cmbKX.Name = "cmbKX"
        Me.cmbKX.Size = New System.Drawing.Size(64, 23)
        Me.cmbKX.TabIndex = 0
        Me.cmbKX.Text = "Combo1"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(205, 696)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(119, 41)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(44, 696)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(119, 41)
        Me.btnOK.TabIndex = 33
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'chkGroup
        '
        Me.chkGroup.AutoSize = True
        Me.chkGroup.Location = New System.Drawing.Point(19, 469)
        Me.chkGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.chkGroup.Name = "chkGroup"
        Me.chkGroup.Size = New System.Drawing.Size(265, 19)
        Me.chkGroup.TabIndex = 26
        Me.chkGroup.Text = "グループが同じ教室を監督　□□□□　"
        Me.chkGroup.UseVisualStyleBackColor = False
        '
        'chkTRoom
        '
        Me.chkTRoom.AutoSize = True
        Me.chkTRoom.Location = New System.Drawing.Point(19, 499)
        Me.chkTRoom.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTRoom.Name = "chkTRoom"
        Me.chkTRoom.Size = New System.Drawing.Size(234, 19)
        Me.chkTRoom.TabIndex = 27
        Me.chkTRoom.Text = "特定教室　□□□□　を監督する"
        Me.chkTRoom.UseVisualStyleBackColor = False
        '
        'cmbTRoom
        '
        Me.cmbTRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTRoom.Items.AddRange(New Object() {"のみ", "以外"})
        Me.cmbTRoom.Location = New System.Drawing.Point(109, 498)
        Me.cmbTRoom.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTRoom.MaxLength = 2
        Me.cmbTRoom.Name = "cmbTRoom"
        Me.cmbTRoom.Size = New System.Drawing.Size(64, 23)
        Me.cmbTRoom.TabIndex = 28
        Me.cmbTRoom.Tag = "9"
        '
        'chkYearTime
        '
        Me.chkYearTime.AutoSize = True
        Me.chkYearTime.Location = New System.Drawing.Point(19, 139)
        Me.chkYearTime.Margin = New System.Windows.Forms.Padding(4)
        Me.chkYearTime.Name = "chkYearTime"
        Me.chkYearTime.Size = New System.Drawing.Size(303, 19)
        Me.chkYearTime.TabIndex = 6
        Me.chkYearTime.Text = "年間の監督時間を　□□□□　分以下にする"
        Me.chkYearTime.UseVisualStyleBackColor = False
        '
        'chkNowTime
        '
        Me.chkNowTime.AutoSize = True
        Me.chkNowTime.Location = New System.Drawing.Point(19, 169)
        Me.chkNowTime.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNowTime.Name = "chkNowTime"
        Me.chkNowTime.Size = New System.Drawing.Size(303, 19)
        Me.chkNowTime.TabIndex = 8
        Me.chkNowTime.Text = "今回の監督時間を　□□□□　分以下にする"
        Me.chkNowTime.UseVisualStyleBackColor = False
        '
        'cmbYearTime
        '
        Me.cmbYearTime.Location = New System.Drawing.Point(163, 135)
        Me.cmbYearTime.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbYearTime.MaxLength = 4
        Me.cmbYearTime.Name = "cmbYearTime"
        Me.cmbYearTime.Size = New System.Drawing.Size(64, 23)
        Me.cmbYearTime.TabIndex = 7
        Me.cmbYearTime.Tag = "12"
        Me.cmbYearTime.Text = "Combo3"
        '
        'cmbNowTime
        '
        Me.cmbNowTime.Location = New System.Drawing.Point(163, 166)
        Me.cmbNowTime.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbNowTime.MaxLength = 4
        Me.cmbNowTime.Name = "cmbNowTime"
        Me.cmbNowTime.Size = New System.Drawing.Size(64, 23)
        Me.cmbNowTime.TabIndex = 9
        Me.cmbNowTime.Tag = "13"
        Me.cmbNowTime.Text = "Combo3"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(13, 41)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(443, 636)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(435, 607)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "1"
        Me.TabPage1.Text = "A"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(435, 607)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "2"
        Me.TabPage2.Text = "B"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(435, 607)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "3"
        Me.TabPage3.Text = "C"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(435, 607)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "4"
        Me.TabPage4.Text = "D"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(435, 607)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Tag = "5"
        Me.TabPage5.Text = "E"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkTimeTantou)
        Me.Panel1.Controls.Add(Me.cmbGroup)
        Me.Panel1.Controls.Add(Me.btnInit)
        Me.Panel1.Controls.Add(Me.btnPaste)
        Me.Panel1.Controls.Add(Me.cmbNowN)
        Me.Panel1.Controls.Add(Me.btnCopy)
        Me.Panel1.Controls.Add(Me.cmbYearN)
        Me.Panel1.Controls.Add(Me.cmbNowTime)
        Me.Panel1.Controls.Add(Me.cmbYearTime)
        Me.Panel1.Controls.Add(Me.chkNowTime)
        Me.Panel1.Controls.Add(Me.chkYearTime)
        Me.Panel1.Controls.Add(Me.cmbTRoom)
        Me.Panel1.Controls.Add(Me.chkGroup)
        Me.Panel1.Controls.Add(Me.chkNowAux)
        Me.Panel1.Controls.Add(Me.chkYearAux)
        Me.Panel1.Controls.Add(Me.cmbDMin)
        Me.Panel1.Controls.Add(Me.cmbDTot)
        Me.Panel1.Controls.Add(Me.chkDMin)
        Me.Panel1.Controls.Add(Me.cmbDCont)
        Me.Panel1.Controls.Add(Me.cmbGroupN)
        Me.Panel1.Controls.Add(Me.cmbDContN)
        Me.Panel1.Controls.Add(Me.chkGroupN)
        Me.Panel1.Controls.Add(Me.cmbHTot)
        Me.Panel1.Controls.Add(Me.cmbAux)
        Me.Panel1.Controls.Add(Me.cmbHCont)
        Me.Panel1.Controls.Add(Me.chkAux)
        Me.Panel1.Controls.Add(Me.cmbRoomN)
        Me.Panel1.Controls.Add(Me.cmbTimeD)
        Me.Panel1.Controls.Add(Me.chkTimeD)
        Me.Panel1.Controls.Add(Me.chkYearN)
        Me.Panel1.Controls.Add(Me.chkNowN)
        Me.Panel1.Controls.Add(Me.chkDTot)
        Me.Panel1.Controls.Add(Me.chkDCont)
        Me.Panel1.Controls.Add(Me.chkDContN)
        Me.Panel1.Controls.Add(Me.chkHTot)
        Me.Panel1.Controls.Add(Me.chkHCont)
        Me.Panel1.Controls.Add(Me.chkRoomN)
        Me.Panel1.Controls.Add(Me.chkTRoom)
        Me.Panel1.Location = New System.Drawing.Point(15, 65)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(437, 625)
        Me.Panel1.TabIndex = 0
        '
        'chkTimeTantou
        '
        Me.chkTimeTantou.AutoSize = True
        Me.chkTimeTantou.Location = New System.Drawing.Point(51, 596)
        Me.chkTimeTantou.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTimeTantou.Name = "chkTimeTantou"
        Me.chkTimeTantou.Size = New System.Drawing.Size(133, 19)
        Me.chkTimeTantou.TabIndex = 39
        Me.chkTimeTantou.Text = "担当も対象とする"
        Me.chkTimeTantou.UseVisualStyleBackColor = False
        '
        'cmbGroup
        '
        Me.cmbGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroup.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbGroup.Location = New System.Drawing.Point(200, 467)
        Me.cmbGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbGroup.MaxLength = 2
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(64, 23)
        Me.cmbGroup.TabIndex = 38
        Me.cmbGroup.Tag = "9"
        '
        'btnInit
        '
        Me.btnInit.Location = New System.Drawing.Point(341, 92)
        Me.btnInit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnInit.Name = "btnInit"
        Me.btnInit.Size = New System.Drawing.Size(76, 31)
        Me.btnInit.TabIndex = 37
        Me.btnInit.Tag = "3"
        Me.btnInit.Text = "初期化"
        Me.btnInit.UseVisualStyleBackColor = False
        '
        'btnPaste
        '
        Me.btnPaste.Location = New System.Drawing.Point(341, 54)
        Me.btnPaste.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(76, 31)
        Me.btnPaste.TabIndex = 36
        Me.btnPaste.Tag = "2"
        Me.btnPaste.Text = "貼り付け"
        Me.btnPaste.UseVisualStyleBackColor = False
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(341, 15)
        Me.btnCopy.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(76, 31)
        Me.btnCopy.TabIndex = 35
        Me.btnCopy.Tag = "1"
        Me.btnCopy.Text = "コピー"
        Me.btnCopy.UseVisualStyleBackColor = False
        '
        'FormPara
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(467, 747)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmbKX)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.LabelKX)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPara"
        Me.Text = "割付条件の設定"
        Me.TabControl1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents chkGroup As System.Windows.Forms.CheckBox
    Public WithEvents chkTRoom As System.Windows.Forms.CheckBox
    Public WithEvents cmbTRoom As System.Windows.Forms.ComboBox
    Public WithEvents chkYearTime As System.Windows.Forms.CheckBox
    Public WithEvents chkNowTime As System.Windows.Forms.CheckBox
    Public WithEvents cmbYearTime As System.Windows.Forms.ComboBox
    Public WithEvents cmbNowTime As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents btnPaste As System.Windows.Forms.Button
    Public WithEvents btnCopy As System.Windows.Forms.Button
    Public WithEvents btnInit As System.Windows.Forms.Button
    Public WithEvents cmbGroup As System.Windows.Forms.ComboBox
    Public WithEvents chkTimeTantou As System.Windows.Forms.CheckBox
#End Region
End Class
