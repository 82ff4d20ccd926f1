' TEMPORARY signature for issue 5.
Module TempLoad
    Public Sub LoadGALBETIA()
    End Sub
End Module
