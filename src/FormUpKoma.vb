' Lists the items that could not be assigned, adding one grid row for each SetData1 call, with
' day, period and class name in three columns. Load empties the grid and builds the columns. It
' takes each width from stored settings and falls back to a width derived from LL. FormClosing
' writes the current widths back under the same keys. LoadF is True from the end of Load until
' closing begins.
Option Strict Off
Option Explicit On

Friend Class FormUpKoma
	Inherits System.Windows.Forms.Form
	
	Public LoadF As Boolean
    Dim JN As Integer, NKoma As Integer
    Dim LL(3) As Integer

    Private Sub FormUpKoma_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim K, JMoji As String

        DataGridView1.Font = ScreenFont
        NKoma = 0
        JN = 3
        LL(0) = 4
        LL(1) = 8
        LL(2) = 4
        LL(3) = 4

        SetDGVStyle(DataGridView1)
        With DataGridView1
            .RowCount = NKoma
            .ColumnCount = JN
            .TopLeftHeaderCell.Value = "NO"
            ' When no width is stored, the default comes from LL(0)=4, giving (4+5)*CharWidth+2.
            .RowHeadersWidth = GetKeyInt("FormUpKoma", "ColWidth0", (LL(0) + 5) * CharWidth + 2)
            .TopLeftHeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            JMoji = "日付,時限,教室"
            For i = 1 To JN
                K = ReadStr(JMoji)
                .Columns(i - 1).HeaderCell.Value = K
                .Columns(i - 1).SortMode = DataGridViewColumnSortMode.NotSortable
                ' Str(1) gives " 1" with a leading sign space, and Mid from position 2 drops it,
                ' so column 1 uses the key "ColWidth1".
                .Columns(i - 1).Width = GetKeyInt("FormUpKoma", "ColWidth" & Mid(Str(i), 2), GetCellWidth(K, LL(i) + 4))
            Next i
        End With
        Me.Width = GetFormWidth(DataGridView1)

        LoadForm(Me, Nothing)

        LoadF = True
    End Sub

    Private Sub FormUpKoma_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetFormOrder(cFormUpKoma)
    End Sub

    Private Sub FormUpKoma_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SaveForm(Me, Nothing)
        SetKeyInt("FormUpKoma", "ColWidth0", DataGridView1.RowHeadersWidth)
        For i = 1 To JN
            SetKeyInt("FormUpKoma", "ColWidth" & Mid(Str(i), 2), DataGridView1.Columns(i - 1).Width)
        Next i
        LoadF = False
    End Sub

    ''' <summary>
    ''' Appends one row numbered from 1. X1 goes to GetDayName, K2 indexes HourName (1 to 10), and C
    ''' selects the CName row whose name field is shown.
    ''' </summary>
    Public Sub SetData1(ByVal C As Integer, ByVal X1 As Integer, ByVal K2 As Integer)
        '割付できなかったコマの情報を表示

        NKoma = NKoma + 1
        DataGridView1.RowCount = NKoma
        DataGridView1.Rows(NKoma - 1).HeaderCell.Value = NKoma.ToString
        DataGridView1.Rows(NKoma - 1).Cells(0).Value = GetDayName(X1)
        DataGridView1.Rows(NKoma - 1).Cells(1).Value = HourName(K2)
        DataGridView1.Rows(NKoma - 1).Cells(2).Value = CName(C, jcName)
    End Sub
End Class
