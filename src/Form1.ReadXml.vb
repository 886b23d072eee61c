' Loads a timetable XML file chosen by the user and copies its classrooms, day definitions,
' periods, subjects, teachers, classes, lessons and cards into Form1's shared arrays and
' row-per-item tables. While it does so it writes a readable report into isi_text and advances the
' two progress bars. The sections have to be read in this order, because lessons find their class,
' teacher, room and subject ids by linear search over the arrays filled earlier. Cards then match
' their lesson id against the finished lesson arrays and their days value against the day
' definitions. Per-teacher statistics are built from the resolved lessons, and the report is shown
' in RichTextBox1 before the cards are read, so cards add nothing to it. Only the file load is
' guarded: errors after it, such as a missing attribute or an index past an array's bound, go to
' the caller.
Imports System.Xml
Imports System.Diagnostics.Process
Imports System.Management
Imports System.Xml.XPath
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel      ' add references Com Microsoft Excel 14.0 Object Library
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '#######################################################################
    '
    '=========================    SUSUN_PRA_JADWAL   ======================
    ' 
    '#######################################################################

    Private Sub susun_pra_jadwal()

        ' Both bars start from zero. ProgressBar1 tracks the stage reached and ProgressBar2 is a
        ' coarser second indicator, so a rerun never starts with a previous run's progress
        ' showing.
        RichTextBox1.Text = " "
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = 0
        Label3.Text = "10 %"
        ProgressBar2.Minimum = 0
        ProgressBar2.Maximum = 100
        ProgressBar2.Value = 0

        Dim CariFile As New OpenFileDialog()

        ' The dialog result has an empty If body, so the load below runs whether or not OK was
        ' pressed. Any failure while showing the dialog or loading the file ends up in the Catch.
        Try
            If CariFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            End If
            ' m_xmld is the single document that every later SelectNodes query reads. It is
            ' replaced on each successful run.
            m_xmld = New XmlDocument()
            m_xmld.Load(CariFile.FileName)
        Catch e As Exception
            ' On any load failure the method shows export instructions and returns before any
            ' array or table is written. Data from an earlier successful run therefore stays in
            ' the fields untouched.
            Console.WriteLine("Error :" & e.Message)
            RichTextBox1.Text = "    error !" & vbCrLf
            RichTextBox1.Text += "    ____________________________" & vbCrLf
            RichTextBox1.Text += "    " & vbCrLf
            RichTextBox1.Text += "    eRROR ON file !" & vbCrLf
            RichTextBox1.Text += " File XML NOT FOUND  !" & vbCrLf
            RichTextBox1.Text += " SCHEDULE *.roz must exported to XML on aSc Timetables !" & vbCrLf
            RichTextBox1.Text += " " & vbCrLf
            RichTextBox1.Text += " Do :" & vbCrLf
            RichTextBox1.Text += " 1. Open with aSc time tables 2012 or newest " & vbCrLf
            RichTextBox1.Text += " " & vbCrLf
            RichTextBox1.Text += " 2. exkport to  XML. ( aSc Timetables XML Database. )  " & vbCrLf
            RichTextBox1.Text += " " & vbCrLf
            RichTextBox1.Text += " 3. open this XML file, not * .roz   " & vbCrLf
            RichTextBox1.Text += " " & vbCrLf
            RichTextBox1.Text += " 4. Clik convert to start convertingsi. . " & vbCrLf
            RichTextBox1.Text += " " & vbCrLf
            RichTextBox1.Text += " " & vbCrLf
            RichTextBox1.Text += "Try Again " & vbCrLf
            Exit Sub
        End Try

        isi_text += "  " & vbCrLf
        isi_text += " ______________________________________________________________ " & vbCrLf
        ' From here on the report text starts with the chosen file path and the processor id
        ' already held in strProcessorId. Each later section appends to it.
        isi_text = " folder and name  :  " & CariFile.FileName & vbCrLf
        isi_text = isi_text & " yourId Prcessor   : " & strProcessorId & vbCrLf

        'Ruang

        Dim i As Integer
        ' Rooms are read first because lessons later turn their classroomids into names through
        ' room_id and room. This loop and every later one go by the Count of the node lists, which
        ' stay in the shared fields.
        room_node = m_xmld.SelectNodes("/timetable/classrooms/classroom")
        isi_text += "  " & vbCrLf
        isi_text += " R O O MS : " & vbCrLf
        For i = 0 To room_node.Count - 1
            ' GetNamedItem returns Nothing when an attribute is missing, so reading .Value then
            ' throws a NullReferenceException. That exception is outside the Try and leaves the
            ' method part-way. The same holds for every attribute read below.
            room(i) = room_node(i).Attributes.GetNamedItem("name").Value
            room_id(i) = room_node(i).Attributes.GetNamedItem("id").Value

            ' Table rows are offset by two, and column 1 holds a 1-based sequence number. For
            ' example, the third room (i = 2) lands in row 4 with number 3. Row 1 of tabel_ruang
            ' is not written here.
            tabel_ruang(i + 2, 1) = i + 1         ' nomor
            tabel_ruang(i + 2, 2) = room_id(i)    ' Id 
            tabel_ruang(i + 2, 3) = room(i)       ' nama ruang 

            isi_text += CStr(i + 1) & ". Room : " & room(i) & vbCrLf

        Next

        ProgressBar1.Value = 10
        Label3.Text = "10 %"

        '-------------------------------------------
        ' Hari

        Dim j As Integer
        uruthari = 0
        ' Day definitions map the card "days" attribute to a name and an order number. Cards are
        ' matched against day_biner later, so this list must be complete before the card section
        ' runs.
        hari_node = m_xmld.SelectNodes("/timetable/daysdefs/daysdef")
        ' Unlike the other counts, banyak_hari is one less than the number of daysdef nodes. Seven
        ' definitions give 6, and that is the figure printed in the report.
        banyak_hari = hari_node.Count - 1
        isi_text += "  " & vbCrLf
        isi_text += " D A Y S : " & vbCrLf
        isi_text += banyak_hari & " Day " & vbCrLf

        For j = 0 To hari_node.Count - 1
            name_day(j) = hari_node(j).Attributes.GetNamedItem("name").Value
            day_id(j) = hari_node(j).Attributes.GetNamedItem("id").Value
            day_biner(j) = hari_node(j).Attributes.GetNamedItem("days").Value
            day_short(j) = hari_node(j).Attributes.GetNamedItem("short").Value

            ' uruthari counts definitions from 1 in document order. The first definition is
            ' labelled "any day", the second "every day", and the rest are numbered from 1. For
            ' example, the fourth definition (j = 3, uruthari = 4) gets Days = 2.
            uruthari = uruthari + 1

            If (uruthari = 1) Then Days(j) = "any day"
            If (uruthari = 2) Then Days(j) = "every day"
            If (uruthari > 2) Then Days(j) = uruthari - 2

            ' Daysdef  (hari)

            tabel_hari(j + 2, 1) = day_id(j)                 ' hari biner
            tabel_hari(j + 2, 2) = day_biner(j)              ' hari asli 
            tabel_hari(j + 2, 3) = name_day(j)               ' nama hari biasa '
            tabel_hari(j + 2, 4) = day_short(j)              ' dayid (short) ss, mg, sl, rb, km, 
            tabel_hari(j + 2, 5) = Days(j)                   ' hari urut 

            isi_text += "biner : " & day_biner(j) & " Day :" & name_day(j) & vbCrLf

        Next

        ProgressBar1.Value = 20
        Label3.Text = "20 %"

        ProgressBar2.Value = 50

        '---------------------------------------------------------
        ' Period  / waktu

        Dim k As Integer
        period_node = m_xmld.SelectNodes("/timetable/periods/period")
        ' maks_period keeps the full period count, with no adjustment like the one applied to
        ' banyak_hari.
        maks_period = period_node.Count
        isi_text += "  " & vbCrLf
        isi_text += " P E R I O D  : : " & vbCrLf
        isi_text += "  " & vbCrLf
        For k = 0 To period_node.Count - 1
            nameperiod(k) = period_node(k).Attributes.GetNamedItem("name").Value
            ' All five period attributes are kept as read, including starttime and endtime, with
            ' no parsing. Tabel_periods stores them in the same column order below.
            Period(k) = period_node(k).Attributes.GetNamedItem("period").Value
            periodshort(k) = period_node(k).Attributes.GetNamedItem("short").Value
            periodstart(k) = period_node(k).Attributes.GetNamedItem("starttime").Value
            periodend(k) = period_node(k).Attributes.GetNamedItem("endtime").Value

            Tabel_periods(k + 2, 1) = nameperiod(k)
            Tabel_periods(k + 2, 2) = Period(k)
            Tabel_periods(k + 2, 3) = periodshort(k)
            Tabel_periods(k + 2, 4) = periodstart(k)
            Tabel_periods(k + 2, 5) = periodend(k)

            isi_text += CStr(k + 1) & ". Period : " & nameperiod(k) & ", Code : " & periodshort(k) & ", Start : " & periodstart(k) & " End : " & periodend(k) & vbCrLf

        Next

        ' zero_period 
        zero_period = 0
        ' zero_period is 1 only when CheckBox1 is checked and 0 in every other state. Here it is
        ' only recorded in the report; nothing in this method uses it further.
        If CheckBox1.CheckState = CheckState.Checked Then zero_period = 1

        '  Jam Nol 1 ata 0, 1 = Ada jam ke 0'  0 = tidak ada jam 0 ( nol).

        isi_text += "Zero Period = " & zero_period & " (1 = yes, 0 = No )  "
        isi_text += "  " & vbCrLf
        ProgressBar1.Value = 30
        Label3.Text = "30 %"

        '----------------------------------  
        'Mapel 

        Dim l As Integer
        ' Subjects must be loaded before lessons, whose subjectid is resolved by exact string
        ' match against mapel_id.
        mapel_node = m_xmld.SelectNodes("/timetable/subjects/subject")
        banyak_mapel = mapel_node.Count
        isi_text += "  " & vbCrLf
        isi_text += " M A P E L  : " & vbCrLf
        isi_text += banyak_mapel & " Mapel " & vbCrLf
        For l = 0 To mapel_node.Count - 1
            ' Each subject fills three parallel arrays at the same index l. lesson_mapel and
            ' lesson_mapel_short later copy entries from nama_mapel and mapelshort at the matching
            ' index.
            nama_mapel(l) = mapel_node(l).Attributes.GetNamedItem("name").Value
            mapel_id(l) = mapel_node(l).Attributes.GetNamedItem("id").Value
            mapelshort(l) = mapel_node(l).Attributes.GetNamedItem("short").Value

            ' subjects (mapel)

            tabel_Mapel(l + 2, 1) = nama_mapel(l)
            tabel_Mapel(l + 2, 2) = mapel_id(l)
            tabel_Mapel(l + 2, 3) = mapelshort(l)

            isi_text += CStr(l + 1) & ". Kode : " & mapelshort(l) & ",  " & nama_mapel(l) & vbCrLf
        Next

        ProgressBar1.Value = 45
        Label3.Text = "45 %"

        '-------------------------------------
        ' Guru

        Dim m As Integer
        teacher_node = m_xmld.SelectNodes("/timetable/teachers/teacher")
        ' banyak_guru is the full teacher count. The statistics loop near the end uses it as its
        ' upper bound, so it has to reflect this load.
        banyak_guru = teacher_node.Count
        isi_text += "  " & vbCrLf
        isi_text += " T E A C H E R  : " & vbCrLf
        isi_text += banyak_guru & " Teacher " & vbCrLf
        For m = 0 To teacher_node.Count - 1
            nama_guru(m) = teacher_node(m).Attributes.GetNamedItem("name").Value
            guruid(m) = teacher_node(m).Attributes.GetNamedItem("id").Value
            namashort(m) = teacher_node(m).Attributes.GetNamedItem("short").Value
            ' Mid skips the first character of the color attribute and keeps up to the next eight.
            ' A value such as "#1A2B3C" becomes "&H1A2B3C", which is in Visual Basic hex-literal
            ' form.
            teacher_color(m) = "&H" & Mid(teacher_node(m).Attributes.GetNamedItem("color").Value, 2, 8)     '  Teacher

            'teachers 

            tabel_guru(m + 2, 1) = nama_guru(m)
            tabel_guru(m + 2, 2) = guruid(m)
            tabel_guru(m + 2, 3) = namashort(m)
            tabel_guru(m + 2, 4) = teacher_color(m)


            isi_text += CStr(m + 1) & ". Code : " & namashort(m) & ", Name : " & nama_guru(m) & vbCrLf
        Next

        ProgressBar1.Value = 55
        Label3.Text = "55 %"

        '-------------------------
        ' rombel / kelas

        Dim n As Integer
        rombel_node = m_xmld.SelectNodes("/timetable/classes/class")
        ' Classes must be loaded before lessons, which resolve classids against kelasid and copy
        ' kelas and kelas_nourut.
        banyak_kelas = rombel_node.Count
        isi_text += "  " & vbCrLf
        isi_text += " C L A S S  : " & vbCrLf
        isi_text += banyak_kelas & " Classs " & vbCrLf
        For n = 0 To rombel_node.Count - 1
            ' The name and short code get a leading apostrophe, which then appears in every class
            ' string built from them. That includes the report, lesson_kelas_gabung and the card
            ' columns. Excel treats such a value as text if it is written to a cell.
            kelas(n) = "'" & rombel_node(n).Attributes.GetNamedItem("name").Value
            kelasid(n) = rombel_node(n).Attributes.GetNamedItem("id").Value
            kelasshort(n) = "'" & rombel_node(n).Attributes.GetNamedItem("short").Value
            ' kelas_nourut is the class's 1-based position in document order. A class resolved on
            ' a lesson or card carries this number along as its order value.
            kelas_nourut(n) = n + 1


            '       Classes 

            tabel_rombel(n + 2, 1) = kelas(n)
            tabel_rombel(n + 2, 2) = kelasid(n)
            tabel_rombel(n + 2, 3) = kelasshort(n)
            tabel_rombel(n + 2, 4) = kelas_nourut(n)


            isi_text += CStr(n + 1) & ". Class : " & kelas(n) & vbCrLf
        Next

        ProgressBar1.Value = 60
        Label3.Text = "60 %"

        '---------------------------------------------------
        ' Lesson

        Dim o As Integer
        ' Lessons are the centre of the method. Each one stores its raw id lists, splits them into
        ' up to five slots, turns every slot into a name through the earlier arrays, and builds
        ' colon-separated strings, all at index o.
        lesson_node = m_xmld.SelectNodes("/timetable/lessons/lesson")
        banyak_lesson = lesson_node.Count
        isi_text += "  " & vbCrLf
        isi_text += " L E S S O N   : " & vbCrLf
        isi_text += lesson_node.Count & " lesson : " & vbCrLf
        For o = 0 To lesson_node.Count - 1

            lesson_id(o) = lesson_node(o).Attributes.GetNamedItem("id").Value
            lesson_kelas_id(o) = lesson_node(o).Attributes.GetNamedItem("classids").Value
            ' The id lists are cut at fixed 17-character steps (positions 1, 18, 35, 52, 69), so
            ' each id is taken as exactly 16 characters followed by one separator. For example, a
            ' two-class list of length 33 gives slot 1 from characters 1-16 and slot 2 from 18-33.
            ' Slots past the end of the string get no characters. Ids beyond the fifth are not
            ' split out.
            lesson_kelas_id1(o) = Mid(lesson_kelas_id(o), 1, 16)            '  untuk 2 kelas
            lesson_kelas_id2(o) = Mid(lesson_kelas_id(o), 18, 16)
            lesson_kelas_id3(o) = Mid(lesson_kelas_id(o), 35, 16)
            lesson_kelas_id4(o) = Mid(lesson_kelas_id(o), 52, 16)
            lesson_kelas_id5(o) = Mid(lesson_kelas_id(o), 69, 16)

            lesson_mapel_id(o) = lesson_node(o).Attributes.GetNamedItem("subjectid").Value
            lesson_period_percard(o) = lesson_node(o).Attributes.GetNamedItem("periodspercard").Value

            lesson_period_perweek(o) = lesson_node(o).Attributes.GetNamedItem("periodsperweek").Value
            lesson_teacher_id(o) = lesson_node(o).Attributes.GetNamedItem("teacherids").Value
            ' Teacher ids are split with the same fixed 16-character, 17-step layout as class ids,
            ' giving up to five team slots per lesson.
            lesson_teacher_id_team1(o) = Mid(lesson_teacher_id(o), 1, 16)            ' team teaching. 
            lesson_teacher_id_team2(o) = Mid(lesson_teacher_id(o), 18, 16)
            lesson_teacher_id_team3(o) = Mid(lesson_teacher_id(o), 35, 16)
            lesson_teacher_id_team4(o) = Mid(lesson_teacher_id(o), 52, 16)
            lesson_teacher_id_team5(o) = Mid(lesson_teacher_id(o), 69, 16)
            lesson_room_id(o) = lesson_node(o).Attributes.GetNamedItem("classroomids").Value
            ' Room ids use the same five-slot, fixed-width split as classes and teachers.
            lesson_room_id1(o) = Mid(lesson_room_id(o), 1, 16)
            lesson_room_id2(o) = Mid(lesson_room_id(o), 18, 16)
            lesson_room_id3(o) = Mid(lesson_room_id(o), 35, 16)
            lesson_room_id4(o) = Mid(lesson_room_id(o), 52, 16)
            lesson_room_id5(o) = Mid(lesson_room_id(o), 69, 16)

            ' Each slot takes the first class whose id matches exactly, then stops. When nothing
            ' matches, lesson_kelasN and lesson_kelas_nourutN at index o keep whatever they
            ' already held, possibly values from an earlier file.
            Dim jk As Integer

            'kelas
            For jk = 0 To rombel_node.Count - 1
                If lesson_kelas_id1(o) = kelasid(jk) Then
                    lesson_kelas1(o) = kelas(jk)
                    lesson_kelas_nourut1(o) = kelas_nourut(jk)
                    Exit For
                End If
            Next jk

            Dim kj As Integer


            For kj = 0 To rombel_node.Count - 1
                If lesson_kelas_id2(o) = kelasid(kj) Then
                    lesson_kelas2(o) = kelas(kj)
                    lesson_kelas_nourut2(o) = kelas_nourut(kj)
                    Exit For
                End If
            Next kj

            Dim lk As Integer

            For lk = 0 To rombel_node.Count - 1
                If lesson_kelas_id3(o) = kelasid(lk) Then
                    lesson_kelas3(o) = kelas(lk)
                    lesson_kelas_nourut3(o) = kelas_nourut(lk)
                    Exit For
                End If
            Next lk

            Dim mk As Integer


            For mk = 0 To rombel_node.Count - 1
                If lesson_kelas_id4(o) = kelasid(mk) Then
                    lesson_kelas4(o) = kelas(mk)
                    lesson_kelas_nourut4(o) = kelas_nourut(mk)
                    Exit For
                End If
            Next mk

            Dim nk As Integer

            For nk = 0 To rombel_node.Count - 1
                If lesson_kelas_id5(o) = kelasid(nk) Then
                    lesson_kelas5(o) = kelas(nk)
                    lesson_kelas_nourut5(o) = kelas_nourut(nk)
                    Exit For
                End If
            Next nk

            ' rombel/ kelas ganda ( gabung rombel )

            If Len(lesson_kelas_id(o)) = 16 Then lesson_kelas_gabung(o) = lesson_kelas1(o)
            ' Together with the one-id case just above, the class string is chosen by the raw
            ' length of classids. Lengths 16, 33, 50 and 67 give one to four names, and 84 or more
            ' gives five, joined with ":". Any other length leaves lesson_kelas_gabung(o) with its
            ' previous value.
            If Len(lesson_kelas_id(o)) = 33 Then lesson_kelas_gabung(o) = lesson_kelas1(o) & ":" & lesson_kelas2(o)
            If Len(lesson_kelas_id(o)) = 50 Then lesson_kelas_gabung(o) = lesson_kelas1(o) & ":" & lesson_kelas2(o) & ":" & lesson_kelas3(o)
            If Len(lesson_kelas_id(o)) = 67 Then lesson_kelas_gabung(o) = lesson_kelas1(o) & ":" & lesson_kelas2(o) & ":" & lesson_kelas3(o) & ":" & lesson_kelas4(o)
            If Len(lesson_kelas_id(o)) >= 84 Then lesson_kelas_gabung(o) = lesson_kelas1(o) & ":" & lesson_kelas2(o) & ":" & lesson_kelas3(o) & ":" & lesson_kelas4(o) & ":" & lesson_kelas5(o)

            'teacher

            Dim pg As Integer

            ' The first listed teacher is matched by id, and the full name and short code are
            ' copied from nama_guru and namashort at the same index.
            For pg = 0 To teacher_node.Count - 1
                If lesson_teacher_id_team1(o) = guruid(pg) Then
                    lesson_teacher_team1(o) = nama_guru(pg)
                    lesson_teacher_short_team1(o) = namashort(pg)
                    Exit For
                End If
            Next pg

            ' team teaching

            Dim rg As Integer
            ' Slots two to five cover team teaching. Each slot is resolved on its own, and an
            ' unmatched slot keeps its previous name and short code.
            For rg = 0 To teacher_node.Count - 1
                If lesson_teacher_id_team2(o) = guruid(rg) Then
                    lesson_teacher_team2(o) = nama_guru(rg)
                    lesson_teacher_short_team2(o) = namashort(rg)
                    Exit For
                End If
            Next rg

            Dim sg As Integer
            For sg = 0 To teacher_node.Count - 1
                If lesson_teacher_id_team3(o) = guruid(sg) Then
                    lesson_teacher_team3(o) = nama_guru(sg)
                    lesson_teacher_short_team3(o) = namashort(sg)
                    Exit For
                End If
            Next sg

            Dim tg As Integer
            For tg = 0 To teacher_node.Count - 1
                If lesson_teacher_id_team4(o) = guruid(tg) Then
                    lesson_teacher_team4(o) = nama_guru(tg)
                    lesson_teacher_short_team4(o) = namashort(tg)
                    Exit For
                End If
            Next tg

            Dim ug As Integer

            For ug = 0 To teacher_node.Count - 1
                If lesson_teacher_id_team5(o) = guruid(ug) Then
                    lesson_teacher_team5(o) = nama_guru(ug)
                    lesson_teacher_short_team5(o) = namashort(ug)
                    Exit For
                End If

                ' The lesson color always comes from the team-one teacher. This search sits inside
                ' the team-five loop, so it runs on each pass of that loop that does not end in a
                ' match. It never runs when there are no teachers, or when the first teacher
                ' checked matches team five.
                Dim warna As Integer


                ' Teacher color 
                For warna = 0 To teacher_node.Count - 1
                    If lesson_teacher_id_team1(o) = guruid(warna) Then
                        lesson_teacher_color(o) = teacher_color(warna)
                        Exit For
                    End If
                Next warna

            Next ug

            ' The short-code string follows the same length rule as classes. For example, a
            ' 50-character teacherids gives "short1:short2:short3".
            If Len(lesson_teacher_id(o)) = 16 Then lesson_teacher_short_gabung(o) = lesson_teacher_short_team1(o)
            If Len(lesson_teacher_id(o)) = 33 Then lesson_teacher_short_gabung(o) = lesson_teacher_short_team1(o) & ":" & lesson_teacher_short_team2(o)
            If Len(lesson_teacher_id(o)) = 50 Then lesson_teacher_short_gabung(o) = lesson_teacher_short_team1(o) & ":" & lesson_teacher_short_team2(o) & ":" & lesson_teacher_short_team3(o)
            If Len(lesson_teacher_id(o)) = 67 Then lesson_teacher_short_gabung(o) = lesson_teacher_short_team1(o) & ":" & lesson_teacher_short_team2(o) & ":" & lesson_teacher_short_team3(o) & ":" & lesson_teacher_short_team4(o)
            If Len(lesson_teacher_id(o)) >= 84 Then lesson_teacher_short_gabung(o) = lesson_teacher_short_team1(o) & ":" & lesson_teacher_short_team2(o) & ":" & lesson_teacher_short_team3(o) & ":" & lesson_teacher_short_team4(o) & ":" & lesson_teacher_short_team5(o)

            ' The full-name string uses the same length cases over lesson_teacher_team1 to team5.
            If Len(lesson_teacher_id(o)) = 16 Then lesson_teacher_gabung(o) = lesson_teacher_team1(o)
            If Len(lesson_teacher_id(o)) = 33 Then lesson_teacher_gabung(o) = lesson_teacher_team1(o) & ":" & lesson_teacher_team2(o)
            If Len(lesson_teacher_id(o)) = 50 Then lesson_teacher_gabung(o) = lesson_teacher_team1(o) & ":" & lesson_teacher_team2(o) & ":" & lesson_teacher_team3(o)
            If Len(lesson_teacher_id(o)) = 67 Then lesson_teacher_gabung(o) = lesson_teacher_team1(o) & ":" & lesson_teacher_team2(o) & ":" & lesson_teacher_team3(o) & ":" & lesson_teacher_team4(o)
            If Len(lesson_teacher_id(o)) >= 84 Then lesson_teacher_gabung(o) = lesson_teacher_team1(o) & ":" & lesson_teacher_team2(o) & ":" & lesson_teacher_team3(o) & ":" & lesson_teacher_team4(o) & ":" & lesson_teacher_team5(o)

            ' room / ruang


            Dim j1 As Integer
            ' Room slots are resolved by exact id match, as classes are. Unmatched slots keep
            ' their previous lesson_roomN values.
            For j1 = 0 To room_node.Count - 1
                If lesson_room_id1(o) = room_id(j1) Then
                    lesson_room1(o) = room(j1)
                    Exit For
                End If
            Next j1


            Dim k1 As Integer
            For k1 = 0 To room_node.Count - 1
                If lesson_room_id2(o) = room_id(k1) Then
                    lesson_room2(o) = room(k1)
                    Exit For
                End If
            Next k1

            Dim l1 As Integer
            For l1 = 0 To room_node.Count - 1
                If lesson_room_id3(o) = room_id(l1) Then
                    lesson_room3(o) = room(l1)
                    Exit For
                End If
            Next l1

            Dim m1 As Integer
            For m1 = 0 To room_node.Count - 1
                If lesson_room_id4(o) = room_id(m1) Then
                    lesson_room4(o) = room(m1)
                    Exit For
                End If
            Next m1

            Dim n1 As Integer
            For n1 = 0 To room_node.Count - 1
                If lesson_room_id5(o) = room_id(n1) Then
                    lesson_room5(o) = room(n1)
                    Exit For
                End If
            Next n1

            ' The room string follows the same 16/33/50/67/84+ length rule applied to
            ' classroomids.
            If Len(lesson_room_id(o)) = 16 Then lesson_room_gabung(o) = lesson_room1(o)
            If Len(lesson_room_id(o)) = 33 Then lesson_room_gabung(o) = lesson_room1(o) & ":" & lesson_room2(o)
            If Len(lesson_room_id(o)) = 50 Then lesson_room_gabung(o) = lesson_room1(o) & ":" & lesson_room2(o) & ":" & lesson_room3(o)
            If Len(lesson_room_id(o)) = 67 Then lesson_room_gabung(o) = lesson_room1(o) & ":" & lesson_room2(o) & ":" & lesson_room3(o) & ":" & lesson_room4(o)
            If Len(lesson_room_id(o)) >= 84 Then lesson_room_gabung(o) = lesson_room1(o) & ":" & lesson_room2(o) & ":" & lesson_room3(o) & ":" & lesson_room4(o) & ":" & lesson_room5(o)

            ' Mapel

            Dim xz As Integer
            ' Only one subject per lesson is resolved. If no mapel_id matches, lesson_mapel and
            ' lesson_mapel_short at index o keep earlier values.
            For xz = 0 To mapel_node.Count - 1
                If lesson_mapel_id(o) = mapel_id(xz) Then
                    lesson_mapel(o) = nama_mapel(xz)
                    lesson_mapel_short(o) = mapelshort(xz)
                    Exit For
                End If
            Next xz

            ' Lesson 

            ProgressBar2.Value = 50

            ' Row 1 of lesson holds the column captions and is rewritten identically on every
            ' pass. Their text is fixed and does not depend on o.
            lesson(1, 1) = "Num. "
            lesson(1, 2) = "lesson_id"
            lesson(1, 3) = "lesson_period_percard(h)"
            lesson(1, 4) = "lesson_period_perweek(h)"
            lesson(1, 5) = "lesson_teacher_id(h)"
            lesson(1, 6) = "lesson_mapel_id(h)"
            lesson(1, 7) = "lesson_kelas_id(h)"
            lesson(1, 8) = "lesson_kelas_id1(h)"
            lesson(1, 9) = "lesson_kelas_id2(h)"
            lesson(1, 10) = "lesson_kelas_id3(h)"
            lesson(1, 11) = "lesson_kelas_id4(h)"
            lesson(1, 12) = "lesson_kelas_id5(h)"
            lesson(1, 13) = "lesson_teacher_id(h)"
            lesson(1, 14) = "lesson_teacher_id_team1(h)"
            lesson(1, 15) = "lesson_teacher_id_team2(h)"
            lesson(1, 16) = "lesson_teacher_id_team3(h)"
            lesson(1, 17) = "lesson_teacher_id_team4(h)"
            lesson(1, 18) = "lesson_teacher_id_team5(h)"
            lesson(1, 19) = "lesson_room_id(h)"
            lesson(1, 20) = "lesson_room_id1(h)"
            lesson(1, 21) = "lesson_room_id2(h)"

            ' Lesson data goes to row o + 2, but column 1 stores the 0-based index o. Unlike the
            ' room table, the first lesson is numbered 0 in row 2.
            lesson(o + 2, 1) = o
            lesson(o + 2, 2) = lesson_id(o)
            lesson(o + 2, 3) = lesson_period_percard(o)
            lesson(o + 2, 4) = lesson_period_perweek(o)
            lesson(o + 2, 5) = lesson_teacher_id(o)
            lesson(o + 2, 6) = lesson_mapel_id(o)
            lesson(o + 2, 7) = lesson_kelas_id(o)
            lesson(o + 2, 8) = lesson_kelas_id1(o)
            lesson(o + 2, 9) = lesson_kelas_id2(o)
            lesson(o + 2, 10) = lesson_kelas_id3(o)
            lesson(o + 2, 11) = lesson_kelas_id4(o)
            lesson(o + 2, 12) = lesson_kelas_id5(o)
            lesson(o + 2, 13) = lesson_teacher_id(o)
            lesson(o + 2, 14) = lesson_teacher_id_team1(o)
            lesson(o + 2, 15) = lesson_teacher_id_team2(o)
            lesson(o + 2, 16) = lesson_teacher_id_team3(o)
            lesson(o + 2, 17) = lesson_teacher_id_team4(o)
            lesson(o + 2, 18) = lesson_teacher_id_team5(o)
            lesson(o + 2, 19) = lesson_room_id(o)
            lesson(o + 2, 20) = lesson_room_id1(o)
            lesson(o + 2, 21) = lesson_room_id2(o)

            lesson(1, 22) = "lesson_kelas1(h)"
            lesson(1, 23) = "lesson_kelas_nourut1(h)"
            ' Columns 22 to 31 pair each class slot's name with its order number, in slot order 1
            ' to 5.
            lesson(o + 2, 22) = lesson_kelas1(o)
            lesson(o + 2, 23) = lesson_kelas_nourut1(o)
            lesson(1, 24) = "lesson_kelas2(h)"
            lesson(1, 25) = "lesson_kelas_nourut2(h)"
            lesson(o + 2, 24) = lesson_kelas2(o)
            lesson(o + 2, 25) = lesson_kelas_nourut2(o)
            lesson(1, 26) = "lesson_kelas3(h)"
            lesson(1, 27) = "lesson_kelas_nourut3(h)"
            lesson(o + 2, 26) = lesson_kelas3(o)
            lesson(o + 2, 27) = lesson_kelas_nourut3(o)
            lesson(1, 28) = "lesson_kelas4(h)"
            lesson(1, 29) = "lesson_kelas_nourut4(h)"
            lesson(o + 2, 28) = lesson_kelas4(o)
            lesson(o + 2, 29) = lesson_kelas_nourut4(o)
            lesson(1, 30) = "lesson_kelas5(h)"
            lesson(1, 31) = "lesson_kelas_nourut5"
            lesson(o + 2, 30) = lesson_kelas5(o)
            lesson(o + 2, 31) = lesson_kelas_nourut5(o)
            lesson(1, 32) = "lesson_kelas_gabung"
            lesson(1, 33) = "lesson_kelas_gabung"
            lesson(o + 2, 32) = lesson_kelas_gabung(o)
            lesson(o + 2, 33) = lesson_kelas_gabung(o)

            ' Columns 34 to 45 pair each team teacher's full name with their short code, followed
            ' by the two colon-joined strings.
            lesson(1, 34) = "lesson_teacher_team1(h)"
            lesson(1, 35) = "lesson_teacher_short_team1(h)"
            lesson(o + 2, 34) = lesson_teacher_team1(o)
            lesson(o + 2, 35) = lesson_teacher_short_team1(o)

            lesson(1, 36) = "lesson_teacher_team2(h)"
            lesson(1, 37) = "lesson_teacher_short_team2(h)"
            lesson(o + 2, 36) = lesson_teacher_team2(o)
            lesson(o + 2, 37) = lesson_teacher_short_team2(o)

            lesson(1, 38) = "lesson_teacher_team3(h)"
            lesson(1, 39) = "lesson_teacher_short_team3(h)"
            lesson(o + 2, 38) = lesson_teacher_team3(o)
            lesson(o + 2, 39) = lesson_teacher_short_team3(o)

            lesson(1, 40) = "lesson_teacher_team4(h)"
            lesson(1, 41) = "lesson_teacher_short_team4(h)"
            lesson(o + 2, 40) = lesson_teacher_team4(o)
            lesson(o + 2, 41) = lesson_teacher_short_team4(o)


            lesson(1, 42) = "lesson_teacher_team5(h)"
            lesson(1, 43) = "lesson_teacher_short_team5(h)"
            lesson(o + 2, 42) = lesson_teacher_team5(o)
            lesson(o + 2, 43) = lesson_teacher_short_team5(o)

            lesson(1, 44) = "lesson_teacher_gabung(h)"
            lesson(1, 45) = "lesson_teacher_short_gabung(h)"
            lesson(o + 2, 44) = lesson_teacher_gabung(o)
            lesson(o + 2, 45) = lesson_teacher_short_gabung(o)

            ' Columns 46 to 53 hold the five room slots, the joined room string, and the subject
            ' name followed by its short code.
            lesson(1, 46) = "lesson_room1(h)"
            lesson(o + 2, 46) = lesson_room1(o)
            lesson(1, 47) = "lesson_room2(h)"
            lesson(o + 2, 47) = lesson_room2(o)
            lesson(1, 48) = "lesson_room3(h)"
            lesson(o + 2, 48) = lesson_room3(o)
            lesson(1, 49) = "lesson_room4(h)"
            lesson(o + 2, 49) = lesson_room4(o)
            lesson(1, 50) = "lesson_room5(h)"
            lesson(o + 2, 50) = lesson_room5(o)
            lesson(1, 51) = "lesson_room_gabung(h)"
            lesson(o + 2, 51) = lesson_room_gabung(o)
            lesson(1, 52) = "lesson_mapel(h)"
            lesson(o + 2, 52) = lesson_mapel(o)
            lesson(1, 53) = "lesson_mapel(h)"
            lesson(o + 2, 53) = lesson_mapel_short(o)

            ' The report line prints lesson_period_percard as the weekly figure. Its text is read
            ' from the lesson arrays exactly as they stand after the lookups above.
            isi_text += CStr(o + 1) & ". KClass : " & lesson_kelas_gabung(o) & " , Subject : " & lesson_mapel(o) & ", short : " & lesson_mapel_short(o) & ", a week :" & lesson_period_percard(o) & " hours, teacher : " & lesson_teacher_gabung(o) & ", roomg :- " & lesson_room_gabung(o) & vbCrLf
        Next

        ProgressBar2.Value = 80

        ProgressBar1.Value = 90
        Label3.Text = "90 %"

        isi_text += "  " & vbCrLf
        isi_text += " STATISTIK LESSON : " & vbCrLf
        isi_text += "  " & vbCrLf

        ' Statistik Lesson

        Dim w As Integer
        ' urutan is the running row counter for the statistik table. It is shared across teachers
        ' so that each teacher's block follows the previous one.
        urutan = 0

        ' Each teacher gets one block. The name row is row urutan + 4, and each matched lesson
        ' shares or follows it. One total row closes the block.
        For w = 0 To banyak_guru - 1
            total = 0
            urutan = urutan + 1
            statistik(urutan + 4, 1) = namashort(w)
            statistik(urutan + 4, 1) = nama_guru(w)
            Dim y As Integer
            For y = 0 To banyak_lesson - 1

                baris_awalguru = urutan
                banyak_baris_guru = 0

                ' A lesson counts toward a teacher only when that teacher's full name equals the
                ' lesson's team-one name. Team slots two to five are not counted, and teachers
                ' with identical names would each collect the same lessons.
                If nama_guru(w) = lesson_teacher_team1(y) Then
                    banyak_baris_guru = banyak_baris_guru + 1
                    statistik(urutan + 4, 3) = nama_guru(w)
                    statistik(urutan + 4, 4) = lesson_kelas_nourut(y)
                    statistik(urutan + 4, 5) = lesson_kelas_gabung(y)
                    statistik(urutan + 4, 6) = lesson_mapel(y)
                    statistik(urutan + 4, 7) = lesson_period_percard(y)
                    statistik(urutan + 4, 8) = lesson_period_perweek(y)
                    ' total adds a tenth of each matched periodsperweek value. For example, values
                    ' 30 and 20 give a total of 5.
                    total = total + (lesson_period_perweek(y) / 10)
                    urutan = urutan + 1
                    isi_text += "Teacher : " & nama_guru(w) & ", subject : " & lesson_mapel(y) & ", class : " & lesson_kelas_gabung(y) & ", duration : " & lesson_period_percard(y) & " , total per week : " & lesson_period_perweek(y) & vbCrLf
                End If
            Next y
            ' Worked layout: for the first teacher, urutan becomes 1, so the name goes in row 5.
            ' Two matched lessons fill rows 5 and 6, leaving urutan at 3. The " Jumlah : " label
            ' and total then go in row 7, and the next teacher starts at row 8.
            statistik(urutan + 4, 5) = " Jumlah : "
            statistik(urutan + 4, 9) = total
            isi_text += "Total   " & nama_guru(w) & " : " & CStr(total) & " hours per week" & vbCrLf
            isi_text += " " & vbCrLf
            total = 0

        Next w

        ' The report is shown at this point. Text from the card section below never reaches
        ' RichTextBox1.
        RichTextBox1.Text += isi_text

        ProgressBar1.Value = 95

        '  Cards
        Dim z As Integer
        ' Cards place lessons in time. Each card keeps its own lessonid, classroomids, days and
        ' period, then copies every resolved name from the matching lesson.
        card_node = m_xmld.SelectNodes("/timetable/cards/card")
        banyak_card = card_node.Count

        For z = 0 To card_node.Count - 1

            card_lesson_id(z) = card_node(z).Attributes.GetNamedItem("lessonid").Value
            card_room_id(z) = card_node(z).Attributes.GetNamedItem("classroomids").Value
            card_days_biner(z) = card_node(z).Attributes.GetNamedItem("days").Value
            card_Period(z) = card_node(z).Attributes.GetNamedItem("period").Value

            Dim p As Integer
            ' The first lesson with an equal id supplies all copied fields. With no match, the
            ' card fields at index z keep their earlier contents.
            For p = 0 To lesson_node.Count - 1
                If card_lesson_id(z) = lesson_id(p) Then
                    card_mapel(z) = lesson_mapel(p)
                    card_mapel_short(z) = lesson_mapel_short(p)
                    card_kelas1(z) = lesson_kelas1(p)
                    card_urut_kelas1(z) = lesson_kelas_nourut1(p)

                    card_kelas2(z) = lesson_kelas2(p)
                    card_urut_kelas2(z) = lesson_kelas_nourut2(p)
                    card_kelas3(z) = lesson_kelas3(p)
                    card_urut_kelas3(z) = lesson_kelas_nourut3(p)
                    card_kelas4(z) = lesson_kelas4(p)
                    card_urut_kelas4(z) = lesson_kelas_nourut4(p)
                    card_kelas5(z) = lesson_kelas5(p)
                    card_urut_kelas5(z) = lesson_kelas_nourut5(p)

                    card_kelas_gabung(z) = lesson_kelas_gabung(p)
                    card_teacher_team1(z) = lesson_teacher_team1(p)
                    card_teacher_team2(z) = lesson_teacher_team2(p)
                    card_teacher_team3(z) = lesson_teacher_team3(p)
                    card_teacher_team4(z) = lesson_teacher_team4(p)
                    card_teacher_team5(z) = lesson_teacher_team5(p)

                    card_teacher_gabung(z) = lesson_teacher_gabung(p)

                    card_teacher_short_team1(z) = lesson_teacher_short_team1(p)
                    card_teacher_short_team2(z) = lesson_teacher_short_team2(p)
                    card_teacher_short_team3(z) = lesson_teacher_short_team3(p)
                    card_teacher_short_team4(z) = lesson_teacher_short_team4(p)
                    card_teacher_short_team5(z) = lesson_teacher_short_team5(p)

                    card_teacher_short_gabung(z) = lesson_teacher_short_gabung(p)

                    card_teacher_color(z) = lesson_teacher_color(p)

                    card_room1(z) = lesson_room1(p)
                    card_room2(z) = lesson_room2(p)
                    card_room3(z) = lesson_room3(p)
                    card_room4(z) = lesson_room4(p)
                    card_room5(z) = lesson_room5(p)
                    card_room_gabung(z) = lesson_room_gabung(p)

                    Exit For
                End If
            Next p

            Dim q As Integer
            ' The card's days value is matched as an exact string against the daysdef "days"
            ' values. The match gives the order value from Days and the day's name.
            For q = 0 To hari_node.Count - 1
                If card_days_biner(z) = day_biner(q) Then
                    card_day_urut(z) = Days(q)
                    card_day_name(z) = name_day(q)
                    Exit For
                End If
            Next q

            ProgressBar2.Value = 90

            ' Row 1 of Card holds captions, rewritten on every pass. Column 39 is filled below but
            ' gets no caption here.
            Card(1, 1) = "Card_lesson"
            Card(1, 2) = "Card_room_id"
            Card(1, 3) = "Card_days_id"
            Card(1, 4) = "Card_period"
            Card(1, 5) = "Card_mapel"
            Card(1, 6) = "Card_mapel_short"
            Card(1, 7) = "Card_urut_kelas1"
            Card(1, 8) = "Card_teacher"
            Card(1, 9) = "Card_teacher_short"
            Card(1, 10) = "Card_day_urut"
            Card(1, 11) = "Card_day_name"
            Card(1, 12) = "Card kelas gabung"
            Card(1, 13) = "Card_teacher_team1"
            Card(1, 14) = "Card_teacher_short_team1"

            Card(1, 15) = "Card_teacher_team2"
            Card(1, 16) = "Card_teacher_short_team2"

            Card(1, 17) = "Card_teacher_team3"
            Card(1, 18) = "Card_teacher_short_team3"

            Card(1, 19) = "Card_teacher_team4"
            Card(1, 20) = "Card_teacher_short_team4"


            Card(1, 21) = "Card_teacher_team5"
            Card(1, 22) = "Card_teacher_short_team5"

            Card(1, 23) = "Card_teacher_gabung"
            Card(1, 24) = "Card_teacher_short_gabung"
            Card(1, 25) = "Card_urut_kelas 2"
            Card(1, 26) = "Card kelas 2"
            Card(1, 27) = "Card_urut_kelas 3"
            Card(1, 28) = "Card kelas 3"
            Card(1, 29) = "Card_urut_kelas 4"
            Card(1, 30) = "Card kelas 4"
            Card(1, 31) = "Card_urut_kelas 5"
            Card(1, 32) = "Card kelas 5"
            Card(1, 33) = "Card room 1"
            Card(1, 34) = "Card_room 2"
            Card(1, 35) = "Card_room 3"
            Card(1, 36) = "Card_room 4"
            Card(1, 37) = "Card_room 5"
            Card(1, 38) = "Card_rooms"

            ' Card rows start at row 2. Column 2 keeps the card's raw classroomids, while columns
            ' 33 to 38 hold the room names copied from the lesson.
            Card(z + 2, 1) = card_lesson_id(z)
            Card(z + 2, 2) = card_room_id(z)
            Card(z + 2, 3) = card_days_biner(z)
            Card(z + 2, 4) = card_Period(z)
            Card(z + 2, 5) = card_mapel(z)
            Card(z + 2, 6) = card_mapel_short(z)
            Card(z + 2, 7) = card_urut_kelas1(z)
            Card(z + 2, 8) = card_teacher(z)
            Card(z + 2, 9) = card_teacher_short(z)
            Card(z + 2, 10) = card_day_urut(z)
            Card(z + 2, 11) = card_day_name(z)
            Card(z + 2, 12) = card_kelas_gabung(z)
            Card(z + 2, 13) = card_teacher_team1(z)
            Card(z + 2, 14) = card_teacher_short_team1(z)

            Card(z + 2, 15) = card_teacher_team2(z)
            Card(z + 2, 16) = card_teacher_short_team2(z)

            Card(z + 2, 17) = card_teacher_team3(z)
            Card(z + 2, 18) = card_teacher_short_team3(z)


            Card(z + 2, 19) = card_teacher_team4(z)
            Card(z + 2, 20) = card_teacher_short_team4(z)

            Card(z + 2, 21) = card_teacher_team5(z)
            Card(z + 2, 22) = card_teacher_short_team5(z)


            Card(z + 2, 23) = card_teacher_gabung(z)
            Card(z + 2, 24) = card_teacher_short_gabung(z)
            Card(z + 2, 25) = card_urut_kelas2(z)
            Card(z + 2, 26) = card_kelas2(z)

            Card(z + 2, 27) = card_urut_kelas3(z)
            Card(z + 2, 28) = card_kelas3(z)

            Card(z + 2, 29) = card_urut_kelas4(z)
            Card(z + 2, 30) = card_kelas4(z)

            Card(z + 2, 31) = card_urut_kelas5(z)
            Card(z + 2, 32) = card_kelas5(z)
            Card(z + 2, 33) = card_room1(z)
            Card(z + 2, 34) = card_room2(z)
            Card(z + 2, 35) = card_room3(z)
            Card(z + 2, 36) = card_room4(z)
            Card(z + 2, 37) = card_room5(z)
            Card(z + 2, 38) = card_room_gabung(z)
            ' Column 39 carries the team-one teacher color copied from the lesson, in its "&H" hex
            ' form.
            Card(z + 2, 39) = card_teacher_color(z)
        Next z
        ' Both bars and the label are set to their final state only when every section has
        ' finished without an exception.
        ProgressBar2.Value = 100
        ProgressBar1.Value = 100
        Label3.Text = "100 %"
        Label3.Text = "Load 100%"
        ProgressBar2.Value = 100
    End Sub

End Class
