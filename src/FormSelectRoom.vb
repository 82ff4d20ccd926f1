' Restores and saves its window bounds, sets the list font and focus, and reports through OkF
' whether the rooms were confirmed. FormClosing clears OkF on every close, whether by Cancel or
' the window's close button, so only OK leaves it True.
Option Strict Off
Option Explicit On

''' <summary>
''' Picks several rooms for 教師名's 特定教室 column. The caller (FormData.SetTRoom) fills and
''' selects List1 before ShowDialog and reads the selection back when OkF is True.
''' </summary>
Friend Class FormSelectRoom
    Inherits System.Windows.Forms.Form

    Private Sub FormSelectRoom_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadForm(Me, Nothing)

        List1.Font = ScreenFont
        List1.Select()
    End Sub

    Private Sub FormSelectRoom_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            System.Windows.Forms.Help.ShowHelp(FormMain, HelpFile, HelpNavigator.Topic, "特定教室.htm")
        End If
    End Sub

    Private Sub FormSelectRoom_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        OkF = False
    End Sub

    Private Sub FormSelectRoom_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        SaveForm(Me, Nothing)
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Me.Close()

        ' Comes after Close because Close raises FormClosing, which resets OkF to False; set
        ' earlier, OK would look like Cancel to the caller.
        OkF = True
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
