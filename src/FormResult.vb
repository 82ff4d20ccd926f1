Option Strict Off
Option Explicit On

''' <summary>
''' Lists the teachers that 適正化 or 条件確認 found breaking a condition. Row i is teacher
''' CheckedT(i + 1); DisplayResult fills the list and sets Text and HelpA.
''' </summary>
Friend Class FormResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Help topic of the run that filled the list, already ending in .htm.
    ''' </summary>
    Public HelpA As String

    Private Sub FormResult_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        List1.Font = ScreenFont
        LoadForm(Me, Nothing)
    End Sub

    Private Sub FormResult_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetFormOrder(cFormResult)
        ' DisplayTTable wiped the yellow marks of the listed teachers. Not in the middle of a run,
        ' where the first listed teacher shows this form: ReDrawMark switches JustifyNo to 3.
        ' 適正化 runs with FormExe open, and 条件確認 with table 8 hidden.
        If ReDrawMarkF And ExecutingF = False And FormDataA(pTableT).Visible Then ReDrawMark()
    End Sub

    Private Sub FormResult_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            System.Windows.Forms.Help.ShowHelp(FormMain, HelpFile, HelpNavigator.Topic, HelpA)
        End If
    End Sub

    Private Sub FormResult_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        SaveForm(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Brings table 8 to the chosen teacher's row, keeping its column.
    ''' </summary>
    Private Sub List1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged
        ' Clearing the list also lands here, with no row chosen.
        If List1.SelectedIndex < 0 Then Exit Sub
        With FormDataA(pTableT).DataGridView1
            .CurrentCell = .Rows(CheckedT(List1.SelectedIndex + 1) - 1).Cells(.CurrentCell.ColumnIndex)
        End With
    End Sub
End Class
