''' <summary>
''' Drives Form1 end to end: each test starts the main form, sets options through its controls,
''' answers the file dialog with the sample or a one-text variant, clicks Convert, then checks the
''' stub workbook's cells, colours and open windows. Sheets are reached through Form1's private
''' workbook field, and names must match with their exact spacing. FormTest closes every window
''' after each test, so OpenForms shows only this test's windows.
''' </summary>
Public Class ConvertTests
    Inherits FormTest

    ' Loads the file with the options that the action sets, if any, then clicks Convert.
    Private Shared Function Converted(Optional ByVal setOptions As Action(Of Form1) = Nothing, Optional ByVal file As String = Nothing) As Form1
        Dim form As Form1 = StartMainForm()
        ' Runs before the dialog and the Convert click, so every option is set before either runs.
        If setOptions IsNot Nothing Then setOptions(form)
        OpenFile(form, If(file, Sample))
        ' The assertions read the sheets as soon as this returns, so they rely on the conversion
        ' finishing inside the click.
        form.Button2.PerformClick()
        Return form
    End Function

    Private Shared Function Sheet(ByVal form As Form1, ByVal name As String) As Microsoft.Office.Interop.Excel.Worksheet
        ' Reflection on the private oWB field, so renaming that field breaks every test here.
        Dim book As Microsoft.Office.Interop.Excel.Workbook = GetType(Form1).GetField("oWB", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)
        ' List.Find gives Nothing for an unknown name, which the leave-out checks rely on.
        Return book.Worksheets(name)
    End Function

    <Fact>
    Public Sub ConvertWritesTheSchedulesAndShowsForm2()
        Dim form As Form1 = Converted()

        Assert.Equal("AS", Sheet(form, "Theacher Schedule ").Cells(7, 3).Value)
        Assert.Equal("AS:BJ", Sheet(form, "Theacher Schedule ").Cells(8, 8).Value)
        Assert.Equal("MA", Sheet(form, "Schedule Subject Hor ").Cells(7, 3).Value)
        ' The L suffix matters: Color returns a boxed Long, which a boxed Integer would not equal.
        Assert.Equal(16777215L, Sheet(form, "Theacher Schedule ").Cells(7, 3).Interior.Color)
        Assert.Equal("Teacher", Sheet(form, "teacher-Subject-Room VERT").Cells(21, 4).Value)
        ' The stub returns Nothing for any cell that was never written.
        Assert.Null(Sheet(form, "Teach-Subj-Room HOR").Cells(502, 1).Value)
        Assert.Null(Sheet(form, "Teacher Schedule HOR").Cells(502, 1).Value)
        Assert.Equal(100, form.ProgressBar1.Value)
        Assert.True(Application.OpenForms.OfType(Of Form2)().Any())
    End Sub

    <Fact>
    Public Sub ColourPaintsACardWithItsFirstTeachersColour()
        Dim form As Form1 = Converted(Sub(f) f.CheckBox2.Checked = True)

        ' CLng keeps the expected value a Long, matching what Color returns.
        Assert.Equal(CLng(&H1A2B3C), Sheet(form, "Theacher Schedule ").Cells(7, 3).Interior.Color)
        Assert.Equal(CLng(&H1A2B3C), Sheet(form, "Teacher Schedule HOR").Cells(8, 3).Interior.Color)
    End Sub

    <Fact>
    Public Sub SpacesSeparateTeacherAndSubject()
        Dim form As Form1 = Converted(Sub(f) f.CheckBox3.Checked = True)

        Assert.Equal("AS MA", Sheet(form, "Tacher Subject HOR").Cells(7, 3).Value)
    End Sub

    <Fact>
    Public Sub FullTeacherNamesReplaceTheCodes()
        Dim form As Form1 = Converted(Sub(f) f.CheckBox4.Checked = True)

        Assert.Equal("Ann Smith", Sheet(form, "Theacher Schedule ").Cells(7, 3).Value)
    End Sub

    <Fact>
    Public Sub ZeroPeriodMovesEveryCardOneColumn()
        Dim form As Form1 = Converted(Sub(f) f.CheckBox1.Checked = True)

        Assert.Null(Sheet(form, "Theacher Schedule ").Cells(7, 3).Value)
        Assert.Equal("AS", Sheet(form, "Theacher Schedule ").Cells(7, 4).Value)
        ' The stub keeps strings as written, so the apostrophe is part of the value.
        Assert.Equal("'7A", Sheet(form, "Teacher name Schedule ").Cells(7, 6).Value)
    End Sub

    <Fact>
    Public Sub ClassScheduleShowsALessonInItsFifthClassSlot()
        ' SampleWith rewrites one shared temp file, which the disabled test parallelization keeps
        ' safe.
        Dim form As Form1 = Converted(file:=SampleWith("classids=""CLAS000000000002"" subjectid", "classids=""CLAS000000000003,CLAS000000000004,CLAS000000000005,CLAS000000000001,CLAS000000000002"" subjectid"))

        Assert.Equal("Mathematics", Sheet(form, "Class Schedule ").Cells(33, 7).Value)
    End Sub

    <Theory>
    <InlineData(1, "Teacher Subject VERT|Teacher Schedule HOR", "Class Schedule |Per Teacher Schedule |teacher SubjectL 2 ")>
    <InlineData(2, "Class Schedule |teacher SubjectL 2 |Teacher Schedule HOR", "Per Teacher Schedule ")>
    <InlineData(3, "Class Schedule |Per Teacher Schedule ", "teacher SubjectL 2 |Teacher Schedule HOR")>
    Public Sub EachRadioButtonLeavesOutItsSheets(ByVal radio As Integer, ByVal kept As String, ByVal leftOut As String)
        ' For example, radio 2 finds the control named RadioButton2 among the form's controls.
        Dim form As Form1 = Converted(Sub(f) CType(f.Controls("RadioButton" & radio), RadioButton).Checked = True)

        For Each name As String In kept.Split("|"c)
            Assert.NotNull(Sheet(form, name))
        Next
        For Each name As String In leftOut.Split("|"c)
            Assert.Null(Sheet(form, name))
        Next
        Assert.True(Application.OpenForms.OfType(Of Form2)().Any())
    End Sub

    <Fact>
    Public Sub AFailingConversionShowsFormError1()
        ' Relies on a non-numeric period making the conversion fail.
        Dim form As Form1 = Converted(file:=SampleWith("days=""100"" period=""1""", "days=""100"" period=""first"""))

        Assert.True(Application.OpenForms.OfType(Of FormError1)().Any())
        ' A failure must not also show the finished window.
        Assert.False(Application.OpenForms.OfType(Of Form2)().Any())
    End Sub

End Class
