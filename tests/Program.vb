''' <summary>
''' Runs the program as its own start does, in this process: the answer timer answers every modal
''' box that it opens, noting each message box's text and each other one's title, and the job runs
''' on the main window once it has loaded, which is then closed unless the job is left to end
''' the program itself; one that is still running after 20 seconds fails. A file dialog gets the next of
''' Choices as its file name, and is cancelled when none is left; any other box is closed.
''' </summary>
Public Class Program
    Implements IDisposable

    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)
    Public ReadOnly Boxes As New List(Of String)
    Public ReadOnly Choices As New Queue(Of String)
    ''' <summary>The bitmap that each switch writes beside the program and hands to Windows.</summary>
    Public ReadOnly SetWall As String = Path.Combine(Application.StartupPath, "SetWall.bmp")

    Public Sub New()
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").Close()
        For Each name In {"dat", "sav"}
            File.Delete(Path.Combine(Folder, "Network Wallpaper Switch." & name))
        Next
        Security.Loaded = False
    End Sub

    Public Sub Run(Optional ByVal job As Action(Of Form1) = Nothing, Optional ByVal closeAfter As Boolean = True)
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                        Dim message = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                        Boxes.Add(If(message Is Nothing, box.Text, message.GetValue(box)))
                                        Dim ok = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Open" OrElse b.Text = "Save")
                                        If ok IsNot Nothing AndAlso Choices.Any() Then
                                            box.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = Choices.Dequeue()
                                            ok.PerformClick()
                                        Else
                                            box.Close()
                                        End If
                                    Next
                                End Sub
        Dim failure As Exception = Nothing
        Template.My.MyProject.Forms.Form1 = Nothing
        Dim main = Template.My.MyProject.Forms.Form1
        Dim loaded, started As Boolean
        AddHandler main.Load, Sub() loaded = True
        Dim drive As New Timer With {.Interval = 100}
        AddHandler drive.Tick, Sub()
                                   If Not loaded Then Return
                                   drive.Stop()
                                   started = True
                                   Try
                                       If job IsNot Nothing Then job(main)
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                                   If closeAfter Then main.Close()
                               End Sub
        Dim limit As New Timer With {.Interval = 20000}
        AddHandler limit.Tick, Sub()
                                   failure = New TimeoutException("The program did not end.")
                                   Application.Exit()
                               End Sub
        limit.Start()
        drive.Start()
        answer.Start()
        Template.My.MyProject.Application.Run(New String() {})
        ' The shareware version's last tick switches once more after Application.Exit and starts the
        ' timer again; its next tick would call Application.Exit in the next run.
        main.Switch.Enabled = False
        ' A window that closed while it loaded may still have a quit message on its way, which would
        ' end the next run at once.
        Pump(Function() False, 300)
        answer.Dispose()
        drive.Dispose()
        limit.Dispose()
        If failure IsNot Nothing Then Throw failure
        If job IsNot Nothing Then Assert.True(started, "The main window never loaded.")
    End Sub

    ''' <summary>Handles the window's messages until the condition holds, for 10 seconds or the given time at most.</summary>
    Public Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 10000) As Boolean
        Dim until = DateTime.Now.AddMilliseconds(milliseconds)
        Do Until condition() OrElse DateTime.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return condition()
    End Function

    ''' <summary>Runs a command to its end, as a user would from the shell, and returns what it printed.</summary>
    Public Function Shell(ByVal command As String, ByVal arguments As String) As String
        Dim started = Process.Start(New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim printed = started.StandardOutput.ReadToEnd()
        started.WaitForExit()
        Return printed
    End Function

    ''' <summary>The colour of the desktop's top left pixel, as #RRGGBB.</summary>
    Public Function DesktopColor() As String
        Dim pixel = Shell("import", "-window root -crop 1x1+0+0 -depth 8 txt:-")
        Return pixel.Substring(pixel.LastIndexOf("#"), 7)
    End Function

    ''' <summary>Writes a one-colour bitmap of the given name into a folder of its own and returns its path.</summary>
    Public Function Picture(ByVal name As String, ByVal colour As Drawing.Color) As String
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "wallpapers")).FullName
        Using bitmap As New Drawing.Bitmap(8, 8)
            Drawing.Graphics.FromImage(bitmap).Clear(colour)
            bitmap.Save(Path.Combine(folder, name), Drawing.Imaging.ImageFormat.Bmp)
        End Using
        Return Path.Combine(folder, name)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Shop.SetOwner("")
    End Sub
End Class
