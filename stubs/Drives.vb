' Stand-in for Microsoft.VisualBasic's CurDir(Drive), which throws "Drive 'C' not found" under
' Mono: there are no drive letters here, so every drive's current folder is the current folder.
Public Module Drives
    Public Function CurDir(ByVal Drive As Char) As String
        Return IO.Directory.GetCurrentDirectory()
    End Function
End Module
