<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormResult
#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        Me.MdiParent = FormMain
        FormMain.Show()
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    Public WithEvents List1 As System.Windows.Forms.ListBox
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'List1
        '
        Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List1.IntegralHeight = False
        Me.List1.Location = New System.Drawing.Point(0, 0)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(184, 262)
        Me.List1.TabIndex = 0
        '
        'FormResult
        '
        Me.ClientSize = New System.Drawing.Size(184, 262)
        Me.Controls.Add(Me.List1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormResult"
        Me.Text = "条件不適"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
