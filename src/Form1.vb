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
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZeroPeriodToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetFullVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UseColourToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HowToUseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UnCheckZeroPeriodToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TELNOLIXBlogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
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
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' A Dim without As is typed Object, so these fields are late bound and any value type stored
    ''' in them is boxed.
    ''' </summary>
    Dim registrasi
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

    Dim m_xmld As Xml.XmlDocument
    Dim room_node As Xml.XmlNodeList
    ''' <summary>
    ''' A VB array declared with 150 has upper bound 150, so it holds 151 slots, 0 to 150. Writing
    ''' past a fixed bound throws IndexOutOfRangeException, so these bounds cap how many rooms,
    ''' days, periods and so on the input can hold.
    ''' </summary>
    Dim room(150) As String
    Dim room_id(150)
    Dim hari_node As Xml.XmlNodeList
    Dim name_day(130)
    Dim day_id(130)
    Dim day_biner(130)
    Dim day_short(130)
    Dim uruthari As Integer
    Dim Days(130)
    Dim banyak_hari As Integer
    Dim zero_period As String
    Dim period_node As Xml.XmlNodeList
    Dim nameperiod(75)
    Dim Period(75)
    Dim periodshort(75)
    Dim periodstart(75)
    Dim periodend(75)
    Dim maks_period As Integer
    Dim mapel_node As Xml.XmlNodeList
    Dim nama_mapel(1000)
    Dim mapel_id(1000)
    Dim mapelshort(1000)
    Dim banyak_mapel As Integer
    Dim teacher_node As Xml.XmlNodeList
    Dim nama_guru(350)
    Dim guruid(350)
    Dim namashort(350)
    Dim banyak_guru As Integer
    Dim teacher_color(350)
    Dim rombel_node As Xml.XmlNodeList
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
    Dim tabel_rombel(350, 10)
    Dim lesson_node As Xml.XmlNodeList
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
    Dim lesson_room_split_id1(200)
    Dim card_node As Xml.XmlNodeList
    ''' <summary>
    ''' All card arrays share the upper bound 5000, larger than the lesson bound, so one card index
    ''' stays in range across all of them.
    ''' </summary>
    Dim card_lesson_id(5000)
    Dim card_room_id(5000)
    Dim card_room_id2(5000)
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
    Dim banyak_card As Integer
    Dim card_mapel_gabung(5000)
    Dim sellhari As Integer
    Dim selljamke As Integer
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
    Dim Card(5000, 75)
    Dim statistik(5000, 10)
    Dim urutan
    Dim total
    Dim baris_awalguru
    Dim banyak_baris_guru
    Dim stat_mapel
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
    Dim cek_isi_tidak As String
    Dim Jadwal_guru_vert(1000, 1000)
    Dim Jadwal_guru_mapel_vert(1000, 1000)
    Dim ad As Integer
    Dim kolom As Integer
    Dim isi_text_guru As String
    Dim webAddress As String = "http://timetable-blog.example/?p=23"
    Dim webAddress2 As String = "http://timetable-blog.example"
    Dim webAddress3 As String = "http://timetable-blog.example/?p=23"
    Dim webAddress4 As String = "http://timetable-blog.example/?p=40"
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
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
