<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Starts the main form as the program's start does, answers its file dialog, and closes every
' window after each test.
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Shared ReadOnly Sample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.xml")

    ' Form1_Load reads the three .es files from Application.StartupPath, which in a test is the
    ' test host's folder: the shipped files are put there unless a test wrote its own.
    Protected Shared Function StartMainForm() As Form1
        For Each name As String In {"name.es", "school.es", "yourid.es"}
            Dim target As String = Path.Combine(Application.StartupPath, name)
            If Not File.Exists(target) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), target)
        Next
        Dim app As Object = Global.WindowsApplication1.My.MyProject.Application
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        app.GetType().GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Dim main As Form1 = app.GetType().GetProperty("MainForm", flags).GetValue(app)
        main.Show()
        Return main
    End Function

    ' Answers the next file dialog with the file, or cancels it when the file is Nothing.
    Protected Shared Sub AnswerDialog(ByVal file As String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                timer.Stop()
                Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                If file Is Nothing Then
                    dialog.CancelButton.PerformClick()
                Else
                    dialog.ActiveControl.Text = file
                    dialog.AcceptButton.PerformClick()
                End If
            End Sub
        timer.Start()
    End Sub

    Protected Shared Sub OpenFile(ByVal form As Form1, ByVal file As String)
        AnswerDialog(file)
        form.OpenToolStripMenuItem.PerformClick()
    End Sub

    ' A copy of the sample with one text replaced.
    Protected Shared Function SampleWith(ByVal oldText As String, ByVal newText As String) As String
        Dim copy As String = Path.Combine(Path.GetTempPath(), "sample-variant.xml")
        File.WriteAllText(copy, File.ReadAllText(Sample).Replace(oldText, newText))
        Return copy
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            open.Close()
        Next
    End Sub

End Class
