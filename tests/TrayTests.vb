''' <summary>
''' Checks hiding to the tray on minimize, restoring from the tray menu, and the Version box.
''' </summary>
Public Class TrayTests
    Inherits Program

    <Fact>
    Public Sub MinimizingHidesToTheTrayAndShowBringsTheWindowBack()
        Run(Sub(main)
                main.WindowState = FormWindowState.Minimized
                Assert.True(Pump(Function() main.TrayIcon.Visible))
                Assert.False(main.ShowInTaskbar)
                main.MenuOpen.PerformClick()
                Assert.Equal(FormWindowState.Normal, main.WindowState)
                Assert.False(main.TrayIcon.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub VersionNamesTheProgramAndItsVersion()
        Run(Sub(main) main.VersionToolStripMenuItem.PerformClick())
        ' Boxes(0) is the shareware notice shown at start, so the version message is the second
        ' box.
        Assert.Contains("Version 1.00", Boxes(1))
    End Sub
End Class
