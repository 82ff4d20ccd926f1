<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the program's main window once, as My.MyApplication does at start, so that every test
''' runs against the forms and modules as the program joins them.
''' </summary>
Friend Module TestApp
    Public Sub Start()
        If Not My.MyProject.Forms.FormMain.Visible Then My.MyProject.Forms.FormMain.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog by running Answer on it once it is shown (by default a plain
    ''' close). Form.ActiveForm stays empty under Xvfb without a window manager, so the dialog is
    ''' sought in Application.OpenForms. The caller stops the returned timer if no dialog came.
    ''' </summary>
    Public Function AnswerDialog(Optional ByVal Answer As Action(Of Form) = Nothing) As Timer
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub()
                               For Each D As Form In Application.OpenForms
                                   If D.Modal Then
                                       T.Stop()
                                       If Answer Is Nothing Then D.Close() Else Answer(D)
                                       Exit For
                                   End If
                               Next
                           End Sub
        T.Start()
        Return T
    End Function
End Module
