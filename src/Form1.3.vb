Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These arrays are Object typed and declared without bounds. Each one is Nothing until it is
    ''' sized, and Button1_Click clears all of them.
    ''' </summary>
    Dim name_day(), day_short(), Days(), nameperiod(), Period(), periodshort(), periodstart(), periodend(), nama_mapel(), mapelshort(), namashort(), kelas(), nama_guru(),
        kelasshort(), teacher_color() As Object
    ''' <summary>
    ''' The numbered and gabung variants are separate arrays, each with its own length. Every one
    ''' must be sized before Button1_Click, and each is cleared using its own Length rather than a
    ''' shared count.
    ''' </summary>
    Dim lesson_id(), lesson_kelas_id(), lesson_mapel_id(), lesson_period_percard(), lesson_period_perweek(), lesson_teacher_id(), lesson_teacher_id_team1(),
    lesson_teacher_id_team2(),
    lesson_teacher_id_team3(), lesson_teacher_id_team4(), lesson_teacher_id_team5(), lesson_room_id(), lesson_room_id1(), lesson_room_id2(), lesson_room_id3(),
    lesson_room_id4(),
    lesson_room_id5(),
    lesson_kelas_id1(), lesson_kelas_id2(), lesson_kelas_id3(), lesson_kelas_id4(), lesson_kelas_id5(), lesson_kelas(), lesson_kelas_nourut(), lesson_kelas1(),
    lesson_kelas_nourut1(),
    lesson_kelas2(), lesson_kelas_nourut2(), lesson_kelas3(), lesson_kelas_nourut3(), lesson_kelas4(), lesson_kelas_nourut4(), lesson_kelas5(),
    lesson_kelas_nourut5(),
    lesson_kelas_gabung(), lesson_kelas_nourut_gabung(), lesson_mapel(), lesson_teacher(), lesson_teacher_team1(), lesson_teacher_team2(),
    lesson_teacher_team3(),
    lesson_teacher_team4(), lesson_teacher_team5(), lesson_teacher_gabung(), lesson_teacher_short(), lesson_teacher_short_team1(),
    lesson_teacher_short_team2(),
    lesson_teacher_short_team3(), lesson_teacher_short_team4(), lesson_teacher_short_team5(), lesson_teacher_short_gabung(),
    lesson_teacher_color(), lesson_mapel_short(),
    lesson_room(), lesson_mapel_short1(), lesson_room1(), lesson_mapel_short2(), lesson_room2(), lesson_mapel_short3(), lesson_room3(), lesson_mapel_short4(),
    lesson_room4(),
    lesson_mapel_short5(), lesson_room5(), lesson_mapel_short_gabung(), lesson_room_gabung(), lesson_teacher_short_team(), lesson_room_split_id1() As Object

    ''' <summary>
    ''' Per-card arrays follow the same precondition: each must hold bounds before Button1_Click
    ''' clears it.
    ''' </summary>
    Dim card_lesson_id(), card_room_id(), card_room_id2(), card_days_biner(), card_Period(), card_room1(), card_room2(), card_room3(), card_room4(), card_room5(),
        card_room_gabung(), card_days(),
   card_mapel(), card_mapel_short(), card_urut_kelas(), card_kelas1(), card_urut_kelas1(), card_kelas2(), card_urut_kelas2(), card_kelas3(), card_urut_kelas3(),
   card_kelas4(),
   card_urut_kelas4(), card_kelas5(), card_urut_kelas5(), card_kelas_gabung(), card_teacher(), card_teacher_team1(), card_teacher_team2(), card_teacher_team3(),
   card_teacher_team4(), card_teacher_team5(), card_teacher_gabung(), card_teacher_color(), card_teacher_short(), card_teacher_short_team1(),
   card_teacher_short_team2(),
   card_teacher_short_team3(), card_teacher_short_team4(), card_teacher_short_team5(), card_teacher_short_gabung(), card_day_name(), card_day_urut(),
   card_mapel_gabung() As Object

    ''' <summary>
    ''' Resets everything an earlier run loaded, then builds the schedule again. Array.Clear sets
    ''' each element to Nothing but keeps every array's length and bounds. The sizes from the
    ''' previous load stay in place unless something resizes the arrays.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Array.Clear throws ArgumentNullException when passed Nothing. Every array cleared in
        ' this handler must therefore already have bounds before the button is clicked. The first
        ' one that is still Nothing ends the handler with an exception, and the rebuild at the end
        ' never runs.
        Array.Clear(room, 0, room.Length)
        Array.Clear(room_id, 0, room_id.Length)
        Array.Clear(name_day, 0, name_day.Length)
        Array.Clear(day_id, 0, day_id.Length)
        Array.Clear(day_biner, 0, day_biner.Length)
        Array.Clear(day_short, 0, day_short.Length)
        Array.Clear(Days, 0, Days.Length)
        Array.Clear(nameperiod, 0, nameperiod.Length)
        Array.Clear(Period, 0, Period.Length)
        Array.Clear(periodshort, 0, periodshort.Length)
        Array.Clear(periodstart, 0, periodstart.Length)
        Array.Clear(periodend, 0, periodend.Length)
        Array.Clear(nama_mapel, 0, nama_mapel.Length)
        Array.Clear(mapel_id, 0, mapel_id.Length)
        Array.Clear(mapelshort, 0, mapelshort.Length)
        Array.Clear(nama_guru, 0, nama_guru.Length)
        Array.Clear(guruid, 0, guruid.Length)
        Array.Clear(namashort, 0, namashort.Length)
        Array.Clear(teacher_color, 0, teacher_color.Length)
        Array.Clear(kelas, 0, kelas.Length)
        Array.Clear(kelasid, 0, kelasid.Length)
        Array.Clear(kelasshort, 0, kelasshort.Length)
        Array.Clear(kelas_nourut, 0, kelas_nourut.Length)
        ' For a two-dimensional array, Length counts the elements across both dimensions. Clearing
        ' from index 0 for Length elements therefore empties every row and column. For example, a
        ' table with bounds (4, 2) holds 5 by 3 cells, so its Length is 15 and all 15 are cleared.
        Array.Clear(tabel_ruang, 0, tabel_ruang.Length)
        Array.Clear(tabel_hari, 0, tabel_hari.Length)
        Array.Clear(Tabel_periods, 0, Tabel_periods.Length)
        Array.Clear(tabel_Mapel, 0, tabel_Mapel.Length)
        Array.Clear(tabel_guru, 0, tabel_guru.Length)
        Array.Clear(tabel_rombel, 0, tabel_rombel.Length)

        ' Each lesson array is cleared using its own Length. Arrays of different sizes are each
        ' emptied completely, and none is cut short by another's count.
        Array.Clear(lesson_id, 0, lesson_id.Length)
        Array.Clear(lesson_kelas_id, 0, lesson_kelas_id.Length)
        Array.Clear(lesson_mapel_id, 0, lesson_mapel_id.Length)
        Array.Clear(lesson_period_percard, 0, lesson_period_percard.Length)
        Array.Clear(lesson_period_perweek, 0, lesson_period_perweek.Length)
        Array.Clear(lesson_teacher_id, 0, lesson_teacher_id.Length)
        Array.Clear(lesson_teacher_id_team1, 0, lesson_teacher_id_team1.Length)
        Array.Clear(lesson_teacher_id_team2, 0, lesson_teacher_id_team2.Length)
        Array.Clear(lesson_teacher_id_team3, 0, lesson_teacher_id_team3.Length)
        Array.Clear(lesson_teacher_id_team4, 0, lesson_teacher_id_team4.Length)
        Array.Clear(lesson_teacher_id_team5, 0, lesson_teacher_id_team5.Length)
        Array.Clear(lesson_room_id, 0, lesson_room_id.Length)
        Array.Clear(lesson_room_id1, 0, lesson_room_id1.Length)
        Array.Clear(lesson_room_id2, 0, lesson_room_id2.Length)
        Array.Clear(lesson_room_id3, 0, lesson_room_id3.Length)
        Array.Clear(lesson_room_id4, 0, lesson_room_id4.Length)
        Array.Clear(lesson_room_id5, 0, lesson_room_id5.Length)
        Array.Clear(lesson_kelas_id1, 0, lesson_kelas_id1.Length)
        Array.Clear(lesson_kelas_id2, 0, lesson_kelas_id2.Length)
        Array.Clear(lesson_kelas_id3, 0, lesson_kelas_id3.Length)
        Array.Clear(lesson_kelas_id4, 0, lesson_kelas_id4.Length)
        Array.Clear(lesson_kelas_id5, 0, lesson_kelas_id5.Length)
        Array.Clear(lesson_kelas, 0, lesson_kelas.Length)
        Array.Clear(lesson_kelas_nourut, 0, lesson_kelas_nourut.Length)
        Array.Clear(lesson_kelas1, 0, lesson_kelas1.Length)
        Array.Clear(lesson_kelas_nourut1, 0, lesson_kelas_nourut1.Length)
        Array.Clear(lesson_kelas2, 0, lesson_kelas2.Length)
        Array.Clear(lesson_kelas_nourut2, 0, lesson_kelas_nourut2.Length)
        Array.Clear(lesson_kelas3, 0, lesson_kelas3.Length)
        Array.Clear(lesson_kelas_nourut3, 0, lesson_kelas_nourut3.Length)
        Array.Clear(lesson_kelas4, 0, lesson_kelas4.Length)
        Array.Clear(lesson_kelas_nourut4, 0, lesson_kelas_nourut4.Length)
        Array.Clear(lesson_kelas5, 0, lesson_kelas5.Length)
        Array.Clear(lesson_kelas_nourut5, 0, lesson_kelas_nourut5.Length)
        Array.Clear(lesson_kelas_gabung, 0, lesson_kelas_gabung.Length)
        Array.Clear(lesson_kelas_nourut_gabung, 0, lesson_kelas_nourut_gabung.Length)
        Array.Clear(lesson_mapel, 0, lesson_mapel.Length)
        Array.Clear(lesson_teacher, 0, lesson_teacher.Length)
        Array.Clear(lesson_teacher_team1, 0, lesson_teacher_team1.Length)
        Array.Clear(lesson_teacher_team2, 0, lesson_teacher_team2.Length)
        Array.Clear(lesson_teacher_team3, 0, lesson_teacher_team3.Length)
        Array.Clear(lesson_teacher_team4, 0, lesson_teacher_team4.Length)
        Array.Clear(lesson_teacher_team5, 0, lesson_teacher_team5.Length)
        Array.Clear(lesson_teacher_gabung, 0, lesson_teacher_gabung.Length)
        Array.Clear(lesson_teacher_short, 0, lesson_teacher_short.Length)
        Array.Clear(lesson_teacher_short_team1, 0, lesson_teacher_short_team1.Length)
        Array.Clear(lesson_teacher_short_team2, 0, lesson_teacher_short_team2.Length)
        Array.Clear(lesson_teacher_short_team3, 0, lesson_teacher_short_team3.Length)
        Array.Clear(lesson_teacher_short_team4, 0, lesson_teacher_short_team4.Length)
        Array.Clear(lesson_teacher_short_team5, 0, lesson_teacher_short_team5.Length)
        Array.Clear(lesson_teacher_short_gabung, 0, lesson_teacher_short_gabung.Length)
        Array.Clear(lesson_teacher_color, 0, lesson_teacher_color.Length)
        Array.Clear(lesson_mapel_short, 0, lesson_mapel_short.Length)
        Array.Clear(lesson_room, 0, lesson_room.Length)
        Array.Clear(lesson_mapel_short1, 0, lesson_mapel_short1.Length)
        Array.Clear(lesson_room1, 0, lesson_room1.Length)
        Array.Clear(lesson_mapel_short2, 0, lesson_mapel_short2.Length)
        Array.Clear(lesson_room2, 0, lesson_room2.Length)
        Array.Clear(lesson_mapel_short3, 0, lesson_mapel_short3.Length)
        Array.Clear(lesson_room3, 0, lesson_room3.Length)
        Array.Clear(lesson_mapel_short4, 0, lesson_mapel_short4.Length)
        Array.Clear(lesson_room4, 0, lesson_room4.Length)
        Array.Clear(lesson_mapel_short5, 0, lesson_mapel_short5.Length)
        Array.Clear(lesson_room5, 0, lesson_room5.Length)
        Array.Clear(lesson_mapel_short_gabung, 0, lesson_mapel_short_gabung.Length)
        Array.Clear(lesson_room_gabung, 0, lesson_room_gabung.Length)
        Array.Clear(lesson_teacher_short_team, 0, lesson_teacher_short_team.Length)
        Array.Clear(lesson_room_split_id1, 0, lesson_room_split_id1.Length)

        ' The card arrays are cleared the same way. Their lengths survive the clear, so old card
        ' counts remain as the array sizes.
        Array.Clear(card_lesson_id, 0, card_lesson_id.Length)
        Array.Clear(card_room_id, 0, card_room_id.Length)
        Array.Clear(card_room_id2, 0, card_room_id2.Length)
        Array.Clear(card_days_biner, 0, card_days_biner.Length)
        Array.Clear(card_Period, 0, card_Period.Length)
        Array.Clear(card_room1, 0, card_room1.Length)
        Array.Clear(card_room2, 0, card_room2.Length)
        Array.Clear(card_room3, 0, card_room3.Length)
        Array.Clear(card_room4, 0, card_room4.Length)
        Array.Clear(card_room5, 0, card_room5.Length)
        Array.Clear(card_room_gabung, 0, card_room_gabung.Length)
        Array.Clear(card_days, 0, card_days.Length)
        Array.Clear(card_mapel, 0, card_mapel.Length)
        Array.Clear(card_mapel_short, 0, card_mapel_short.Length)
        Array.Clear(card_urut_kelas, 0, card_urut_kelas.Length)
        Array.Clear(card_kelas1, 0, card_kelas1.Length)
        Array.Clear(card_urut_kelas1, 0, card_urut_kelas1.Length)
        Array.Clear(card_kelas2, 0, card_kelas2.Length)
        Array.Clear(card_urut_kelas2, 0, card_urut_kelas2.Length)
        Array.Clear(card_kelas3, 0, card_kelas3.Length)
        Array.Clear(card_urut_kelas3, 0, card_urut_kelas3.Length)
        Array.Clear(card_kelas4, 0, card_kelas4.Length)
        Array.Clear(card_urut_kelas4, 0, card_urut_kelas4.Length)
        Array.Clear(card_kelas5, 0, card_kelas5.Length)
        Array.Clear(card_urut_kelas5, 0, card_urut_kelas5.Length)
        Array.Clear(card_kelas_gabung, 0, card_kelas_gabung.Length)
        Array.Clear(card_teacher, 0, card_teacher.Length)
        Array.Clear(card_teacher_team1, 0, card_teacher_team1.Length)
        Array.Clear(card_teacher_team2, 0, card_teacher_team2.Length)
        Array.Clear(card_teacher_team3, 0, card_teacher_team3.Length)
        Array.Clear(card_teacher_team4, 0, card_teacher_team4.Length)
        Array.Clear(card_teacher_team5, 0, card_teacher_team5.Length)
        Array.Clear(card_teacher_gabung, 0, card_teacher_gabung.Length)
        Array.Clear(card_teacher_color, 0, card_teacher_color.Length)
        Array.Clear(card_teacher_short, 0, card_teacher_short.Length)
        Array.Clear(card_teacher_short_team1, 0, card_teacher_short_team1.Length)
        Array.Clear(card_teacher_short_team2, 0, card_teacher_short_team2.Length)
        Array.Clear(card_teacher_short_team3, 0, card_teacher_short_team3.Length)
        Array.Clear(card_teacher_short_team4, 0, card_teacher_short_team4.Length)
        Array.Clear(card_teacher_short_team5, 0, card_teacher_short_team5.Length)
        Array.Clear(card_teacher_short_gabung, 0, card_teacher_short_gabung.Length)
        Array.Clear(card_day_name, 0, card_day_name.Length)
        Array.Clear(card_day_urut, 0, card_day_urut.Length)
        Array.Clear(card_mapel_gabung, 0, card_mapel_gabung.Length)

        ' Every cell of these two-dimensional tables is reset to Nothing, and their dimensions
        ' stay as they were.
        Array.Clear(lesson, 0, lesson.Length)
        Array.Clear(Card, 0, Card.Length)
        Array.Clear(Jadwal_guru, 0, Jadwal_guru.Length)
        Array.Clear(Jadwal_mapel, 0, Jadwal_mapel.Length)
        Array.Clear(jadwalruang, 0, jadwalruang.Length)
        Array.Clear(JadwalGuruMapel, 0, JadwalGuruMapel.Length)
        Array.Clear(jadwalruangver, 0, jadwalruangver.Length)
        Array.Clear(Jadwal_guru_vert, 0, Jadwal_guru_vert.Length)

        Array.Clear(Jadwal_guru, 0, Jadwal_guru.Length)
        Array.Clear(jadwalruang, 0, jadwalruang.Length)


        ' Runs only if every clear above finished without an exception. At that point the arrays
        ' keep their old lengths and every element is Nothing.
        susun_pra_jadwal()
    End Sub

End Class
