' TEMPORARY signatures for issue 3; replaced by the real VBAll members.
Partial Module VBAll
    Public SysPath As String, LocalAppDataPath As String, LocalUserDataPath As String, ProjectSubFolder As String = ProjectName
    Public HelpFile As String, LoadIniF As Boolean, TextF As Boolean
    Public Sub SystemError(ByVal ex As Exception)
    End Sub
    Public Sub MsgOkE(ByVal M As String)
    End Sub
    Public Sub MsgOkI(ByVal M As String)
    End Sub
    Public Sub swOpen(ByVal P As String, ByVal A As Boolean)
    End Sub
    Public Sub swWriteData(ByVal S As String)
    End Sub
    Public Sub swWriteData(ByVal S As Integer)
    End Sub
    Public Sub swWriteData(ByVal S As Boolean)
    End Sub
    Public Sub swWriteData(ByVal S As Single)
    End Sub
    Public Sub swWriteLine(ByVal S As String)
    End Sub
    Public Sub swClose()
    End Sub
    Public Sub srOpen(ByVal P As String)
    End Sub
    Public Sub srReadData(ByRef S As String)
    End Sub
    Public Sub srReadData(ByRef S As Integer)
    End Sub
    Public Sub srReadData(ByRef S As Boolean)
    End Sub
    Public Sub srReadData(ByRef S As Single)
    End Sub
    Public Sub srClose()
    End Sub
    Public Function ReadStr(ByRef S As String) As String
        S = "" : Return ""
    End Function
    Public Function UStr(ByVal S As String, ByVal L As Integer) As String
        Return S
    End Function
    Public Function UInt(ByVal N As Integer, ByVal L As Integer) As String
        Return CStr(N)
    End Function
    Public Function IVal(ByVal S As String) As Integer
        Return Val(S)
    End Function
    Public Sub Swap(ByRef A As Integer, ByRef B As Integer)
    End Sub
    Public Sub CheckTextLeave(ByRef T As String, ByVal Min As Integer, ByVal Max As Integer, ByVal X As Integer)
    End Sub
    Public Sub GetAppPath()
    End Sub
    Public Sub CheckExt(ByVal E As String)
    End Sub
    Public Function GetKeyInt(ByVal S As String, ByVal K As String, ByVal D As Integer) As Integer
        Return D
    End Function
    Public Sub SetKeyInt(ByVal S As String, ByVal K As String, ByVal V As Integer)
    End Sub
    Public Sub LoadForm(ByVal F As Form, Optional ByVal S As String = Nothing)
    End Sub
    Public Sub SaveForm(ByVal F As Form, Optional ByVal S As String = Nothing)
    End Sub
    Public Sub AdjustControl(ByVal C As CheckBox, ByVal B As ComboBox, Optional ByVal N As Integer = 1)
    End Sub
    Public Function GetFormWidth(ByVal D As DataGridView) As Integer
        Return 400
    End Function
    Public Function GetCellWidth(ByVal T As String, ByVal N As Integer) As Integer
        Return 50
    End Function
    Public Sub SetDGVStyle(ByVal D As DataGridView)
    End Sub
End Module
