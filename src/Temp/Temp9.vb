' TEMPORARY signature for issue 9.
Module TempTTX
    Public Sub LoadTTX()
    End Sub
End Module
