Option Strict Off
Option Explicit On

''' <summary>
''' Sets TCountF: table 8's 今回 and 年間 columns show counts (True) or minutes (False).
''' </summary>
Friend Class FormOption
    Inherits System.Windows.Forms.Form

    Private Sub FormOption_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadForm(Me, Nothing)

        ' Both options are set from TCountF so that exactly one shows checked when the dialog
        ' opens.
        optCount.Checked = TCountF
        optTime.Checked = Not TCountF
    End Sub

    Private Sub FormOption_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            System.Windows.Forms.Help.ShowHelp(FormMain, HelpFile, HelpNavigator.Topic, "オプションの設定.htm")
        End If
    End Sub

    Private Sub FormOption_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Every close, whether by Cancel, the title bar or btnOk's own Close, clears OkF, so btnOk
        ' alone can leave it True.
        OkF = False
    End Sub

    Private Sub FormOption_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Runs after every close, whether by OK or by Cancel.
        SaveForm(Me, Nothing)
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        ' Only optCount is read, since the options are a pair, and table 8 is redrawn at once in
        ' the chosen unit.
        TCountF = optCount.Checked
        DisplayTTable()

        ' Close raises FormClosing, which clears OkF, so OkF must be set after Close.
        Me.Close()

        OkF = True
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' TCountF stays unchanged, and FormClosing leaves OkF False.
        Me.Close()
    End Sub
End Class
