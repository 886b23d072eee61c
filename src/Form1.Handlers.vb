' On load, the form reads the processor ID through WMI and three text files beside the executable,
' then sets the registration labels and the shared registrasi flag, and builds the help text shown
' in RichTextBox1. The other handlers map menu items, buttons and labels to actions: they start
' the open and convert routines, close the form, tick or untick CheckBox1, or open the addresses
' held in the webAddress fields. Several controls share one handler through multiple Handles
' clauses, so changing a handler changes every control listed on it.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three files are opened with no existence check, so if name.es, school.es or yourid.es is
    ''' missing, the StreamReader constructor throws. The rest of this handler is then skipped,
    ''' which leaves the labels and the help text unset.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The WMI query lists every Win32_processor instance, and the loop overwrites
        ' strProcessorId each time. On a machine reporting two processors, the second one's ID is
        ' the one kept and shown.
        Dim searcher As New System.Management.ManagementObjectSearcher(New System.Management.SelectQuery("Win32_processor"))
        For Each oReturn As System.Management.ManagementObject In searcher.Get()
            ' If a processor reports no processorId, the indexer gives Nothing, which
            ' Convert.ToString turns into an empty id.
            strProcessorId = Convert.ToString(oReturn("processorId"))
        Next
        ' TEXTBOX or other ui control change
        TextBox1.Text = strProcessorId

        Dim regc As String
        Dim prosesid As String
        Dim schoolc As String
        Dim yourid As String

        regc = "0800000001"

        ' baca file nama prosessor id 
        Dim readerc As StreamReader
        readerc = New StreamReader(Application.StartupPath + "\name.es")
        ' ReadToEnd returns the whole file, including any trailing line break, and the text is
        ' used as it stands. If name.es holds "ABC" plus a newline, Label7 gets that line break
        ' before the comma.
        prosesid = readerc.ReadToEnd()
        readerc.Close()

        Dim reader4 As StreamReader
        reader4 = New StreamReader(Application.StartupPath + "\school.es")
        schoolc = reader4.ReadToEnd()
        reader4.Close()


        ' baca file nama your id 
        Dim reader5 As StreamReader
        reader5 = New StreamReader(Application.StartupPath + "\yourid.es")
        yourid = reader5.ReadToEnd()
        reader5.Close()


        ' Clicking Label8 also runs the registration handler further down, because that handler
        ' lists Label8.Click.
        Label8.Text = "Nomor Id Aplikasi : " + yourid

        ' The registrasi value set here is a form-level field, so other code can read it. The
        ' registered branch hides Button4, and the demo branch shows it. Button4 is wired to the
        ' same handler that opens webAddress3.
        If regc = "0800000001" Then
            registrasi = 1
            Label7.Text = "  Registered  " + prosesid + " , " + schoolc
            Button4.Visible = False
        Else
            Label7.Text = "Demo Version, Contact : contact@asctoexcel.example "
            registrasi = 0
            Button4.Visible = True
        End If

        ' The help text is appended to isi_text with +=. isi_text must be empty before this point,
        ' or the text appears twice. vbCrLf gives one line break per entry.
        isi_text += "  " + vbCrLf
        ' Each entry is one line of the help text. Blank entries of a few spaces give
        ' empty-looking lines between sections.
        isi_text += "             Asc to Excel Converter " + vbCrLf
        isi_text += "------------------------------------------------------" + vbCrLf
        isi_text += "  " + vbCrLf
        isi_text += "          MANUAL USE" + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += " 1. Open the lesson schedule using the aSc time tables application. Asc to Excel App Version 2013 or later, previous versions of aSc Timetables are not supported " + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += " 2. In aSc Timetables Export the schedule to XML. Click File, Export, select aSc Timetables XML Database.   " + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += " 3. Open the XML file with this Asc to Excel, click Load, find the XML formatted file earlier. What it reads is an XML file, not * .roz file   " + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += " 4. Click convert to start the conversion. It may take a few minutes depending on the speed of your computer. The conversion process runs on your Microsoft Excel. " + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += "              MENU " + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += " 1. Click Load ! to open the XML file to be converted  " + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += " 2. Use Space ,Schedule with spaces , to give the schedule a space . Space to separate teacher - subject , teacher - room    " + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += " 3. Fast Mode schedule, fast conversion  , teacher pocket schedule and Teacher Pocket Schedule - Maple. Pocket teacher's schedule options and Teacher's Pocket Schedule on compact mode. In this non-compact mode, it takes more time .  " + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += " 4. Pocket schedule, is  More completee. Pocket teacher's schedule options and Teacher's Pocket Schedule on Fast mode. In this non-compact mode, it takes more time .  " + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += "    " + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += "  " + vbCrLf
        isi_text += "    Note :" + vbCrLf
        isi_text += " 1. Your aSc Timetables application must be registered in order to export the full aSc schedule to XML. If not registered, export is limited to 10 only.   " + vbCrLf
        isi_text += "  " + vbCrLf
        isi_text += " 2. On your computer is installed Microsoft Excel 2003 or later and the status is activated (activated). If Office is not activated, the conversion process will stop. If you have problems with Microsoft office, you can also use WPS Office which can be free." + vbCrLf
        isi_text += " " + vbCrLf
        isi_text += " 3. If you use windows 7, .net Framework quite widely used, most likely already installed on your computer. If not, please download from Microsoft and install the framework. On Windows 8 and Windows 10 OS, no additional installation is not require not . " + vbCrLf
        isi_text += "  " + vbCrLf
        isi_text += "  " + vbCrLf
        ' The limits listed here are only help text. Nothing in this handler enforces them.
        isi_text += "     Limitation  :" + vbCrLf
        isi_text += "  " + vbCrLf
        isi_text += " 1. 60 Class   " + vbCrLf
        isi_text += " 2. !50 teacher " + vbCrLf
        isi_text += " 3. Max work on 10 days ceycles aSc Timetables system" + vbCrLf
        isi_text += " 4. 2500  Lessons " + vbCrLf
        isi_text += " 5. Uses aSc Timetables with ASCII, language non  ASCI, Arabic, Chinese etc not supported ." + vbCrLf
        isi_text += "  " + vbCrLf
        isi_text += " more specification schedule may be must  upgrade your software. " + vbCrLf
        isi_text += "  " + vbCrLf
        isi_text += "   Troubleshooting : " + vbCrLf
        isi_text += "  Users who have difficulty using it can send a schedule to help convert it. Send to email :  contact@asctoexcel.example " + vbCrLf
        isi_text += "  " + vbCrLf
        isi_text += "    More information : : " + vbCrLf
        isi_text += " http:\\ www.author-site.example " + vbCrLf
        isi_text += " https:\\www.asctoexcel.example " + vbCrLf
        isi_text += " https:\\ www.youtube.com/watch?v=iDjsSqokEwY " + vbCrLf

        ' Assigning Text replaces whatever RichTextBox1 held before, so the box shows exactly the
        ' accumulated isi_text.
        RichTextBox1.Text = isi_text

    End Sub


    ''' <summary>
    ''' oRng is set to Nothing before susun_pra_jadwal runs, so any range reference left from an
    ''' earlier open or convert is dropped first.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click

        oRng = Nothing
        susun_pra_jadwal()

    End Sub


    ''' <summary>
    ''' Button2 calls susun_jadwal directly. Unlike the open handler, it neither resets oRng nor
    ''' checks whether a file was loaded.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        susun_jadwal()

    End Sub


    ''' <summary>
    ''' The menu item and Button3 share this handler, and both close the form.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click, Button3.Click

        Me.Close()

    End Sub


    ''' <summary>
    ''' Setting Checked raises CheckBox1's CheckedChanged event only if the value actually changes.
    ''' Choosing this item when the box is already ticked does nothing more.
    ''' </summary>
    Private Sub ZeroPeriodToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZeroPeriodToolStripMenuItem.Click

        CheckBox1.Checked = True

    End Sub


    Private Sub UnCheckZeroPeriodToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnCheckZeroPeriodToolStripMenuItem.Click

        CheckBox1.Checked = False

    End Sub


    ''' <summary>
    ''' Process.Start with a single string hands it to the Windows shell, which opens a web address
    ''' in the default browser. It throws if the string is empty or cannot be resolved. The same
    ''' applies to the three handlers below.
    ''' </summary>
    Private Sub GetFullVersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetFullVersionToolStripMenuItem.Click, Label2.Click

        Process.Start(webAddress)

    End Sub


    ''' <summary>
    ''' Label1 and the About menu item share this handler and both open webAddress2.
    ''' </summary>
    Private Sub AboutMeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutMeToolStripMenuItem.Click, Label1.Click

        Process.Start(webAddress2)

    End Sub


    ''' <summary>
    ''' Three controls share this handler: the menu item, Button4 and Label8.
    ''' </summary>
    Private Sub RegritationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegritationToolStripMenuItem.Click, Button4.Click, Label8.Click

        Process.Start(webAddress3)

    End Sub


    ''' <summary>
    ''' Button6 and the How To Use menu item both open webAddress4. The manual text built on load
    ''' stays in RichTextBox1 either way.
    ''' </summary>
    Private Sub HowToUseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HowToUseToolStripMenuItem.Click, Button6.Click

        Process.Start(webAddress4)

    End Sub

End Class
