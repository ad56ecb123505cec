' Rotates the desktop wallpaper through a list of image files kept in a list box. Files come from
' a folder scan, a file picker or a saved configuration file. A timer picks a random entry every
' interval, and a key poll or a list double-click can force a switch. Each switch converts the
' image to one BMP file and hands it to SystemParametersInfo. A small ".sav" file in the program
' folder stores the path of the current configuration file, or "X" when none is chosen yet, and
' every save and open goes through that marker. Minimizing hides the window to a tray icon.
Imports Microsoft.Win32

Public Class Form1
    Private Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Integer
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short

    ''' <summary>
    ''' SPI_SETDESKWALLPAPER sets the wallpaper from a file path, and SPIF_UPDATEINIFILE writes the
    ''' change to the user profile so it lasts past logoff.
    ''' </summary>
    Private Const SPI_SETDESKWALLPAPER = 20
    Private Const SPIF_UPDATEINIFILE = &H1

    ''' <summary>
    ''' Filled by Additems. FileSize counts the used entries, and the array always keeps one spare
    ''' slot past them, so FileList(FileSize) can be written without bounds checks.
    ''' </summary>
    Public FileList(0) As String
    Public FileSize As Integer
    ''' <summary>
    ''' At 11 Switch_Tick never counts down, because it only decrements values below 11. Load lowers
    ''' it to 10 for the limited mode, and from then on each tick counts down toward exit.
    ''' </summary>
    Public SwitchTime As Integer = 11
    ''' <summary>
    ''' Seconds shown until the next switch. Display_Tick counts it down, and each switch or
    ''' interval change resets it from Switch.Interval.
    ''' </summary>
    Public currenttime As Integer = 3600
    Public IsRegistered = False

    ''' <summary>
    ''' Load and the Register menu raise it with form4.
    ''' </summary>
    Friend Event switchTo(ByVal sender As Form, ByVal formName As My.MyApplication.MyForms)

    Public WithEvents TrayIcon As NotifyIcon
    ''' <summary>
    ''' True while the window is on the taskbar. SizeChanged fires for many size changes, and this
    ''' flag limits hiding to the first minimize after the window was shown.
    ''' </summary>
    Private IsShown As Boolean

    Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpen.Click, TrayIcon.DoubleClick
        WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True
        IsShown = True

        TrayIcon.Visible = False
    End Sub


    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        TrayIcon.Visible = False
        ' Close raises FormClosing, which saves the settings before End ends the process.
        Me.Close()
        End
    End Sub


    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If IsShown = True And WindowState = FormWindowState.Minimized Then
            IsShown = False
            Me.ShowInTaskbar = False
            TrayIcon.Visible = True
        End If

    End Sub


    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSettings()
    End Sub

    Public Sub ResetSettings()
        ' Back to one empty slot and zero entries, the state Additems expects before a fresh scan.
        ReDim FileList(0)
        FileSize = 0
    End Sub

    Public Sub ResToFile(ByVal file As String)
        Dim resStr, filStr As System.IO.Stream
        ' The embedded resource name is "Template." plus the file name. The file is written under
        ' its plain name, so it lands in the working directory that Load sets.
        resStr = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("Template." & file)
        filStr = New System.IO.FileStream(file, System.IO.FileMode.Create, System.IO.FileAccess.Write)

        Dim Buff As Integer = 1024
        Dim fileBuff As Byte() = New Byte(Buff - 1) {}
        ' Buff holds the byte count of the last read and is also the size asked for next. The copy
        ' ends only when a read returns zero.
        Buff = resStr.Read(fileBuff, 0, Buff)
        Do While Not (Buff = 0)
            filStr.Write(fileBuff, 0, Buff)
            Buff = resStr.Read(fileBuff, 0, Buff)
        Loop

        resStr.Close()
        filStr.Close()
    End Sub

    ''' <summary>
    ''' Scans the folder for .jpg, then .bmp, then .gif, and then recurses into each subfolder,
    ''' appending full paths to FileList. For example, a folder holding a.jpg and b.gif and no
    ''' subfolders leaves FileList = {folder\a.jpg, folder\b.gif, ""} with FileSize 2.
    ''' </summary>
    Public Sub Additems(ByVal folder As String)
        Dim FolderInfo As New System.IO.DirectoryInfo(folder)
        Dim MFiles() As System.IO.FileInfo
        Dim SubFolders() As System.IO.DirectoryInfo
        Dim i As Integer = 0
        Try
            SubFolders = FolderInfo.GetDirectories
        Catch ex As UnauthorizedAccessException
            ' A folder that the user may not read is skipped, with its subfolders.
            Exit Sub
        End Try

        Do Until i >= 3
            If i = 0 Then
                MFiles = FolderInfo.GetFiles("*.jpg")
                Dim FileIndex As Integer = 0
                Do Until MFiles.Length <= FileIndex
                    If Not MFiles(FileIndex).Name = "" Then
                        FileList(FileSize) = (folder & IO.Path.DirectorySeparatorChar & MFiles(FileIndex).Name)
                        FileSize = FileSize + 1
                        ' Growing by one after each write keeps the spare slot at
                        ' FileList(FileSize).
                        ReDim Preserve FileList(FileSize)
                    End If
                    FileIndex = FileIndex + 1
                Loop
                i = i + 1
            ElseIf i = 1 Then
                MFiles = FolderInfo.GetFiles("*.bmp")
                Dim FileIndex As Integer = 0
                Do Until MFiles.Length <= FileIndex
                    If Not MFiles(FileIndex).Name = "" Then
                        FileList(FileSize) = (folder & IO.Path.DirectorySeparatorChar & MFiles(FileIndex).Name)
                        FileSize = FileSize + 1
                        ReDim Preserve FileList(FileSize)
                    End If
                    FileIndex = FileIndex + 1
                Loop
                i = i + 1
            ElseIf i = 2 Then
                MFiles = FolderInfo.GetFiles("*.gif")

                Dim FileIndex As Integer = 0
                Do Until MFiles.Length <= FileIndex
                    If Not MFiles(FileIndex).Name = "" Then
                        FileList(FileSize) = (folder & IO.Path.DirectorySeparatorChar & MFiles(FileIndex).Name)
                        FileSize = FileSize + 1
                        ReDim Preserve FileList(FileSize)
                    End If
                    FileIndex = FileIndex + 1
                Loop
                i = i + 1
            End If
        Loop

        i = 0
        Do Until SubFolders.Length <= i
            ' Each recursive call catches its own access error, so an unreadable subfolder is
            ' skipped without stopping its siblings.
            Additems(folder & IO.Path.DirectorySeparatorChar & SubFolders(i).Name)
            i = i + 1
        Loop
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CurrentAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        ' InStrRev is 1-based, so the position minus one is the folder length without the trailing
        ' separator. For "C:\App\x.exe" the last "\" is at 7 and Substring(0, 6) gives "C:\App".
        Dim StartUp As String = CurrentAssembly.Location.Substring(0, InStrRev(CurrentAssembly.Location, IO.Path.DirectorySeparatorChar) - 1)
        ' The help and .sav files use relative names, so they resolve in the program folder.
        ChDir(StartUp)

        Dim Config As IO.StreamReader
        Dim ST As IO.StreamWriter

        ResetSettings()

        TrayIcon = New System.Windows.Forms.NotifyIcon
        IsShown = True
        With Me.TrayIcon
            .Visible = False
            .Icon = Me.Icon
            .Text = "Aplication Running..."
            .ContextMenuStrip = Me.IconMenu
        End With


        Security.FileInfo()
        ' The check runs once per Loaded flag. A "die" result leaves Load before the help file,
        ' settings and timer setup.
        If Loaded = False Then
            If CheckReg() = "die" Then
                MsgBox("To continue using Network Wallpaper Switch you must purchase a copy")
                RaiseEvent switchTo(Me, My.MyApplication.MyForms.form4)
                Exit Sub
            End If
            If CheckReg() = "False" Then
                MsgBox("You are running the shareware version of Network Wallpaper Switch" & vbCr & vbCr & "You will only be able to run this program 50 times" & vbCr & "Will only change wallpapers 10 times then Network Wallpaper Switch will close." & vbCr & vbCr & "Please visit www.lorvilia.com on information how to register")
                SwitchTime = 10
            End If
            Times()
            Loaded = True
        End If

        If System.IO.File.Exists("Network Wallpaper Switch.chm") = False Then ResToFile("Network Wallpaper Switch.chm")

        ' From here to the end of Load, a failing statement is skipped and the next one runs, so
        ' an unreadable .sav or config file does not stop the form from opening.
        On Error Resume Next
        If System.IO.File.Exists("Network Wallpaper Switch.sav") = False Then
            ST = System.IO.File.CreateText("Network Wallpaper Switch.sav")
            ST.WriteLine("X")
            ST.Close()
        End If

        Config = System.IO.File.OpenText("Network Wallpaper Switch.sav")
        ConfigName = Config.ReadLine()
        Config.Close()

        If ConfigName <> "X" Then
            ' Setting the check boxes and the text box from the file raises their change handlers,
            ' which update the registry and the timer interval.
            OpenSettings()
        Else
            SetToDefault()
        End If

        ' Applied again here because CheckedChanged only fires when the loaded value differs from
        ' the designer default.
        If CheckBox1.Checked = True Then
            AddCurrentKey("NetworkWall", System.Reflection.Assembly.GetEntryAssembly.Location)
        Else
            RemoveCurrentKey("NetworkWall")
        End If

        ' By now TextChanged has set the interval, so the countdown starts in step with it.
        currenttime = Switch.Interval / 1000
    End Sub

    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Minimizing raises SizeChanged, which hides the window to the tray because IsShown is
        ' already True. It waits until the window is up: Mono hangs when SizeChanged re-creates
        ' the window while it is first shown.
        If CheckBox2.Checked = True Then
            BeginInvoke(New MethodInvoker(Sub() WindowState = FormWindowState.Minimized))
        End If
    End Sub

    Private Sub AddCurrentKey(ByVal name As String, ByVal path As String)

        ' Programs listed under this Run key are started by Windows at user logon.
        Dim R As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)

        R.SetValue(name, path)
        R.Close()
    End Sub

    Private Sub RemoveCurrentKey(ByVal name As String)
        Dim R As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        ' With False as the second argument, a missing value is not an error, so turning the
        ' option off twice is harmless.
        R.DeleteValue(name, False)
        R.Close()
    End Sub

    Private Sub SetToDefault()
        RemoveCurrentKey("NetworkWall")
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        ListBox1.Items.Clear()
        ' This raises TextChanged, which sets the timer to 3600 seconds and restarts it.
        TextBox1.Text = 3600
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        MsgBox("New File Created")
        ' "X" marks no file chosen, so the next save asks for a file name.
        ConfigName = "X"
        Dim ST As IO.StreamWriter
        ST = System.IO.File.CreateText("Network Wallpaper Switch.sav")
        ST.WriteLine("X")
        ST.Close()

        SetToDefault()
    End Sub

    Private Sub NewFile()
        Dim SaveFileDialog1 As New SaveFileDialog
        Dim ST As IO.StreamWriter

        SaveFileDialog1.InitialDirectory = CurDir("C")
        SaveFileDialog1.Filter = "Configuration File (*.cfg)|*.cfg"
        SaveFileDialog1.FilterIndex = 2
        SaveFileDialog1.RestoreDirectory = True
        SaveFileDialog1.OverwritePrompt = False

        ' On Cancel ConfigName keeps its old value, and that value is written back to the .sav
        ' below anyway.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ConfigName = SaveFileDialog1.FileName
        End If

        ST = System.IO.File.CreateText("Network Wallpaper Switch.sav")
        ST.WriteLine(ConfigName)
        ST.Close()
    End Sub

    Private Sub SaveSettings()
        ' If the dialog is cancelled, ConfigName stays "X" and nothing is written.
        If ConfigName = "X" Then NewFile()
        Dim ST As IO.StreamWriter

        Dim i As Integer

        On Error Resume Next
        If ConfigName <> "X" Then
            ' The format is CheckBox1 as True/False, CheckBox2 as True/False, the interval text,
            ' and then one image path per line. OpenSettings reads the lines back in that order.
            ' Write errors are ignored under On Error Resume Next.
            ST = System.IO.File.CreateText(ConfigName)

            ST.WriteLine(CheckBox1.Checked)
            ST.WriteLine(CheckBox2.Checked)
            ST.WriteLine(TextBox1.Text)

            For i = 0 To ListBox1.Items.Count - 1
                ST.WriteLine(ListBox1.Items(i))
            Next

            ST.Close()
        End If
    End Sub

    Private Sub OpenSettings()
        Dim ST As IO.StreamReader
        ST = System.IO.File.OpenText(ConfigName)

        Dim str As String
        Try
            ' The "True"/"False" text converts to Boolean on assignment.
            CheckBox1.Checked = ST.ReadLine()
            CheckBox2.Checked = ST.ReadLine()
            TextBox1.Text = ST.ReadLine()
            str = ST.ReadLine()

            ' The loaded list takes the place of the old one.
            ListBox1.Items.Clear()
            ' A VB string equals Nothing both at end of file and on an empty line, so a blank line
            ' ends the list and any later lines are ignored.
            Do Until str = Nothing
                ListBox1.Items.Add(str)
                str = ST.ReadLine()
            Loop
        Finally
            ST.Close()
        End Try
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveSettings()
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        ' After OK the name is no longer "X", so SaveSettings writes at once. If the dialog is
        ' cancelled while no file was chosen, SaveSettings calls NewFile and shows a second
        ' dialog.
        NewFile()
        SaveSettings()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub VersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionToolStripMenuItem.Click
        MsgBox("Network Wallpaper Switch" & vbCr & "Version 1.00" & vbCr & vbCr & "Created by: lorvilia" & vbCr & "Website: www.lorvilia.com")
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        If CheckReg() = "False" Or CheckReg() = "die" Then
            RaiseEvent switchTo(Me, My.MyApplication.MyForms.form4)
            Exit Sub
        Else
            MsgBox("This software is registred to:" & vbCr & GetInfo)
        End If
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        ' Mono's shell execute never reaches xdg-open, so there the file is handed to it directly.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", """Network Wallpaper Switch.chm""")
        Else
            ' The shell opens the help file with the program associated with .chm.
            System.Diagnostics.Process.Start("Network Wallpaper Switch.chm")
        End If
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.InitialDirectory = CurDir("C")
        OpenFileDialog1.Filter = "Configuration File (*.cfg)|*.cfg"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ConfigName = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If

        Dim ST As IO.StreamWriter
        ' The choice is recorded in the .sav before loading, so the next start opens the same
        ' file.
        ST = System.IO.File.CreateText("Network Wallpaper Switch.sav")
        ST.WriteLine(ConfigName)
        ST.Close()

        OpenSettings()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim FolderBrowserDialog1 As New FolderBrowserDialog

        ' Clears FileList so only this scan is added. Existing list box entries stay, and the scan
        ' results are appended after them.
        ResetSettings()

        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Additems(FolderBrowserDialog1.SelectedPath)
        End If

        Dim i As Integer = 0
        ' Runs zero times when the dialog was cancelled. The save still happens.
        Do Until i >= FileSize
            ListBox1.Items.Add(FileList(i))
            i = i + 1
        Loop

        SaveSettings()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ListBox1.Items.Clear()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.InitialDirectory = CurDir("C")
        OpenFileDialog1.Filter = "Image Files (*.bmp, *.gif, *.jpg)|*.bmp;*.gif;*.jpg"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim i As Integer = 0
            Do Until i >= OpenFileDialog1.FileNames.Length
                ListBox1.Items.Add(OpenFileDialog1.FileNames(i))
                i = i + 1
            Loop
        End If

        SaveSettings()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Each Remove shrinks SelectedItems, and the loop ends when none remain. The last selected
        ' item goes first: under Mono the items after a removed one lose their selection.
        Do Until ListBox1.SelectedItems.Count = 0
            ListBox1.Items.Remove(ListBox1.SelectedItems(ListBox1.SelectedItems.Count - 1))
        Loop

        SaveSettings()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer

        i = 0
        ' After a removal the later items shift down one place, so i is stepped back to check the
        ' same index again. With [a, missing, c], removing index 1 puts c at index 1, and it is
        ' checked next.
        Do Until i >= ListBox1.Items.Count
            If System.IO.File.Exists(ListBox1.Items(i)) = False Then
                ListBox1.Items.Remove(ListBox1.Items(i))
                i = i - 1
            End If

            i = i + 1
        Loop
        SaveSettings()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        switchwall("")
    End Sub

    ''' <summary>
    ''' An empty name picks a random list entry. Otherwise the given path is used.
    ''' </summary>
    Public Sub switchwall(Optional ByVal name As String = "")
        Dim ran As Integer
        Dim filename As String
        Dim savename As String

        ' The timer is paused here and restarted at the end, so a manual switch also restarts the
        ' full interval. The empty list exit below returns with Switch still disabled.
        Switch.Enabled = False


        If ListBox1.Items.Count = 0 Then
            MsgBox("No Wallpapers in List", MsgBoxStyle.OkOnly, "Network Wallpaper Switch")
            Exit Sub
        End If

        Randomize()

        If name <> "" Then
            filename = name
        Else
            ' The Double is rounded to the nearest Integer on assignment. With 5 items, Rnd 0.9
            ' gives 3.6, which becomes index 4. With 1 item the product is 0, so index 0 is always
            ' picked.
            ran = Rnd() * (ListBox1.Items.Count - 1)
            filename = ListBox1.Items(ran)
        End If

        If System.IO.File.Exists(filename) = False Then
            ' Only this switch is skipped: the timer runs on.
            currenttime = Switch.Interval / 1000
            Switch.Enabled = True
            Exit Sub
        End If

        ' Image.FromFile keeps its source file open until the image is disposed, so the previous
        ' image is released before the next one loads.
        If pic.Image IsNot Nothing Then pic.Image.Dispose()
        pic.Image = System.Drawing.Image.FromFile(filename)
        ' Every format is converted to this one BMP, which is overwritten on each switch.
        savename = System.Windows.Forms.Application.StartupPath & IO.Path.DirectorySeparatorChar & "SetWall.bmp"

        pic.Image.Save(savename, System.Drawing.Imaging.ImageFormat.Bmp)

        SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, savename, SPIF_UPDATEINIFILE)

        currenttime = Switch.Interval / 1000
        Switch.Enabled = True
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        ' With no selection the argument is Nothing, which VB treats as equal to "", so a random
        ' entry is picked.
        switchwall(ListBox1.SelectedItem)
    End Sub

    Private Sub Switch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Switch.Tick
        ' In the limited mode, 10 leaves 9 after the first tick, and so on. Eleven ticks bring it
        ' to -1, and the twelfth tick finds it below zero and requests exit.
        If SwitchTime < 0 Then
            Application.Exit()
        End If
        If SwitchTime < 11 Then
            SwitchTime = SwitchTime - 1
        End If


        switchwall()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        On Error GoTo WrongInterval

        ' Comparing the text with numbers converts it to Double. Non-numeric text raises an error
        ' and jumps to WrongInterval. The largest accepted value, 999999, gives 999999000 ms, which
        ' still fits the Integer Interval.
        If TextBox1.Text > 0 And TextBox1.Text < 1000000 Then
            ' The text converts to a number. For example, "60" gives 60000 ms. Disabling and then
            ' enabling restarts the timer, so the new interval counts from now.
            Switch.Interval = TextBox1.Text * 1000
            currenttime = Switch.Interval / 1000
            Switch.Enabled = False
            Switch.Enabled = True
            Exit Sub
        End If
' Also reached when the number is out of range or the box is emptied, since "" cannot convert to
' Double. Setting 3600 raises TextChanged again, and that nested call sets the 3600000 ms
' interval.
WrongInterval:
        TextBox1.Text = 3600
        MsgBox("Please Select a Number in between 1 and 1000000", MsgBoxStyle.OkOnly, "Network Wallpaper Switch")
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            AddCurrentKey("NetworkWall", System.Reflection.Assembly.GetEntryAssembly.Location)
        Else
            RemoveCurrentKey("NetworkWall")
        End If
    End Sub

    Private Sub KeyMon_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyMon.Tick
        'X Is 88
        'Windows Key is 91 

        Dim res As Integer = GetAsyncKeyState(Keys.X)
        ' -32767 is &H8001 as a Short: the high bit means the key is down, and the low bit means
        ' it was pressed since the last poll. Both keys must report this on the same tick.
        If res = -32767 Then
            res = GetAsyncKeyState(Keys.LWin)
            If res = -32767 Then
                switchwall()
            End If
        End If
    End Sub

    Private Sub Display_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display.Tick
        ' The label shows the value before the decrement. When it passes below zero, it reloads
        ' from the interval, so Interval 3600000 restarts the count at 3600.
        Label3.Text = "Next Wallpaper Switch in " & currenttime & " Seconds"
        currenttime = currenttime - 1

        If currenttime < 0 Then
            currenttime = Switch.Interval / 1000
        End If
    End Sub
End Class
