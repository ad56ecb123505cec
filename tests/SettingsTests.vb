''' <summary>
''' Checks how the main window keeps its settings in a .cfg file: the two check boxes, the interval
''' in seconds, and then one list path per line. The .sav record beside the program holds the active
''' .cfg path on its first line, or X when none is chosen. New, Open, Save As, closing and Exit are
''' each driven through the menu, with the answer timer filling the file dialog.
''' </summary>
Public Class SettingsTests
    Inherits Program

    Private ReadOnly Cfg As String = Path.Combine(Path.GetTempPath(), "settings.cfg")
    Private ReadOnly Sav As String = Path.Combine(Folder, "Network Wallpaper Switch.sav")

    ''' <summary>
    ''' This runs after Program's constructor, so the record files and the .cfg are all gone before
    ''' each test.
    ''' </summary>
    Public Sub New()
        File.Delete(Cfg)
    End Sub

    <Fact>
    Public Sub NewGoesBackToTheDefaultsWithNoCfg()
        Run(Sub(main)
                main.CheckBox2.Checked = True
                main.TextBox1.Text = "120"
                main.ListBox1.Items.Add("a.bmp")
                main.NewToolStripMenuItem.PerformClick()
                Assert.Equal("New File Created", Boxes.Last())
                Assert.Equal("X", Security.ConfigName)
                Assert.Equal("X", File.ReadAllLines(Sav)(0))
                Assert.False(main.CheckBox2.Checked)
                Assert.Equal("3600", main.TextBox1.Text)
                Assert.Empty(main.ListBox1.Items)
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenLoadsBothBoxesTheIntervalAndTheListInPlaceOfTheOldList()
        File.WriteAllLines(Cfg, {"False", "True", "120", "a.bmp", "b.jpg"})
        Run(Sub(main)
                main.ListBox1.Items.Add("old.bmp")
                ' With Choices empty, the dialog is cancelled, so the list must stay as it was.
                main.OpenToolStripMenuItem.PerformClick()
                Assert.Equal("Open", Boxes.Last())
                Assert.Equal({"old.bmp"}, main.ListBox1.Items.Cast(Of String))
                Choices.Enqueue(Cfg)
                main.OpenToolStripMenuItem.PerformClick()
                Assert.Equal(Cfg, File.ReadAllLines(Sav)(0))
                Assert.False(main.CheckBox1.Checked)
                Assert.True(main.CheckBox2.Checked)
                ' The .cfg interval is in seconds, so 120 becomes a timer interval of 120000
                ' milliseconds.
                Assert.Equal(120000, main.Switch.Interval)
                Assert.Equal({"a.bmp", "b.jpg"}, main.ListBox1.Items.Cast(Of String))
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheSettingsToTheChosenCfg()
        Run(Sub(main)
                main.CheckBox2.Checked = True
                main.TextBox1.Text = "120"
                main.ListBox1.Items.Add("a.bmp")
                Choices.Enqueue(Cfg)
                main.SaveAsToolStripMenuItem.PerformClick()
                Assert.Equal({"False", "True", "120", "a.bmp"}, File.ReadAllLines(Cfg))
                Assert.Equal(Cfg, File.ReadAllLines(Sav)(0))
            End Sub)
    End Sub

    <Fact>
    Public Sub ClosingAsksForACfgWhenNoneIsChosenAndSavesToIt()
        ' This is queued before Run because the Save As dialog opens only when the window closes
        ' after the job.
        Choices.Enqueue(Cfg)
        Run(Sub(main) main.ListBox1.Items.Add("a.bmp"))
        Assert.Equal("Save As", Boxes.Last())
        Assert.Equal({"False", "False", "3600", "a.bmp"}, File.ReadAllLines(Cfg))
    End Sub

    <Fact>
    Public Sub ExitSavesAndEndsTheProgram()
        ' The .sav names an existing .cfg, so Exit saves to it without asking for a file.
        File.WriteAllText(Sav, Cfg)
        File.WriteAllLines(Cfg, {"False", "False", "3600"})
        Run(Sub(main)
                main.ListBox1.Items.Add("a.bmp")
                main.ExitToolStripMenuItem.PerformClick()
            End Sub, closeAfter:=False)
        Assert.Equal({"False", "False", "3600", "a.bmp"}, File.ReadAllLines(Cfg))
    End Sub

    <Fact>
    Public Sub MinimizeToTrayOnStartStartsInTheTray()
        File.WriteAllText(Sav, Cfg)
        File.WriteAllLines(Cfg, {"False", "True", "3600"})
        Run(Sub(main)
                Assert.True(Pump(Function() main.TrayIcon.Visible))
                Assert.False(main.ShowInTaskbar)
            End Sub)
    End Sub
End Class
