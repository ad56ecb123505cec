<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Covers the start sequence and the trial arithmetic.
''' </summary>
Public Class StartTests
    Inherits Program

    <Fact>
    Public Sub StartShowsTheNoticeThenTheWindowAndCountsTheRun()
        Run(Sub(main)
                ' SwitchTime starts at 10 on a new run, and TimerTests shows it dropping below
                ' zero once the shareware switches are spent.
                Assert.Equal(10, main.SwitchTime)
                Assert.True(main.ListBox1.Visible)
                Assert.Equal("Next Wallpaper Switch in 3600 Seconds", main.Label3.Text)
            End Sub)
        Assert.StartsWith("You are running the shareware version", Boxes(0))
        ' The record is created holding 0, and this run counts it up to 1.
        Assert.Equal("1", File.ReadAllText(Path.Combine(Folder, "Network Wallpaper Switch.dat")))
        Assert.True(File.Exists(Path.Combine(Folder, "Network Wallpaper Switch.chm")))
        Assert.Equal("X", File.ReadAllLines(Path.Combine(Folder, "Network Wallpaper Switch.sav"))(0))
    End Sub

    <Theory>
    <InlineData(49, "", "False")>
    <InlineData(50, "", "die")>
    <InlineData(50, "A. Buyer", "True")>
    Public Sub CheckRegAnswersByRunsAndOwner(ByVal runs As Integer, ByVal owner As String, ByVal expected As String)
        ' FileInfo reads the record by a relative name, so the current folder must be the
        ' program's folder.
        ChDir(Folder)
        File.WriteAllText("Network Wallpaper Switch.dat", runs)
        Shop.SetOwner(owner)
        Security.FileInfo()
        Assert.Equal(expected, Security.CheckReg())
    End Sub
End Class
