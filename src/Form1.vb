Imports System
Imports System.Xml
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.Diagnostics
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets Handles clauses attach to them. They are Nothing until
    ''' InitializeComponent assigns them.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' MenuStrip1 becomes the form's MainMenuStrip in InitializeComponent, and only its four
    ''' top-level items are added to it directly; every other menu item reaches the strip through a
    ''' parent item's DropDownItems.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZeroPeriodToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetFullVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A control in Me.Controls is disposed when the form is disposed, so the buttons, boxes and
    ''' labels added there need no separate cleanup.
    ''' </summary>
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' These check boxes toggle on their own, independently of the radio buttons and of one
    ''' another.
    ''' </summary>
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' RichTextBox1 fills the right side of the 820 by 540 client area, 532 by 420 pixels starting
    ''' at x = 276.
    ''' </summary>
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Label1 and Label2 get a hand cursor in InitializeComponent so they look clickable; a label
    ''' still needs a Click handler to act on a click.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UseColourToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HowToUseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UnCheckZeroPeriodToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ProgressBar keeps Value between Minimum and Maximum, which default to 0 and 100, and
    ''' setting Value outside that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TELNOLIXBlogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox1 is set ReadOnly, so the user cannot type into it while code can still set its Text.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents RegritationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButton1 to RadioButton3 share the form as their container, so with the default
    ''' AutoCheck, checking one of them unchecks the other two.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' A Dim without As is typed Object, so these fields are late bound and any value type stored
    ''' in them is boxed.
    ''' </summary>
    Dim registrasi
    ''' <summary>
    ''' Unlike registrasi and moderingkas, this field is typed String, so calls on it are early
    ''' bound.
    ''' </summary>
    Dim strProcessorId As String
    Dim moderingkas

    ''' <summary>
    ''' These hold Excel COM objects and live as long as the form does. InteropServices.Marshal is
    ''' imported for releasing COM references.
    ''' </summary>
    Dim oXL As Excel.Application
    Dim oWB As Workbook
    Dim oSheet As Worksheet
    Dim oRng As Excel.Range

    ''' <summary>
    ''' Reference fields start as Nothing, so the document and every node list stay Nothing until
    ''' code assigns them.
    ''' </summary>
    Dim m_xmld As Xml.XmlDocument
    Dim room_node As Xml.XmlNodeList
    ''' <summary>
    ''' A VB array declared with 150 has upper bound 150, so it holds 151 slots, 0 to 150. Writing
    ''' past a fixed bound throws IndexOutOfRangeException, so these bounds cap how many rooms,
    ''' days, periods and so on the input can hold.
    ''' </summary>
    Dim room(150) As String
    ''' <summary>
    ''' room_id shares room's bound of 150, so one index reaches both, but its elements are Object
    ''' rather than String.
    ''' </summary>
    Dim room_id(150)
    Dim hari_node As Xml.XmlNodeList
    ''' <summary>
    ''' name_day, day_id, day_biner, day_short and Days all have bound 130, the same as tabel_hari's
    ''' first bound.
    ''' </summary>
    Dim name_day(130)
    Dim day_id(130)
    Dim day_biner(130)
    Dim day_short(130)
    ''' <summary>
    ''' Integer fields start at 0.
    ''' </summary>
    Dim uruthari As Integer
    Dim Days(130)
    Dim banyak_hari As Integer
    Dim zero_period As String
    Dim period_node As Xml.XmlNodeList
    ''' <summary>
    ''' The five period arrays share bound 75, which is also Tabel_periods' first bound and the
    ''' second bound of lesson and Card.
    ''' </summary>
    Dim nameperiod(75)
    Dim Period(75)
    Dim periodshort(75)
    Dim periodstart(75)
    Dim periodend(75)
    Dim maks_period As Integer
    Dim mapel_node As Xml.XmlNodeList
    ''' <summary>
    ''' nama_mapel, mapel_id and mapelshort share bound 1000, so one subject index reaches all
    ''' three.
    ''' </summary>
    Dim nama_mapel(1000)
    Dim mapel_id(1000)
    Dim mapelshort(1000)
    Dim banyak_mapel As Integer
    Dim teacher_node As Xml.XmlNodeList
    ''' <summary>
    ''' The four teacher arrays share bound 350, the same as tabel_guru's first bound.
    ''' </summary>
    Dim nama_guru(350)
    Dim guruid(350)
    Dim namashort(350)
    Dim banyak_guru As Integer
    Dim teacher_color(350)
    Dim rombel_node As Xml.XmlNodeList
    ''' <summary>
    ''' kelas, kelasid, kelasshort and kelas_nourut share bound 200, so one index reaches all four.
    ''' </summary>
    Dim kelas(200)
    Dim kelasid(200)
    Dim kelasshort(200)
    Dim kelas_nourut(200)
    Dim banyak_kelas As Integer
    ''' <summary>
    ''' Two-dimensional bounds work the same way: 251 rows by 6 columns, indices 0 to 250 and 0 to
    ''' 5.
    ''' </summary>
    Dim tabel_ruang(250, 5)
    Dim tabel_hari(130, 5)
    Dim Tabel_periods(75, 5)
    Dim tabel_Mapel(500, 5)
    Dim tabel_guru(350, 5)
    ''' <summary>
    ''' tabel_rombel has 11 columns, 0 to 10, where the other tabel_ arrays have 6.
    ''' </summary>
    Dim tabel_rombel(350, 10)
    Dim lesson_node As Xml.XmlNodeList
    ''' <summary>
    ''' banyak_lesson is Object, unlike the other count fields, so arithmetic and comparisons on it
    ''' are late bound.
    ''' </summary>
    Dim banyak_lesson
    ''' <summary>
    ''' All lesson arrays share the upper bound 3000, so one lesson index stays in range across
    ''' every one of them.
    ''' </summary>
    Dim lesson_id(3000)
    Dim lesson_kelas_id(3000)
    Dim lesson_mapel_id(3000)
    Dim lesson_period_percard(3000)
    Dim lesson_period_perweek(3000)
    Dim lesson_teacher_id(3000)
    ''' <summary>
    ''' The team1 to team5 arrays give each lesson five more teacher slots beside lesson_teacher_id,
    ''' with the same index; the room and kelas arrays numbered 1 to 5 follow the same pattern.
    ''' </summary>
    Dim lesson_teacher_id_team1(3000)
    Dim lesson_teacher_id_team2(3000)
    Dim lesson_teacher_id_team3(3000)
    Dim lesson_teacher_id_team4(3000)
    Dim lesson_teacher_id_team5(3000)
    Dim lesson_room_id(3000)
    Dim lesson_room_id1(3000)
    Dim lesson_room_id2(3000)
    Dim lesson_room_id3(3000)
    Dim lesson_room_id4(3000)
    Dim lesson_room_id5(3000)
    Dim lesson_kelas_id1(3000)
    Dim lesson_kelas_id2(3000)
    Dim lesson_kelas_id3(3000)
    Dim lesson_kelas_id4(3000)
    Dim lesson_kelas_id5(3000)
    Dim lesson_kelas(3000)
    Dim lesson_kelas_nourut(3000)
    Dim lesson_kelas1(3000)
    Dim lesson_kelas_nourut1(3000)
    Dim lesson_kelas2(3000)
    Dim lesson_kelas_nourut2(3000)
    Dim lesson_kelas3(3000)
    Dim lesson_kelas_nourut3(3000)
    Dim lesson_kelas4(3000)
    Dim lesson_kelas_nourut4(3000)
    Dim lesson_kelas5(3000)
    Dim lesson_kelas_nourut5(3000)
    ''' <summary>
    ''' The _gabung arrays follow the same lesson index as the numbered arrays beside them.
    ''' </summary>
    Dim lesson_kelas_gabung(3000)
    Dim lesson_kelas_nourut_gabung(3000)
    Dim lesson_mapel(3000)
    Dim lesson_teacher(3000)
    Dim lesson_teacher_team1(3000)
    Dim lesson_teacher_team2(3000)
    Dim lesson_teacher_team3(3000)
    Dim lesson_teacher_team4(3000)
    Dim lesson_teacher_team5(3000)
    Dim lesson_teacher_gabung(3000)
    Dim lesson_teacher_short(3000)
    Dim lesson_teacher_short_team1(3000)
    Dim lesson_teacher_short_team2(3000)
    Dim lesson_teacher_short_team3(3000)
    Dim lesson_teacher_short_team4(3000)
    Dim lesson_teacher_short_team5(3000)
    Dim lesson_teacher_short_gabung(3000)
    Dim lesson_teacher_color(3000)
    Dim lesson_mapel_short(3000)
    Dim lesson_room(3000)
    Dim lesson_mapel_short1(3000)
    Dim lesson_room1(3000)
    Dim lesson_mapel_short2(3000)
    Dim lesson_room2(3000)
    Dim lesson_mapel_short3(3000)
    Dim lesson_room3(3000)
    Dim lesson_mapel_short4(3000)
    Dim lesson_room4(3000)
    Dim lesson_mapel_short5(3000)
    Dim lesson_room5(3000)
    Dim lesson_mapel_short_gabung(3000)
    Dim lesson_room_gabung(3000)
    Dim lesson_teacher_short_team(3000)
    ''' <summary>
    ''' Its bound is 200, not the 3000 shared by the lesson arrays, so valid indices here run only 0
    ''' to 200.
    ''' </summary>
    Dim lesson_room_split_id1(200)
    Dim card_node As Xml.XmlNodeList
    ''' <summary>
    ''' All card arrays share the upper bound 5000, larger than the lesson bound, so one card index
    ''' stays in range across all of them.
    ''' </summary>
    Dim card_lesson_id(5000)
    Dim card_room_id(5000)
    Dim card_room_id2(5000)
    ''' <summary>
    ''' card_days_biner, card_Period and the other card arrays are read with the same card index as
    ''' card_lesson_id.
    ''' </summary>
    Dim card_days_biner(5000)
    Dim card_Period(5000)
    Dim card_room1(5000)
    Dim card_room2(5000)
    Dim card_room3(5000)
    Dim card_room4(5000)
    Dim card_room5(5000)
    Dim card_room_gabung(5000)
    Dim card_days(5000)
    Dim card_mapel(5000)
    Dim card_mapel_short(5000)
    Dim card_urut_kelas(5000)
    ''' <summary>
    ''' The card kelas, urut_kelas and teacher arrays numbered 1 to 5 line up with the lesson arrays
    ''' of the same suffix, one slot for each of five parallel entries per card.
    ''' </summary>
    Dim card_kelas1(5000)
    Dim card_urut_kelas1(5000)
    Dim card_kelas2(5000)
    Dim card_urut_kelas2(5000)
    Dim card_kelas3(5000)
    Dim card_urut_kelas3(5000)
    Dim card_kelas4(5000)
    Dim card_urut_kelas4(5000)
    Dim card_kelas5(5000)
    Dim card_urut_kelas5(5000)
    Dim card_kelas_gabung(5000)
    Dim card_teacher(5000)
    Dim card_teacher_team1(5000)
    Dim card_teacher_team2(5000)
    Dim card_teacher_team3(5000)
    Dim card_teacher_team4(5000)
    Dim card_teacher_team5(5000)
    Dim card_teacher_gabung(5000)
    Dim card_teacher_color(5000)
    Dim card_teacher_short(5000)
    Dim card_teacher_short_team1(5000)
    Dim card_teacher_short_team2(5000)
    Dim card_teacher_short_team3(5000)
    Dim card_teacher_short_team4(5000)
    Dim card_teacher_short_team5(5000)
    Dim card_teacher_short_gabung(5000)
    Dim card_day_name(5000)
    Dim card_day_urut(5000)
    ''' <summary>
    ''' banyak_card is an Integer, so it starts at 0.
    ''' </summary>
    Dim banyak_card As Integer
    Dim card_mapel_gabung(5000)
    Dim sellhari As Integer
    Dim selljamke As Integer
    ''' <summary>
    ''' kelasnya1 to kelasnya5 are five Integers whose suffixes match the five numbered kelas slots.
    ''' </summary>
    Dim kelasnya1 As Integer
    Dim kelasnya2 As Integer
    Dim kelasnya3 As Integer
    Dim kelasnya4 As Integer
    Dim kelasnya5 As Integer
    ''' <summary>
    ''' The second bound matches the period arrays' bound of 75, so a period index fits in both.
    ''' </summary>
    Dim lesson(5000, 75)
    Dim isi_text As String
    ''' <summary>
    ''' lesson and Card each hold 5001 by 76 Object slots, 380,076 apiece, and statistik holds 5001
    ''' by 11, 55,011 slots.
    ''' </summary>
    Dim Card(5000, 75)
    Dim statistik(5000, 10)
    ''' <summary>
    ''' urutan, total, baris_awalguru and banyak_baris_guru are Object, so any number stored in them
    ''' is boxed and math on them is late bound.
    ''' </summary>
    Dim urutan
    Dim total
    Dim baris_awalguru
    Dim banyak_baris_guru
    ''' <summary>
    ''' Each of these seven arrays has 1001 by 1001 Object slots, about 1,002,001 references. At 8
    ''' bytes a reference in a 64-bit process that is about 8 MB each, or about 56 MB in all,
    ''' allocated when the form is constructed.
    ''' </summary>
    Dim Jadwal_guru(1000, 1000)
    Dim Jadwal_mapel(1000, 1000)
    Dim jadwalruang(1000, 1000)
    Dim JadwalGuruMapel(1000, 1000)
    Dim jadwalruangver(1000, 1000)
    ''' <summary>
    ''' As a String field, cek_isi_tidak starts as Nothing, not as an empty String object.
    ''' </summary>
    Dim cek_isi_tidak As String
    Dim Jadwal_guru_vert(1000, 1000)
    Dim Jadwal_guru_mapel_vert(1000, 1000)
    ''' <summary>
    ''' ad and kolom are Integers and start at 0.
    ''' </summary>
    Dim ad As Integer
    Dim kolom As Integer
    Dim isi_text_guru As String
    ''' <summary>
    ''' Field initializers run in the constructor before its body, so these strings are set before
    ''' InitializeComponent; webAddress and webAddress3 are given the same value.
    ''' </summary>
    Dim webAddress As String = "http://timetable-blog.example/?p=23"
    Dim webAddress2 As String = "http://timetable-blog.example"
    Dim webAddress3 As String = "http://timetable-blog.example/?p=23"
    Dim webAddress4 As String = "http://timetable-blog.example/?p=40"
    ''' <summary>
    ''' warnai, garisnya and denganspasi are untyped Object fields, so their values are late bound.
    ''' </summary>
    Dim warnai
    Dim garisnya
    Dim denganspasi

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, so it comes first in the
    ''' constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base class Dispose run even if disposing the components throws.
        Try
            ' disposing is False when called from the finalizer, and managed objects must not be
            ' touched then. components stays Nothing when the designer adds no components.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container disposes every component that was added to it.
                components.Dispose()
            End If
        Finally
            ' Form's own Dispose releases the window handle and disposes each control in Controls,
            ' which covers all the controls InitializeComponent added.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeroPeriodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnCheckZeroPeriodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetFullVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegritationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HowToUseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingToolStripMenuItem, Me.RegistrationToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(820, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'SettingToolStripMenuItem
        '
        Me.SettingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZeroPeriodToolStripMenuItem, Me.UnCheckZeroPeriodToolStripMenuItem})
        Me.SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        Me.SettingToolStripMenuItem.Text = "Setting"
        '
        'ZeroPeriodToolStripMenuItem
        '
        Me.ZeroPeriodToolStripMenuItem.Name = "ZeroPeriodToolStripMenuItem"
        Me.ZeroPeriodToolStripMenuItem.Text = "Zero Period"
        '
        'UnCheckZeroPeriodToolStripMenuItem
        '
        Me.UnCheckZeroPeriodToolStripMenuItem.Name = "UnCheckZeroPeriodToolStripMenuItem"
        Me.UnCheckZeroPeriodToolStripMenuItem.Text = "UnCheck Zero Period"
        '
        'RegistrationToolStripMenuItem
        '
        Me.RegistrationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetFullVersionToolStripMenuItem, Me.RegritationToolStripMenuItem})
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        Me.RegistrationToolStripMenuItem.Text = "Registration"
        '
        'GetFullVersionToolStripMenuItem
        '
        Me.GetFullVersionToolStripMenuItem.Name = "GetFullVersionToolStripMenuItem"
        Me.GetFullVersionToolStripMenuItem.Text = "Get Full Version"
        '
        'RegritationToolStripMenuItem
        '
        Me.RegritationToolStripMenuItem.Name = "RegritationToolStripMenuItem"
        Me.RegritationToolStripMenuItem.Text = "Registration"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HowToUseToolStripMenuItem, Me.AboutMeToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HowToUseToolStripMenuItem
        '
        Me.HowToUseToolStripMenuItem.Name = "HowToUseToolStripMenuItem"
        Me.HowToUseToolStripMenuItem.Text = "How to use"
        '
        'AboutMeToolStripMenuItem
        '
        Me.AboutMeToolStripMenuItem.Name = "AboutMeToolStripMenuItem"
        Me.AboutMeToolStripMenuItem.Text = "About me"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 36)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 28)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Load !"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 70)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(130, 28)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Convert"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 104)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(130, 28)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Exit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(12, 138)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(130, 28)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Registration"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(12, 172)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(130, 28)
        Me.Button6.TabIndex = 5
        Me.Button6.Text = "How to use"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(12, 214)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(250, 20)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "Zero period"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(12, 236)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(250, 20)
        Me.CheckBox2.TabIndex = 7
        Me.CheckBox2.Text = "Colour"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(12, 258)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(250, 20)
        Me.CheckBox3.TabIndex = 8
        Me.CheckBox3.Text = "Schedule with spaces"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(12, 280)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(250, 20)
        Me.CheckBox4.TabIndex = 9
        Me.CheckBox4.Text = "Full teacher names"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(12, 312)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(250, 20)
        Me.RadioButton1.TabIndex = 10
        Me.RadioButton1.Text = "Fast mode"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(12, 334)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(250, 20)
        Me.RadioButton2.TabIndex = 11
        Me.RadioButton2.Text = "Without teacher pocket schedule"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(12, 356)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(250, 20)
        Me.RadioButton3.TabIndex = 12
        Me.RadioButton3.Text = "Without teacher-subject pocket schedule"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 392)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(250, 20)
        Me.TextBox1.TabIndex = 13
        Me.TextBox1.ReadOnly = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 420)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(250, 18)
        Me.Label8.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 442)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(250, 36)
        Me.Label7.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 486)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(250, 18)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Get full version"
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 508)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(250, 18)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "timetable-blog.example"
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(276, 36)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(532, 420)
        Me.RichTextBox1.TabIndex = 18
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(276, 464)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(532, 20)
        Me.ProgressBar1.TabIndex = 19
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(276, 490)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(532, 10)
        Me.ProgressBar2.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(276, 508)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 18)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "0 %"
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(820, 540)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Timetable XML to Excel"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
