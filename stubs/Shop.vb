' Stand-in for the maker's shop, which can't be had here. It says who purchased this copy:
' nobody, unless a test's own call to SetOwner names someone for the rest of that process.
Public Module Shop
    Private Buyer As String = ""

    Public Function Owner() As String
        Return Buyer
    End Function

    Friend Sub SetOwner(ByVal name As String)
        Buyer = name
    End Sub
End Module
