''' <summary>
''' An MDI child of FormMain shown during a run: loading disables controls, sets ExecutingF and
''' SettingF and records SDateTime; closing records EDateTime, re-enables controls, saves the form
''' and clears both flags.
''' </summary>
Friend Class FormExe
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = FormMain
        FormMain.Show()
    End Sub

    Private Sub FormExe_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call LoadForm(Me)

        Call AllEnabledOff()
        ExecutingF = True
        SettingF = True

        SDateTime = Now
    End Sub
    
    Private Sub FormExe_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        EDateTime = Now

        Call AllEnabledOn()

        Call SaveForm(Me)

        ExecutingF = False
        SettingF = False
    End Sub
	
	Private Sub btnPara_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPara.Click
		Call InputPara()
	End Sub
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		' CancelP is set before Close, so the value 1 is already in place when the FormClosed
		' handler runs.
		CancelP = 1
		Me.Close()
	End Sub
	
	Private Sub btnPass_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPass.Click
		' Unlike cancel, 2 leaves the form open.
		CancelP = 2
	End Sub

    Sub DisplayKomaTry(ByVal C As Integer, ByVal K1 As Integer, ByVal K2 As Integer)
        ' Str puts a leading space before a positive number, so K2 = 3 gives " 3 限 " after the day
        ' name.
        Label2.Text = GetDayName(K1) & Str(K2) & " 限 " & CName(C, jcName)
        Label2.Refresh()
    End Sub
End Class
