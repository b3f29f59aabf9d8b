Namespace My

    ' The program's start: My.MyApplication opens MainForm.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MainForm
        End Sub

    End Class

End Namespace
