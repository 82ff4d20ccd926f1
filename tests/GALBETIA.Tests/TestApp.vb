<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the program's main window once, as My.MyApplication does at start, so that every test
''' runs against the forms and modules as the program joins them.
''' </summary>
Friend Module TestApp
    Private Started As Boolean

    Public Sub Start()
        If My.MyProject.Forms.FormMain.Visible Then Exit Sub
        If Not Started Then
            ' Each run starts as a first start: no GALBETIA.dat and no saved grid sizes of a run before.
            IO.File.Delete(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), ProjectName, "GALBETIA.dat"))
            For I = 1 To NFormData
                If GetSetting(ProjectName, "FormDataA" & I, "Width", "") <> "" Then DeleteSetting(ProjectName, "FormDataA" & I)
            Next
            Started = True
        End If
        ' The check for a newer version at start asks the update server's stand-in, not the vendor.
        SaveSetting(ProjectName, "VerUp", "Address", New Uri(StubFile("version.txt")).AbsoluteUri)
        My.MyProject.Forms.FormMain.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>The full path of a file in the repository's stubs folder.</summary>
    Public Function StubFile(ByVal Name As String) As String
        Return IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", Name))
    End Function

    ''' <summary>Raises a control's own On… handler for event E, as the control does on input.</summary>
    Public Sub Fire(ByVal C As Control, ByVal Name As String, ByVal E As EventArgs)
        C.GetType().GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {E.GetType()}, Nothing).Invoke(C, {E})
    End Sub

    ''' <summary>The text of a message box (Mono keeps it in msgbox_text).</summary>
    Public Function BoxText(ByVal F As Form) As String
        Return CStr(F.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F))
    End Function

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
