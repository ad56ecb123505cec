''' <summary>
''' Checks the list buttons of the main window: adding a file through the open dialog, removing the
''' selected items, clearing, dropping paths that no longer exist, and how Switch Now treats an
''' empty list. Choices feeds the file dialog, and Boxes records each message the program shows.
''' </summary>
Public Class ListTests
    Inherits Program

    <Fact>
    Public Sub AddFilesPutsTheChosenPictureInTheList()
        Dim red = Picture("red.bmp", Drawing.Color.Red)
        Run(Sub(main)
                ' This is queued before the click so that the answer timer fills the dialog's file
                ' name with this path and presses Open.
                Choices.Enqueue(red)
                main.Button1.PerformClick()
                Assert.Equal({red}, main.ListBox1.Items.Cast(Of String))
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoveSelectedTakesEverySelectedItemOff()
        Run(Sub(main)
                main.ListBox1.Items.AddRange({"a.bmp", "b.bmp", "c.bmp", "d.bmp"})
                main.ListBox1.SetSelected(1, True)
                main.ListBox1.SetSelected(3, True)
                main.Button4.PerformClick()
                Assert.Equal({"a.bmp", "c.bmp"}, main.ListBox1.Items.Cast(Of String))
            End Sub)
    End Sub

    <Fact>
    Public Sub ClearListEmptiesTheList()
        Run(Sub(main)
                main.ListBox1.Items.AddRange({"a.bmp", "b.bmp"})
                main.Button2.PerformClick()
                Assert.Empty(main.ListBox1.Items)
            End Sub)
    End Sub

    <Fact>
    Public Sub VerifyFilesDropsFilesThatNoLongerExist()
        Dim red = Picture("red.bmp", Drawing.Color.Red)
        Run(Sub(main)
                ' Missing files sit both before and after the real one, and two of them are next
                ' to each other.
                main.ListBox1.Items.AddRange({"gone1.bmp", "gone2.bmp", red, "gone3.bmp"})
                main.Button5.PerformClick()
                Assert.Equal({red}, main.ListBox1.Items.Cast(Of String))
            End Sub)
    End Sub

    <Fact>
    Public Sub SwitchNowStopsTheTimerOnlyForAnEmptyList()
        Run(Sub(main)
                main.Button6.PerformClick()
                Assert.Equal("No Wallpapers in List", Boxes.Last())
                Assert.False(main.Switch.Enabled)
                main.ListBox1.Items.Add("gone.bmp")
                main.Button6.PerformClick()
                Assert.True(main.Switch.Enabled)
            End Sub)
    End Sub
End Class
