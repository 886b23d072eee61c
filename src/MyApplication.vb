Namespace My

    ' With MyType WindowsForms the compiler supplies My.Application and its Sub Main; the start
    ' only names the main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WindowsApplication1.Form1
        End Sub

    End Class

End Namespace
