''' <summary>
''' Loads a sample export through the main form and checks the summary text, progress bars and
''' status label it produces. The tests cover a repeat load, a lesson shared by two classes and two
''' teachers, and a load with no file chosen, which must leave the error text in place of any
''' listing.
''' </summary>
Public Class LoadTests
    Inherits FormTest

    <Fact>
    Public Sub OpenMenuShowsTheSummaryAndFullProgress()
        Dim form As Form1 = StartMainForm()

        OpenFile(form, Sample)

        Dim summary As String = form.RichTextBox1.Text
        Assert.Contains(" folder and name  :  " & Sample, summary)
        Assert.Contains(" yourId Prcessor   : " & form.TextBox1.Text, summary)
        Assert.Contains("2. Room : Room B", summary)
        Assert.Contains("biner : 010 Day :Tuesday", summary)
        Assert.Contains("2. Period : 2, Code : 2, Start : 7:45 End : 8:30", summary)
        Assert.Contains("Zero Period = 0", summary)
        Assert.Contains("2. Kode : BI,  Biology", summary)
        Assert.Contains("2. Code : BJ, Name : Bob Jones", summary)
        Assert.Contains("2. Class : '7B", summary)
        Assert.Contains("3. KClass : '7B , Subject : Mathematics", summary)
        ' Both bars and the label must report completion, not just a non-empty summary.
        Assert.Equal(100, form.ProgressBar1.Value)
        Assert.Equal(100, form.ProgressBar2.Value)
        Assert.Equal("Load 100%", form.Label3.Text)
    End Sub

    <Fact>
    Public Sub LoadButtonAfterALoadShowsOnlyTheNewFile()
        Dim form As Form1 = StartMainForm()
        OpenFile(form, Sample)
        Dim renamed As String = SampleWith("Bob Jones", "Cid Brown")

        AnswerDialog(renamed)
        form.Button1.PerformClick()

        Dim summary As String = form.RichTextBox1.Text
        ' Splitting on the phrase gives one more piece than it has occurrences, so a result of 1
        ' means the earlier load's summary was replaced rather than appended.
        Assert.Equal(1, summary.Split({"folder and name"}, StringSplitOptions.None).Length - 1)
        Assert.Contains(renamed, summary)
        ' The renamed teacher's total of 1 matches the total the original name gets from the first
        ' load.
        Assert.Contains("Total   Cid Brown : 1 hours per week", summary)
        Assert.DoesNotContain("Bob Jones", summary)
    End Sub

    <Fact>
    Public Sub TwoClassTwoTeacherLessonIsJoinedAndCountedForItsFirstTeacher()
        Dim form As Form1 = StartMainForm()

        OpenFile(form, Sample)

        Dim summary As String = form.RichTextBox1.Text
        ' The colon-joined class and teacher fields show the shared lesson as a single entry, with
        ' both classes and both teachers listed.
        Assert.Contains("2. KClass : '7A:'7B , Subject : Biology, short : BI, a week :1 hours, teacher : Ann Smith:Bob Jones, roomg :- Room B", summary)
        ' Each total is read from the summary, so the shared lesson's hour is checked through what
        ' each teacher's total ends up being.
        Assert.Contains("Total   Ann Smith : 5 hours per week", summary)
        Assert.Contains("Total   Bob Jones : 1 hours per week", summary)
    End Sub

    <Fact>
    Public Sub CancelledDialogLeavesTheExportInstructions()
        Dim form As Form1 = StartMainForm()

        OpenFile(form, Nothing)

        Dim summary As String = form.RichTextBox1.Text
        Assert.StartsWith("    error !", summary)
        Assert.Contains(" File XML NOT FOUND  !", summary)
        Assert.Contains("Try Again", summary)
        ' With no file loaded, the rooms heading must be absent and the first progress bar must
        ' stay at zero.
        Assert.DoesNotContain("R O O MS", summary)
        Assert.Equal(0, form.ProgressBar1.Value)
    End Sub

End Class
