Namespace My
    Partial Friend Class MyApplication

        ''' <summary>
        ''' The forms that Form1's switchTo event can ask for.
        ''' </summary>
        Public Enum MyForms
            form4
        End Enum

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Template.Form1
        End Sub
    End Class
End Namespace
