' TEMPORARY signatures for issue 8.
Module TempLicence
    Public UserName As String, RightUserF As Boolean, UsableA As Boolean, UsableB As Boolean, ServerF As Boolean
    Public Sub GetID()
    End Sub
    Public Sub InputProduct()
    End Sub
    Public Sub InputRemoveNo()
    End Sub
    Public Sub DisplayVersion()
    End Sub
    Public Sub VerUp(ByVal Silent As Boolean)
    End Sub
    Public Sub StartVerUp()
    End Sub
End Module
