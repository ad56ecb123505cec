''' <summary>
''' Drives the main window's desktop features against the real screen: folder scans, switching by
''' button, double click and hot key, the startup Run value and the help viewer. Each test inherits
''' Program, so it runs the program in this process with fresh record files. Results are read back
''' through screen pixels, the registry, running processes and SetWall.
''' </summary>
Public Class DesktopTests
    Inherits Program

    ''' <summary>
    ''' Sets the user ID that the system uses for file permission checks, and leaves the process's
    ''' other IDs as they are.
    ''' </summary>
    Private Declare Function setfsuid Lib "libc" (ByVal uid As Integer) As Integer

    <Fact>
    Public Sub AddItemsTakesThePicturesOfAFolderAndItsSubfoldersThatItMayRead()
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "folder")).FullName
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        Directory.CreateDirectory(Path.Combine(folder, "locked"))
        ' Mode 700 lets only the owner, root here, enter the folder, so e.jpg must be skipped once
        ' the scan runs as nobody.
        Shell("chmod", "700 " & Path.Combine(folder, "locked"))
        For Each name In {"b.bmp", "a.jpg", "c.gif", "notes.txt", Path.Combine("sub", "d.jpg"), Path.Combine("locked", "e.jpg")}
            File.WriteAllText(Path.Combine(folder, name), "")
        Next
        Run(Sub(main)
                ' Root may read every folder, so the scan reads as nobody, who may not read "locked".
                setfsuid(65534)
                Try
                    main.Additems(folder)
                Finally
                    setfsuid(0)
                End Try
                ' The expected order is by name within the root folder and then the subfolder, and
                ' notes.txt is left out. A Nothing follows the four pictures, so FileList holds
                ' one more slot than FileSize counts.
                Assert.Equal({"a.jpg", "b.bmp", "c.gif", Path.Combine("sub", "d.jpg"), Nothing},
                             main.FileList.Select(Function(f) If(f Is Nothing, Nothing, f.Substring(folder.Length + 1))))
                Assert.Equal(4, main.FileSize)
            End Sub)
    End Sub

    <Fact>
    Public Sub SwitchNowAndDoubleClickMakeThePictureTheDesktop()
        Run(Sub(main)
                main.ListBox1.Items.Add(Picture("red.bmp", Drawing.Color.Red))
                main.Button6.PerformClick()
                Assert.True(File.Exists(SetWall))
                Assert.Equal("#FF0000", DesktopColor())

                main.ListBox1.Items.Add(Picture("blue.bmp", Drawing.Color.Blue))
                Dim item = main.ListBox1.PointToScreen(main.ListBox1.GetItemRectangle(1).Location)
                ' This is a real double click through the X server, 5 pixels inside item 1, so the
                ' list's own double-click handling runs rather than a simulated event.
                Shell("xdotool", "mousemove " & item.X + 5 & " " & item.Y + 5 & " click --repeat 2 --delay 50 1")
                Assert.True(Pump(Function() DesktopColor() = "#0000FF"))
            End Sub)
    End Sub

    <Fact>
    Public Sub LeftWindowsAndXSwitchTheWallpaper()
        Run(Sub(main)
                main.ListBox1.Items.Add(Picture("green.bmp", Drawing.Color.Lime))
                File.Delete(SetWall)
                ' X alone must not switch, so the press is waited out before the test checks that
                ' SetWall is still absent.
                Dim press = Process.Start("xdotool", "keydown x sleep 0.3 keyup x")
                Pump(Function() press.HasExited)
                Assert.False(File.Exists(SetWall))
                press = Process.Start("xdotool", "keydown Super_L keydown x sleep 0.3 keyup x keyup Super_L")
                Assert.True(Pump(Function() File.Exists(SetWall)))
            End Sub)
    End Sub

    <Fact>
    Public Sub RunOnStartupWritesAndRemovesTheRunValue()
        Run(Sub(main)
                Dim runKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                main.CheckBox1.Checked = True
                Assert.Equal(Reflection.Assembly.GetEntryAssembly().Location, runKey.GetValue("NetworkWall"))
                main.CheckBox1.Checked = False
                Assert.Null(runKey.GetValue("NetworkWall"))
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpFileInTheViewer()
        Run(Sub(main)
                main.HelpToolStripMenuItem.PerformClick()
                Assert.True(Pump(Function() Process.GetProcessesByName("xchm").Any()))
            End Sub)
        ' The viewer is a separate process that outlives the run, so it is killed here.
        For Each viewer In Process.GetProcessesByName("xchm")
            viewer.Kill()
        Next
    End Sub
End Class
