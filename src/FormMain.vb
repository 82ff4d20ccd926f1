' Designer part of the main window form: it keeps a fixed table of processing-icon names, builds
' its controls in the constructor, and releases its component container before the base form is
' disposed.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    '------モジュールワイドな定数宣言（FormMain用、拡大縮小時変化せず）------
    '処理中アイコン名称
    Dim WA() As String = {"", "入力", "切り取り", "貼り付け", "下へ複写", "削除", "行切取削除", _
        "行挿入貼付", "行順次挿入", "行挿入", "行削除", "移動", "代入", "手代入", "引き抜き", _
        "固定", "固定解除", "教師条件", "教室条件", "教室条件", "貼り付け"}

    ''' <summary>
    ''' Field initializers such as the name table run before InitializeComponent is called.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' components may be Nothing if it was never assigned.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Base disposal runs whether or not Disposing is true.
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these menu items.
    ''' </summary>
    Friend WithEvents mnuDataG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOption As System.Windows.Forms.ToolStripMenuItem

End Class
