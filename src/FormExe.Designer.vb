<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExe
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents btnPass As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnPara As System.Windows.Forms.Button
    Public WithEvents LabelParaNo As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnPass = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPara = New System.Windows.Forms.Button()
        Me.LabelParaNo = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnPass
        '
        Me.btnPass.Location = New System.Drawing.Point(277, 80)
        Me.btnPass.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnPass.Name = "btnPass"
        Me.btnPass.Size = New System.Drawing.Size(108, 31)
        Me.btnPass.TabIndex = 4
        Me.btnPass.Text = "パス"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(139, 80)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 31)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "中止"
        '
        'btnPara
        '
        Me.btnPara.Location = New System.Drawing.Point(11, 80)
        Me.btnPara.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnPara.Name = "btnPara"
        Me.btnPara.Size = New System.Drawing.Size(97, 31)
        Me.btnPara.TabIndex = 2
        Me.btnPara.Text = "割付条件"
        '
        'LabelParaNo
        '
        Me.LabelParaNo.Location = New System.Drawing.Point(171, 50)
        Me.LabelParaNo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelParaNo.Name = "LabelParaNo"
        Me.LabelParaNo.Size = New System.Drawing.Size(87, 21)
        Me.LabelParaNo.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(341, 50)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 21)
        Me.Label5.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(299, 50)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 21)
        Me.Label4.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(267, 50)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 21)
        Me.Label3.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(11, 25)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(373, 22)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "10月10日(木) 1 限 1-1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 2)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(373, 22)
        Me.Label1.TabIndex = 0
        '
        'FormExe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(409, 129)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnPass)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPara)
        Me.Controls.Add(Me.LabelParaNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "FormExe"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 10, 10)
        Me.Text = "コマの割付"
        Me.ResumeLayout(False)

    End Sub
End Class
