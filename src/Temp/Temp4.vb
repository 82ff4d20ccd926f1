' TEMPORARY signatures for issue 4; replaced by the real VBAll members.
Partial Module VBAll
    Public Sub GetSelectCells(ByVal D As DataGridView, ByRef R1 As Integer, ByRef C1 As Integer, ByRef R2 As Integer, ByRef C2 As Integer)
    End Sub
    Public Sub SetSelectCells(ByVal D As DataGridView, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer)
    End Sub
    Public Sub SetSelectRows(ByVal D As DataGridView, ByVal R1 As Integer, ByVal R2 As Integer)
    End Sub
    Public Sub GetSelectRows(ByVal D As DataGridView, ByRef R1 As Integer, ByRef R2 As Integer)
    End Sub
    Public Sub GetSelectColumns(ByVal D As DataGridView, ByRef C1 As Integer, ByRef C2 As Integer)
    End Sub
    Public Sub SetSelectDGV(ByVal D As DataGridView, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer, ByVal RowF As Boolean)
    End Sub
    Public Function CheckSelectRow(ByVal D As DataGridView) As Boolean
        Return False
    End Function
    Public Sub SetCellPos(ByVal D As DataGridView, ByVal X As Integer, ByVal Y As Integer)
    End Sub
    Public Function GetBlockData(ByVal D As DataGridView, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer) As String
        Return ""
    End Function
    Public Sub SetBlockData(ByVal D As DataGridView, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer, ByVal T As String)
    End Sub
    Public Sub FillData(ByVal D As DataGridView, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer, ByVal V As String)
    End Sub
    Public Sub AddNullData(ByRef T As String, ByVal N As Integer)
    End Sub
    Public Sub GetClipData()
    End Sub
    Public Sub SetClipData()
    End Sub
End Module
