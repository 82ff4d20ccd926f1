' TEMPORARY signatures for issue 6.
Module VBBan
    Public PrinterName As String
    Public PaperSize As Printing.PaperSize
    Public Sub PrintData(ByVal T As String, ByVal D As DataGridView, ByVal NoF As Boolean)
    End Sub
    Public Sub ClipData()
    End Sub
    Public Sub PrintG(ByVal X As Single, ByVal Y As Single, ByVal T As String)
    End Sub
    Public Sub PrintHeader()
    End Sub
    Public Sub GetHeader()
    End Sub
    Public Sub SetPage()
    End Sub
    Public Sub SetPrint(ByVal D As Printing.PrintDocument, ByVal P As Boolean)
    End Sub
    Public Sub SetPrinterName(ByVal C As ComboBox)
    End Sub
End Module
Friend Class FormPreview
    Inherits Form
    Public PrintPreviewControl1 As New PrintPreviewControl
    Public Sub SetPageN()
    End Sub
End Class
