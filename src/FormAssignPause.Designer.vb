<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAssignPause
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents optStop As System.Windows.Forms.RadioButton
    Public WithEvents optNextHour As System.Windows.Forms.RadioButton
    Public WithEvents optNextRoom As System.Windows.Forms.RadioButton
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.optStop = New System.Windows.Forms.RadioButton
        Me.optNextHour = New System.Windows.Forms.RadioButton
        Me.optNextRoom = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.optStop)
        Me.Frame1.Controls.Add(Me.optNextHour)
        Me.Frame1.Controls.Add(Me.optNextRoom)
        Me.Frame1.Location = New System.Drawing.Point(11, 10)
        Me.Frame1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Size = New System.Drawing.Size(353, 141)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "監督の割付ができない教室が出た場合の処理"
        '
        'optStop
        '
        Me.optStop.AutoSize = True
        Me.optStop.Location = New System.Drawing.Point(21, 100)
        Me.optStop.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.optStop.Name = "optStop"
        Me.optStop.Size = New System.Drawing.Size(123, 19)
        Me.optStop.TabIndex = 2
        Me.optStop.TabStop = True
        Me.optStop.Text = "割付を中止する"
        '
        'optNextHour
        '
        Me.optNextHour.AutoSize = True
        Me.optNextHour.Checked = True
        Me.optNextHour.Location = New System.Drawing.Point(21, 60)
        Me.optNextHour.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.optNextHour.Name = "optNextHour"
        Me.optNextHour.Size = New System.Drawing.Size(203, 19)
        Me.optNextHour.TabIndex = 1
        Me.optNextHour.TabStop = True
        Me.optNextHour.Text = "次の日付・時限の割付に移る"
        '
        'optNextRoom
        '
        Me.optNextRoom.AutoSize = True
        Me.optNextRoom.Location = New System.Drawing.Point(21, 30)
        Me.optNextRoom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.optNextRoom.Name = "optNextRoom"
        Me.optNextRoom.Size = New System.Drawing.Size(271, 19)
        Me.optNextRoom.TabIndex = 0
        Me.optNextRoom.TabStop = True
        Me.optNextRoom.Text = "同じ日付・時限で次の教室の割付に移る"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(32, 170)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 41)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(171, 170)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 41)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "キャンセル"
        '
        'FormAssignPause
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(377, 231)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAssignPause"
        Me.Text = "割付の中断設定"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
