' Changes NAux, the number of auxiliary rows after the NC rooms. OK refuses to drop a row whose
' CTable or ETable cell is nonzero, clears rows that come into range, then sets NX to NC + NAux
' and redraws the tables. OkF stays False unless OK finishes, since FormClosing clears it on every
' close.
Option Strict Off
Option Explicit On

''' <summary>
''' Sets NAux, the number of auxiliary rooms (補１ to 補５) that follow the NC rooms.
''' </summary>
Friend Class FormNAux
    Inherits System.Windows.Forms.Form

    Private Sub FormNAux_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadForm(Me, Nothing)

        nudAux.Value = NAux
        nudAux.Select()
    End Sub

    Private Sub FormNAux_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            System.Windows.Forms.Help.ShowHelp(FormMain, HelpFile, HelpNavigator.Topic, "補助人数.htm")
        End If
    End Sub

    Private Sub FormNAux_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        OkF = False
    End Sub

    Private Sub FormNAux_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        SaveForm(Me, Nothing)
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Dim N, C, D, H As Integer

        N = CInt(nudAux.Value)

        ' As GetNC does for rooms, a row that still holds a piece or a mark is not dropped.
        For C = NC + N + 1 To NX
            For D = 1 To ND
                For H = 1 To DayHour(D)
                    If CTable(C, D, H) <> 0 Or ETable(C, D, H) <> 0 Then
                        MsgOkE(CName(C, jcName) & "に監督または設定があるため、補助人数を減らせません。")
                        Exit Sub
                    End If
                Next H
            Next D
        Next C

        ' Rows that newly enter the range start empty.
        For C = NX + 1 To NC + N
            For D = 1 To ND
                For H = 1 To DayHour(D)
                    CTable(C, D, H) = 0
                    ETable(C, D, H) = 0
                Next H
            Next D
        Next C

        NAux = N
        NX = NC + NAux
        SetCourse()
        DisplayAllTable()
        WriteF = True

        Me.Close()

        ' Set after Close because Close raises FormClosing, which resets OkF to False; set
        ' earlier, OK would read as a cancel.
        OkF = True
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
