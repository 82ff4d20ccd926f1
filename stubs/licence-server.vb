' Stand-in for the vendor's licence server, which this build can't reach.
' It answers every registration check with a refusal, so no name, key, setting or date makes a
' registered copy.
Module LicenceServer
    ''' <summary>Answers whether the server accepts the user name with the product key: never.</summary>
    Public Function Accepts(ByVal Name As String, ByVal Key As String) As Boolean
        Return False
    End Function
End Module
