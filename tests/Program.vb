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
            Process.Start("xdotool", "key Return").WaitForExit()
        Next
        alone.Kill()
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Shop.SetOwner("")
    End Sub
End Class
