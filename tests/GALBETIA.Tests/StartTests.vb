''' <summary>
''' Starts the program and checks the caption's text before "－" and the 17 toolbar images.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensWithMenusAndCaption()
        TestApp.Start()
        Dim F = My.MyProject.Forms.FormMain
        Assert.Equal(AppName & "【" & UserName & "様】", F.Text.Split("－"c)(0))
        Assert.Equal(17, F.ImageList1.Images.Count)
    End Sub
End Class
