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
            AddHandler Global.Template.Form1.switchTo, AddressOf SwitchForm
        End Sub

        ''' <summary>
        ''' Shows the asked-for form over the sender. When the trial is over, the sender closes with it.
        ''' </summary>
        Private Sub SwitchForm(ByVal sender As Form, ByVal formName As MyForms)
            If formName = MyForms.form4 Then
                Using registration As New form4
                    registration.ShowDialog(sender)
                End Using
                If CheckReg() = "die" Then sender.Close()
            End If
        End Sub
    End Class
End Namespace
