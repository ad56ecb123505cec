''' <summary>
''' Runs the program as its own start does, in this process: the answer timer closes every modal
''' box that it opens, noting each one's title, and the job runs on the main window once it is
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
        Dim drive As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                        Boxes.Add(box.Text)
                                        box.Close()
                                    Next
                                End Sub
        Dim failure As Exception = Nothing
        AddHandler drive.Tick, Sub()
                                   Dim main = Application.OpenForms.OfType(Of Form1).FirstOrDefault()
                                   If main Is Nothing Then Return
                                   drive.Stop()
                                   AddHandler main.Shown, Sub()
                                                              Shown = True
                                                              Try
                                                                  If job IsNot Nothing Then job(main)
                                                              Catch ex As Exception
                                                                  failure = ex
                                                              End Try
                                                              main.Close()
                                                          End Sub
                               End Sub
        answer.Start()
        drive.Start()
        Template.My.MyProject.Application.Run(New String() {})
        answer.Dispose()
        drive.Dispose()
        If failure IsNot Nothing Then Throw failure
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Shop.SetOwner("")
    End Sub
End Class
