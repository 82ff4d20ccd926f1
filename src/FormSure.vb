''' <summary>
''' Shows a confirmation grid with one row per moved entry listed in VBMy.MovedT, two leading
''' columns for KNow and KAfter, and NDH further columns whose widths copy the grid on
''' FormDataA(pTableT). DispTKoma fills the cells, and then the cells of each item in MovedKomaP are
''' tinted with MarkColor. Enter or the OK menu closes the form and sets VBMy.OkF to True. Escape,
''' the Cancel menu or any other close leaves it False, because FormClosing clears it. LoadForm
''' restores the layout on load, and SaveForm stores it on close.
''' </summary>
Friend Class FormSure
	Inherits System.Windows.Forms.Form
	Public FixColN As Integer = 2
	
	Private Sub FormSure_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim I As Integer
		Dim i2 As Integer
		Dim J As Integer
		Dim K As Integer
		Dim L As Integer
		' Maps an entry index from MovedT back to its 1-based grid row, so the highlighting pass
		' can find the row of each moved item.
		Dim MovedTN(VBMy.MT) As Integer
		Dim M As Integer
		Dim mC As Integer
		Dim n As Integer
		
		DataGridView1.Font = VBMy.ScreenFont
		
        SetDGVStyle(DataGridView1)
		With DataGridView1
			.RowCount = VBMy.NMoved
			.ColumnCount = VBMy.NDH + 2
			' Freezing column 1 also freezes column 0, so both the 今回 and 年間 columns stay visible
			' while scrolling sideways.
			DataGridView1.Columns(1).Frozen = True
			.TopLeftHeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
			.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
			For K = 1 To 2
				.Columns(K - 1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns(K - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			Next K
			.RowHeadersWidth = VBMy.FormDataA(VBMy.pTableT).DataGridView1.RowHeadersWidth
			For L = 1 To VBMy.NDH + 2
				.Columns(L - 1).SortMode = DataGridViewColumnSortMode.NotSortable
				.Columns(L - 1).Width = VBMy.FormDataA(VBMy.pTableT).DataGridView1.Columns(L - 1).Width
			Next L
		End With 
		Me.Width = GetFormWidth(DataGridView1)
		LoadForm(Me, Nothing)
		SetTitleDH(DataGridView1, VBMy.NMoved, FixColN)
		DataGridView1.Columns(0).HeaderCell.Value = "今回"
		DataGridView1.Columns(1).HeaderCell.Value = "年間"
		For I = 1 To VBMy.NMoved
			i2 = VBMy.MovedT(I)
			MovedTN(i2) = I
			DataGridView1.Rows(I - 1).HeaderCell.Value = VBMy.TName(i2, VBMy.jtName)
			DataGridView1.Rows(I - 1).Cells(0).Value = VBMy.KNow(i2)
			DataGridView1.Rows(I - 1).Cells(1).Value = VBMy.KAfter(i2)
			For J = 1 To VBMy.NDH
				DispTKoma(DataGridView1, I, i2, VBMy.ColD(J), VBMy.ColH(J))
			Next J
		Next I
		For I = 1 To VBMy.MovedKomaN
			M = VBMy.MovedKomaP(I)
			mC = MovedTN(VBMy.RT(M)) - 1
			n = System.Math.Abs(VBMy.TTable(VBMy.RT(M), VBMy.RD(M), VBMy.RH(M)))
			J = VBMy.ETable(n, VBMy.RD(M), VBMy.RH(M))
			For K = 0 To J
				' This is the grid column for span step K: the ColPos position plus 1, which
				' covers the two leading columns in zero-based indexing. K runs from 0 to J, so
				' J+1 cells are marked; for example, ColPos 3 and J 1 mark columns 4 and 5.
				L = VBMy.ColPos(VBMy.RD(M), VBMy.RH(M)) + 2 + K - 1
				DataGridView1.Rows(mC).Cells(L).Style.BackColor = VBMy.MarkColor
			Next K
		Next I
		
		' Needs at least one moved row, since Rows(0) is addressed directly.
		DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
	End Sub
	
	Private Sub FormSure_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			System.Windows.Forms.Help.ShowHelp(FormMain, HelpFile, System.Windows.Forms.HelpNavigator.Topic, Me.Text & ".htm")
		ElseIf KeyCode = System.Windows.Forms.Keys.Return Then 
			Me.Close()
			VBMy.OkF = True
		ElseIf KeyCode = System.Windows.Forms.Keys.Escape Then 
			Me.Close()
		End If
	End Sub
	
	Private Sub FormSure_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		VBMy.OkF = False
	End Sub
	
	Private Sub FormSure_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		SaveForm(Me, Nothing)
	End Sub
	
	Private Sub mnuOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOk.Click
		Me.Close()
		VBMy.OkF = True
	End Sub
	
	Private Sub mnuCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCancel.Click
		Me.Close()
	End Sub
End Class
