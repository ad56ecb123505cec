''' <summary>
''' Checks the registration window and the end of the trial: opening the window from the menu, the
''' refusal once the record holds 50 runs, and the owner message when Shop names a buyer.
''' </summary>
Public Class RegisterTests
    Inherits Program

    <Fact>
    Public Sub RegisterOpensTheRegistrationWindowOverTheMainWindow()
        Run(Sub(main)
                Boxes.Clear()
                main.RegisterToolStripMenuItem.PerformClick()
                Assert.Equal({"Register"}, Boxes)
                Assert.True(main.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartAfterFiftyRunsShowsRegistrationWindowAndEnds()
        ' A count of 50 makes CheckReg answer die at start, so the purchase notice and then form4
        ' appear and the program ends with the record unchanged.
        File.WriteAllText(Path.Combine(Folder, "Network Wallpaper Switch.dat"), "50")
        Run(closeAfter:=False)
        Assert.Equal({"To continue using Network Wallpaper Switch you must purchase a copy", "Register"}, Boxes.Take(2))
        Assert.Equal("50", File.ReadAllText(Path.Combine(Folder, "Network Wallpaper Switch.dat")))
    End Sub

    <Fact>
    Public Sub RegisterNamesTheOwnerOfAPurchasedCopy()
        Shop.SetOwner("A. Buyer")
        Run(Sub(main)
                main.RegisterToolStripMenuItem.PerformClick()
            End Sub)
        Assert.Equal("This software is registred to:" & vbCr & "A. Buyer", Boxes(0))
    End Sub
End Class
