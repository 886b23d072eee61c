''' <summary>
''' Drives the main form through its exit and zero-period controls. Exiting by menu or by button
''' must dispose the form, and each zero-period menu item must change the value reported by the next
''' file load.
''' </summary>
Public Class HandlerTests
    Inherits FormTest

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ExitClosesTheMainWindow(ByVal fromMenu As Boolean)
        Dim form As Form1 = StartMainForm()

        If fromMenu Then form.ExitToolStripMenuItem.PerformClick() Else form.Button3.PerformClick()

        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ZeroPeriodMenusSetTheNextLoad()
        Dim form As Form1 = StartMainForm()

        form.ZeroPeriodToolStripMenuItem.PerformClick()
        OpenFile(form, Sample)
        Assert.Contains("Zero Period = 1", form.RichTextBox1.Text)

        ' A fresh load follows each menu click because the setting only shows up in the summary
        ' that a load writes.
        form.UnCheckZeroPeriodToolStripMenuItem.PerformClick()
        OpenFile(form, Sample)
        Assert.Contains("Zero Period = 0", form.RichTextBox1.Text)
    End Sub

End Class
