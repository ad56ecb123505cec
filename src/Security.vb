''' <summary>
''' The shareware trial: counts the runs of the program in a small record file beside it, and asks
''' the shop whether this copy has been purchased.
''' </summary>
Public Module Security
    ''' <summary>True once the registration check has run in this process.</summary>
    Public Loaded As Boolean
    ''' <summary>The path of the active .cfg file, "X" when none has been chosen.</summary>
    Public ConfigName As String

    Private Const RecordName As String = "Network Wallpaper Switch.dat"
    Private RunCount As Integer

    ''' <summary>
    ''' Reads how many times the program has run from the record in the current folder, creating
    ''' the record with 0 on the first start.
    ''' </summary>
    Public Sub FileInfo()
        If Not IO.File.Exists(RecordName) Then IO.File.WriteAllText(RecordName, "0")
        RunCount = IO.File.ReadAllText(RecordName)
    End Sub

    ''' <summary>Counts this run and writes the record back.</summary>
    Public Sub Times()
        RunCount = RunCount + 1
        IO.File.WriteAllText(RecordName, RunCount)
    End Sub

    ''' <summary>
    ''' "True" for a purchased copy, "die" once the trial's 50 runs are used up, else "False".
    ''' </summary>
    Public Function CheckReg() As String
        If GetInfo() <> "" Then Return "True"
        If RunCount >= 50 Then Return "die"
        Return "False"
    End Function

    ''' <summary>The name of the owner of this copy, or "" when nobody has purchased it.</summary>
    Public Function GetInfo() As String
        Return Shop.Owner()
    End Function
End Module
