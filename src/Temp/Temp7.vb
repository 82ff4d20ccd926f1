' TEMPORARY classes for issue 7.
Friend Class FormResult
    Inherits Form
    Public List1 As New ListBox
    Public HelpA As String
End Class
Friend Class FormSelect
    Inherits Form
    Public SelectNo As Integer
End Class
Friend Class FormSelectRoom
    Inherits Form
    Public List1 As New ListBox
End Class
Friend Class FormNAux
    Inherits Form
End Class
Friend Class FormOption
    Inherits Form
End Class
