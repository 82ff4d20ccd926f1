<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPreview
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrev As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblPage As System.Windows.Forms.ToolStripLabel
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrev = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNext = New System.Windows.Forms.ToolStripMenuItem
        Me.lblPage = New System.Windows.Forms.ToolStripLabel
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrint, Me.mnuPrev, Me.mnuNext, Me.lblPage, Me.mnuClose})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(640, 26)
        Me.MainMenu1.TabIndex = 1
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Text = "印刷"
        Me.mnuPrev.Name = "mnuPrev"
        Me.mnuPrev.Text = "前ページ"
        Me.mnuNext.Name = "mnuNext"
        Me.mnuNext.Text = "次ページ"
        Me.lblPage.Name = "lblPage"
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Text = "閉じる"
        Me.PrintPreviewControl1.AutoZoom = True
        Me.PrintPreviewControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(0, 26)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(640, 774)
        Me.PrintPreviewControl1.TabIndex = 0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 800)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Controls.Add(Me.MainMenu1)
        Me.MainMenuStrip = Me.MainMenu1
        Me.MaximizeBox = True
        Me.MinimizeBox = False
        Me.Name = "FormPreview"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "印刷プレビュー"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
