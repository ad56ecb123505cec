''' <summary>
''' Runs the program as its own start does, in this process: the answer timer closes every modal
''' box that it opens, noting each message box's text and each other one's title, and the job runs on the main window once it is
''' shown, which is then closed.
''' </summary>
Public Class Program
    Implements IDisposable

    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)
    Public ReadOnly Boxes As New List(Of String)
    Public Shown As Boolean

    Public Sub New()
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").Close()
        For Each name In {"dat", "sav"}
            File.Delete(Path.Combine(Folder, "Network Wallpaper Switch." & name))
        Next
        Security.Loaded = False
    End Sub

    Public Sub Run(Optional ByVal job As Action(Of Form1) = Nothing)
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                        Dim message = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                        Boxes.Add(If(message Is Nothing, box.Text, message.GetValue(box)))
                                        box.Close()
                                    Next
                                End Sub
        Dim failure As Exception = Nothing
        Dim main = Template.My.MyProject.Forms.Form1
        AddHandler main.Shown, Sub()
                                   Shown = True
                                   Try
                                       If job IsNot Nothing Then job(main)
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                                   main.Close()
                               End Sub
        answer.Start()
        Template.My.MyProject.Application.Run(New String() {})
        answer.Dispose()
        If failure IsNot Nothing Then Throw failure
    End Sub

    ''' <summary>
    ''' Starts the program in a process of its own, pressing Enter every half second to answer
    ''' its boxes, and says whether it ended by itself within 20 seconds.
    ''' </summary>
    Public Function RunAlone() As Boolean
        Dim alone = Process.Start(New ProcessStartInfo("mono", """" & GetType(Form1).Assembly.Location & """") With {.UseShellExecute = False})
        For i = 1 To 40
            If alone.WaitForExit(500) Then Return True
            Process.Start("xdotool", "search --onlyvisible --name ^(Template|Register)$ windowfocus key Return").WaitForExit()
        Next
        alone.Kill()
        Return False
    End Function

    ''' <summary>Handles the window's messages until the condition holds, for 10 seconds at most.</summary>
    Public Function Pump(ByVal condition As Func(Of Boolean)) As Boolean
        Dim until = DateTime.Now.AddSeconds(10)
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
