' Lets the user choose how an interrupted room assignment continues. Load checks the radio button
' that matches the shared PassP, and OK writes the choice back and sets OkF. Form layout goes
' through LoadForm and SaveForm.
Option Strict Off
Option Explicit On

Friend Class FormAssignPause
    Inherits System.Windows.Forms.Form
    ' 割付の中断設定
    '   Option値        中止方法
    '------------------------------------------------
    '    0      次の部屋をやる(時限は同じまま)
    '    1      次の日付の時限行にもどって次の部屋をやる
    '    2      全体の割付を中止する(エラー)

    Private Sub FormAssignPause_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadForm(Me, Nothing)

        ' A PassP outside 0 to 2 checks no button, so pressing OK falls to the Else branch and
        ' stores 2.
        Select Case PassP
            Case 0
                optNextRoom.Checked = True
            Case 1
                optNextHour.Checked = True
            Case 2
                optStop.Checked = True
        End Select

        btnOK.Select()
    End Sub

    Private Sub FormAssignPause_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, so Cancel or the close box leaves OkF False.
        OkF = False
    End Sub

    Private Sub FormAssignPause_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveForm(Me, Nothing)
    End Sub

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        If optNextRoom.Checked = True Then
            PassP = 0
        ElseIf optNextHour.Checked = True Then
            PassP = 1
        Else
            PassP = 2
        End If
        Me.Close()

        ' Set after Close, since the FormClosing handler clears OkF.
        OkF = True
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
