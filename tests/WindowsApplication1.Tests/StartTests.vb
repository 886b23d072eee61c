''' <summary>
''' Checks what the main form shows at startup. The test writes the name, school and id files into
''' the startup folder, then compares the form's id box with a processor id it reads itself through
''' WMI.
''' </summary>
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub MainFormShowsProcessorIdRegistrationAndManual()
        ' These files go in before the form starts so their contents can reach the labels.
        File.WriteAllText(Path.Combine(Application.StartupPath, "name.es"), "Ann Example")
        File.WriteAllText(Path.Combine(Application.StartupPath, "school.es"), "North School")
        File.WriteAllText(Path.Combine(Application.StartupPath, "yourid.es"), "ID-4711")
        Dim computed As String = Nothing
        ' If the query returns more than one processor, the last one's id is the one compared.
        For Each processor As System.Management.ManagementObject In New System.Management.ManagementObjectSearcher(New System.Management.SelectQuery("Win32_Processor")).Get()
            computed = processor("processorId")
        Next

        Dim form As Form1 = StartMainForm()

        Assert.False(String.IsNullOrEmpty(computed))
        Assert.Equal(computed, form.TextBox1.Text)
        Assert.Equal("Nomor Id Aplikasi : ID-4711", form.Label8.Text)
        Assert.Equal("  Registered  Ann Example , North School", form.Label7.Text)
        Assert.Contains("MANUAL USE", form.RichTextBox1.Text)
    End Sub

End Class
