Partial Class FormMain
    Inherits System.Windows.Forms.Form

    Public WithEvents tsbJustify As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbSure As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbSepa5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tsbPara As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
