Option Strict Off
Option Explicit On

''' <summary>
''' Picks one row and returns it as PA, counted from 1, with OkF. SelectNo 1 lists the empty rooms
''' CNo(1 to NUpKoma) of the chosen slot (DownT, DownHT). SelectNo 3 lists 自動 and then each
''' weekday with each period (SuppressC), so weekday d, period h gives PA = 1 + (d - 1) * 10 + h.
''' </summary>
Friend Class FormSelect
    Inherits System.Windows.Forms.Form

    Public SelectNo As Integer

    Private Sub FormSelect_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i, d, h As Integer

        LoadForm(Me, Nothing)

        List1.Font = ScreenFont
        List1.Items.Clear()
        Select Case SelectNo
            Case 1
                Me.Text = "教室の選択"
                For i = 1 To NUpKoma
                    List1.Items.Add(CName(CNo(i), jcName))
                Next i
            Case 3
                Me.Text = "曜日・時限の選択"
                ' 自動 keeps each column's own weekday and period.
                List1.Items.Add("自動")
                For d = 1 To UBound(DayName)
                    For h = 1 To MHour
                        List1.Items.Add(DayName(d) & HourName(h))
                    Next h
                Next d
        End Select
        List1.SelectedIndex = 0

        List1.Select()
    End Sub

    Private Sub FormSelect_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            System.Windows.Forms.Help.ShowHelp(FormMain, HelpFile, HelpNavigator.Topic, Me.Text & ".htm")
        End If
    End Sub

    Private Sub FormSelect_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        OkF = False
    End Sub

    Private Sub FormSelect_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        SaveForm(Me, Nothing)
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click, List1.DoubleClick
        PA = List1.SelectedIndex + 1

        ' Close raises FormClosing, which clears OkF, so OkF must be set after Close.
        Me.Close()

        OkF = True
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
