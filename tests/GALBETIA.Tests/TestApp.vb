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

    ''' <summary>Answers the next modal dialog by running Answer on it once it is shown.</summary>
    Public Sub AnswerDialog(ByVal Answer As Action(Of Form))
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub()
                               Dim F As Form = Form.ActiveForm
                               If F IsNot Nothing AndAlso F.Modal Then
                                   T.Stop()
                                   Answer(F)
                               End If
                           End Sub
        T.Start()
    End Sub
End Module
