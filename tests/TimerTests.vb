''' <summary>
''' Checks the interval box and the switch timer: a valid number of seconds sets the timer and the
''' countdown, a bad one is refused, and the shareware run ends by itself.
''' </summary>
Public Class TimerTests
    Inherits Program

    <Fact>
    Public Sub AValidIntervalSetsTheTimerAndTheCountdown()
        Run(Sub(main)
                main.TextBox1.Text = "2"
                Assert.Equal(2000, main.Switch.Interval)
                ' The label counts down from 2, so reaching 1 proves that the countdown ticks.
                Assert.True(Pump(Function() main.Label3.Text = "Next Wallpaper Switch in 1 Seconds"))
            End Sub)
    End Sub

    <Theory>
    <InlineData("abc")>
    <InlineData("1000000")>
    Public Sub AWrongIntervalSaysSoAndPutsBack3600(ByVal interval As String)
        Run(Sub(main)
                main.TextBox1.Text = "120"
                ' The box is set to 120 first, so the reset to 3600 cannot be the value left over
                ' from the start.
                main.TextBox1.Text = interval
                Assert.Equal("Please Select a Number in between 1 and 1000000", Boxes.Last())
                Assert.Equal("3600", main.TextBox1.Text)
                Assert.Equal(3600000, main.Switch.Interval)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheSharewareVersionEndsAfterItsSwitches()
        Dim shareware As Form1 = Nothing
        Run(Sub(main)
                shareware = main
                main.ListBox1.Items.Add(Picture("red.bmp", Drawing.Color.Red))
                File.Delete(SetWall)
                main.Switch.Interval = 50
            End Sub, closeAfter:=False)
        Assert.True(File.Exists(SetWall))
        Assert.True(shareware.SwitchTime < 0)
    End Sub
End Class
