Imports Microsoft.Office.Interop.Excel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a new Excel workbook from the timetable data held in form fields and arrays. It first
    ''' copies the raw tables onto their own sheets. It then fills a series of two-dimensional grids
    ''' from the parallel card_* arrays and writes each grid with a single Range.Value call, which
    ''' is far cheaper than setting cells one at a time. Later grids are built from earlier ones:
    ''' the combined, two-row and transposed grids all read Jadwal_guru, jadwalruang, Jadwal_mapel
    ''' or JadwalGuruMapel, so those must be filled first.
    ''' </summary>
    Private Sub susun_jadwal()
        Try

            ' syclass and c are the block offsets for the per-teacher and per-class sheets.
            ' Because they are declared As Object, their arithmetic is resolved late-bound at run
            ' time.
            Dim syclass As Object
            Dim lihatguru As Object
            ' In a Dim list the trailing As Object types both names, so both flags are Object
            ' values holding 0 or 1.
            Dim tanpa_jadwal_perguru, tanpa_jadwal_perguru2 As Object
            Dim c As Object
            ' b and m change roles from loop to loop. In the copy loops b is the class and m the
            ' period offset. In the transposes m is the source row and b the source column.
            Dim b, m As Integer
            ' Each of these grids is ReDim'd just before use.
            Dim jadwal_guru_ruang(,), jadwal_guru_ruang_vert(,), jadwal_guru_mapel_ruang(,), jadwal_guru_mapel_ruang_vert(,), jadwal_mapel_vert(,), jadwal_perkelas(,), jadwal_mapel_guru(,) As Object
            ' These two grids are sized only on the per-teacher paths below, each with ReDim to
            ' 5000 by 5000.
            Dim jadwal_perguru(,), jadwal_perguru2(,) As Object
            ' warnai, garisnya, denganspasi and moderingkas are not declared here, so they are
            ' form-level and keep their values between runs. Each is set again before its control
            ' is read, so a run reflects only the current state of the form.
            warnai = 0
            ' The option flags are 0/1 integers read throughout the method. garisnya is always 1
            ' here, so every grid gets borders.
            If CheckBox2.CheckState = Windows.Forms.CheckState.Checked Then
                warnai = 1
            End If
            garisnya = 1
            ' denganspasi = 1 puts a space between the teacher text and the subject text in the
            ' combined teacher-subject grid.
            denganspasi = 0
            If CheckBox3.CheckState = Windows.Forms.CheckState.Checked Then
                denganspasi = 1
            End If
            moderingkas = 0
            ' RadioButton2 and RadioButton3 each set moderingkas back to 0, so short mode holds
            ' only when neither of them is checked.
            If RadioButton1.Checked Then
                moderingkas = 1
            End If
            ' Each of these two flags removes part of the long-mode output further down. Both stay
            ' 0 unless their radio button is checked.
            tanpa_jadwal_perguru = 0
            If RadioButton2.Checked Then
                tanpa_jadwal_perguru = 1
                moderingkas = 0
            End If
            tanpa_jadwal_perguru2 = 0
            If RadioButton3.Checked Then
                tanpa_jadwal_perguru2 = 1
                moderingkas = 0
            End If

            lihatguru = 0
            If CheckBox4.CheckState = Windows.Forms.CheckState.Checked Then
                lihatguru = 1
            End If

            ' Every later update assigns a percentage directly to the bar. A value outside 0 to
            ' 100 would throw and end the export in the Catch.
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = 100
            ProgressBar1.Value = 0
            ' Label3 and the progress bar are updated separately, so they can show different
            ' numbers at the same moment.
            Label3.Text = "Load 0 %"
            ' Visible and UserControl are set to True so the user sees the workbook fill and Excel
            ' stays open after this method ends.
            oXL = CreateObject("Excel.Application")
            oXL.Visible = True
            ' Workbooks.Add returns the new workbook, and its active sheet is the first target.
            ' Every later sheet is added to this same workbook through oWB.
            oWB = oXL.Workbooks.Add
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            ' Sheet names must be unique within the workbook and at most 31 characters. A rejected
            ' name throws and ends the export in the Catch.
            oSheet.Name = "ROOMSG"
            ' Only the first 250 rows and 6 columns of tabel_ruang reach the sheet.
            oSheet.Range("A1", "F250").Value = tabel_ruang


            'FORMAT 
            oRng = oSheet.range(oSheet.Cells(1, 1), oSheet.Cells(10, 100))
            oRng.BorderAround(LineStyle:=XlLineStyle.xlContinuous, Weight:=XlBorderWeight.xlMedium, ColorIndex:=XlColorIndex.xlColorIndexAutomatic, Color:=XlColorIndex.xlColorIndexAutomatic)

            'END FORMAT
            'INPUT HARI
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "DAYS"
            ' When a source array is smaller than its target range, Excel fills the surplus cells
            ' with #N/A. Each table is therefore expected to be at least as large as the range it
            ' is written to.
            oSheet.Range("A1", "F30").Value = tabel_hari
            ProgressBar1.Value = 2
            Label3.Text = "2 %"

            'INPUT PERIOS 
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "PERIOD"
            oSheet.Range("A1", "F30").Value = Tabel_periods
            ProgressBar1.Value = 3
            Label3.Text = "3 %"

            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "SUBJECT"
            oSheet.Range("A1", "F250").Value = tabel_Mapel
            ProgressBar1.Value = 4
            Label3.Text = "4 %"

            'INPUT GURU
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "TEACHER"
            oSheet.Range("A1", "F250").Value = tabel_guru
            ProgressBar1.Value = 5
            Label3.Text = "5 %"


            'INPUT KELAS
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "CLASS"
            ' The class table is written seven columns wide (A to G), one column more than the
            ' room, subject and teacher tables.
            oSheet.Range("A1", "G150").Value = tabel_rombel
            ProgressBar1.Value = 6
            Label3.Text = "6 %"


            'INPUT LESSON
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "LESSON"
            ' The lesson and card tables are written as A1:AZ3000, so at most 3000 rows and 52
            ' columns each.
            oSheet.Range("A1", "AZ3000").Value = lesson
            ProgressBar1.Value = 7
            Label3.Text = "7 %"


            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "CARD"
            oSheet.Range("A1", "AZ3000").Value = Card
            ProgressBar1.Value = 8
            Label3.Text = "8 %"



            ' Array cell (2, 1) is sheet cell B3, where the title of each horizontal grid appears.
            ' Jadwal_guru and jadwalruang are not resized in this method, so they must already be
            ' large enough for every index written below, or the assignment throws.
            Jadwal_guru(2, 1) = "Teacher Schedule"
            jadwalruang(2, 1) = "Room Schedelule"
            Jadwal_guru(3, 2) = "Class"
            jadwalruang(3, 2) = "Class"
            ' Rows 0 to 5 of each grid array are header space: row 2 holds the title, row 3 the
            ' day names, row 4 the period numbers and row 5 the times. Class rows begin at 6.
            ' Array index (r, c) is written to sheet cell (r + 1, c + 1), so array row 6 becomes
            ' sheet row 7.
            For i = 0 To banyak_kelas - 1
                ' Array column 1 is sheet column B, just left of the first period. With
                ' zero_period = 0, day 1 period 1 is array column 2, which is sheet C.
                Jadwal_guru(i + 6, 1) = kelas(i)
                jadwalruang(i + 6, 1) = kelas(i)
            Next
            ' The card arrays are parallel, so index i means the same card in every card_* array.
            ' A class slot of 0 means the card has no class in that slot.
            For i = 0 To banyak_card - 1
                ' Cards on days after 3 are left out of the grid unless registrasi is non-zero;
                ' the empty Then branch is the skip.
                If card_day_urut(i) > 3 And registrasi = 0 Then
                Else
                    ' sellhari is the array column just before the first period of the card's day:
                    ' (day - 1) * maks_period + 1. With maks_period = 8, a day-2 card gives 9, so
                    ' period 3 lands in column 12 when zero_period = 0. When zero_period = 1 it
                    ' lands in column 13, because period labels then start at 0 and need one extra
                    ' step.
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)

                    ' kelasnya1 to kelasnya5 are 1-based class numbers. For slots 2 to 5 a value
                    ' of 0 means the slot is empty. Slot 1 is used without that check, so every
                    ' card is expected to name a class there.
                    kelasnya1 = card_urut_kelas1(i)
                    kelasnya2 = card_urut_kelas2(i)
                    kelasnya3 = card_urut_kelas3(i)
                    kelasnya4 = card_urut_kelas4(i)
                    kelasnya5 = card_urut_kelas5(i)


                    ' lihatguru = 1 shows full teacher names, but only for the first two class
                    ' slots. Slots 3 to 5 always get the short form.
                    If lihatguru = 0 Then
                        ' Row kelasnya1 + 5 works because the class numbers on a card are 1-based
                        ' while kelas(i) sits at row i + 6. Class 1 therefore shares row 6 with
                        ' its name.
                        Jadwal_guru(kelasnya1 + 5, selljamke + 0) = card_teacher_short_gabung(i)
                    Else

                        Jadwal_guru(kelasnya1 + 5, selljamke + 0) = card_teacher_gabung(i)
                    End If
                    ' The room grid has no short or full form. Each class on the card receives
                    ' card_room_gabung in the same column as its teacher text.
                    jadwalruang(kelasnya1 + 5, selljamke + 0) = card_room_gabung(i)
                    ' The colour is kept at column 250 + selljamke, past column EA (131), so the
                    ' A1:EA499 writes below never put it on a sheet. Only the first class of a
                    ' card gets a colour entry.
                    Jadwal_guru(kelasnya1 + 5, 250 + selljamke + 0) = card_teacher_color(i)
                    jadwalruang(kelasnya1 + 5, 250 + selljamke + 0) = card_teacher_color(i)


                    ' Slots 2 to 5 repeat the same text in each extra class's own row at the same
                    ' column, so one card shared by several classes shows in every one of them.
                    If card_urut_kelas2(i) > 0 Then
                        If lihatguru = 0 Then
                            Jadwal_guru(kelasnya2 + 5, selljamke + 0) = card_teacher_short_gabung(i)
                        Else

                            Jadwal_guru(kelasnya2 + 5, selljamke + 0) = card_teacher_gabung(i)
                        End If
                        jadwalruang(kelasnya2 + 5, selljamke + 0) = card_room_gabung(i)
                    End If

                    If card_urut_kelas3(i) > 0 Then
                        Jadwal_guru(kelasnya3 + 5, selljamke + 0) = card_teacher_short_gabung(i)
                        jadwalruang(kelasnya3 + 5, selljamke + 0) = card_room_gabung(i)
                    End If

                    If card_urut_kelas4(i) > 0 Then
                        Jadwal_guru(kelasnya4 + 5, selljamke + 0) = card_teacher_short_gabung(i)
                        jadwalruang(kelasnya4 + 5, selljamke + 0) = card_room_gabung(i)
                    End If

                    If card_urut_kelas5(i) > 0 Then
                        Jadwal_guru(kelasnya5 + 5, selljamke + 0) = card_teacher_short_gabung(i)
                        jadwalruang(kelasnya5 + 5, selljamke + 0) = card_room_gabung(i)
                    End If
                    ' Only the label changes inside this loop. The progress bar keeps its earlier
                    ' value until the teacher sheet is written.
                    Label3.Text = "9 %"
                End If
            Next
            ' banyak_hari - 1 days are laid out, the first named name_day(2), and each takes
            ' maks_period columns from column i * maks_period + 2. Period labels run 0 to
            ' maks_period - 1 when zero_period = 1 and 1 to maks_period otherwise. The times
            ' always read periodstart(t - 1).
            For i = 0 To banyak_hari - 2
                ' Only the first column of each day block receives the day name. The sheet later
                ' merges that cell with the next maks_period - 1 cells of the row. With 8 periods,
                ' day index 1 puts its name in array column 10, which is sheet K4, merged over
                ' K4:R4.
                Jadwal_guru(3, (i * maks_period) + 2) = name_day(i + 2)
                jadwalruang(3, (i * maks_period) + 2) = name_day(i + 2)
                For t = 1 To maks_period
                    ' Row 4 carries the period labels. With 8 periods and zero_period = 1, day
                    ' index 0 gets labels 0 to 7 in array columns 2 to 9. Those are the same
                    ' columns that cards for day 1, periods 0 to 7, reach through selljamke.
                    If zero_period = 1 Then Jadwal_guru(4, t + (i * maks_period) + 1) = t - 1
                    If zero_period = 0 Then Jadwal_guru(4, t + (i * maks_period) + 1) = t
                    If zero_period = 1 Then jadwalruang(4, t + (i * maks_period) + 1) = t - 1
                    If zero_period = 0 Then jadwalruang(4, t + (i * maks_period) + 1) = t

                    ' Both zero_period branches write the same text, because time slot t always
                    ' reads index t - 1. periodstart and periodend must therefore hold at least
                    ' maks_period entries starting at index 0.
                    If zero_period = 1 Then Jadwal_guru(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                    If zero_period = 0 Then Jadwal_guru(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                    If zero_period = 1 Then jadwalruang(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                    If zero_period = 0 Then jadwalruang(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                Next
            Next
            ' Legend lists hold 20 entries per block. When ad reaches 21 it restarts at 1 and
            ' kolom moves 6 columns right. With 45 teachers, entries 1 to 20 fill one block, 21 to
            ' 40 the next block 6 columns further, and 41 to 45 start a third.
            kolom = 0
            ad = 0
            For i = 0 To banyak_guru - 1

                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                ' The heading is rewritten on every pass at the same cell, array row banyak_kelas
                ' + 7. With 30 classes, the last class row is 35 and row 36 stays blank. The
                ' heading is row 37, and the first block of entries fills rows 38 to 57, with the
                ' code in column kolom + 1 and the full name in kolom + 2.
                Jadwal_guru(banyak_kelas + 7, 1) = "TEACHER"
                Jadwal_guru(ad + banyak_kelas + 7, kolom + 1) = namashort(i)
                Jadwal_guru(ad + banyak_kelas + 7, kolom + 2) = nama_guru(i)
            Next

            'SHEET - 2 TEACHER HORIZONTAL
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            ' The trailing space is part of the tab name, so anything that refers to this sheet by
            ' name must include it.
            oSheet.Name = "Theacher Schedule "

            ' The text format is set before the values go in so that Excel keeps codes and times
            ' as typed. Setting it after the write would not undo a conversion.
            oSheet.Range("A1", "ea499").NumberFormat = "@"

            ' Only the first 499 rows and 131 columns (A to EA) of Jadwal_guru reach the sheet.
            oSheet.Range("A1", "ea499").Value = Jadwal_guru
            If garisnya = 1 Then
                ' The last grid column is 1 + banyak_hari * maks_period - (maks_period - 1), that
                ' is (banyak_hari - 1) * maks_period + 2. With 6 days and 8 periods that is sheet
                ' column 42, which holds the last period from array column 41.
                oRng = oSheet.range(oSheet.Cells(4, 2), oSheet.Cells(banyak_kelas + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1)))
                ' beri_garis lines every cell from the day-name row down to the last class row,
                ' and from column B, where class names sit, out to the last period column.
                beri_garis(oRng)
            End If
            For i = 0 To banyak_hari - 2
                ' Merge(True) merges each row of a range separately. The range here is a single
                ' row, so each day gets one merged name cell, which is then filled with palette
                ' colour index 36.
                oSheet.Range(oSheet.Cells(4, (i * maks_period) + 3), oSheet.Cells(4, (i * maks_period) + 3 + maks_period - 1)).Merge(True)
                oSheet.Range(oSheet.Cells(4, (i * maks_period) + 3), oSheet.Cells(4, (i * maks_period) + 3 + maks_period - 1)).interior.colorindex = 36
            Next

            oRng = Nothing

            ProgressBar1.Value = 10
            Label3.Text = "10 %"
            ' The same day-name ranges are merged a second time and now centred, so each day name
            ' sits in the middle of its period columns.
            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(4, i * maks_period + 3), oSheet.Cells(4, i * maks_period + 3 + maks_period - 1)).Merge()
                oSheet.Range(oSheet.Cells(4, i * maks_period + 3), oSheet.Cells(4, i * maks_period + 3 + maks_period - 1)).HorizontalAlignment = Constants.xlCenter

            Next
            oRng = Nothing

            ' The fill covers sheet rows 4 and 5, the day names and period numbers, from column B
            ' to the last period column. The times in row 6 get no fill.
            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).interior.colorindex = 36
            oSheet.Range(oSheet.Cells(5, 2), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).HorizontalAlignment = Constants.xlCenter
            If warnai = 1 Then
                ' This loop makes one COM call per card, so its cost grows directly with
                ' banyak_card.
                For i = 0 To banyak_card - 1
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)
                    kelasnya1 = card_urut_kelas1(i)

                    ' This is the same position as the text cell, shifted one row and one column
                    ' by the array-to-sheet offset. This loop does not skip cards by day.
                    oRng = oSheet.range(oSheet.Cells(kelasnya1 + 6, selljamke + 1), oSheet.Cells(kelasnya1 + 6, selljamke + 1))
                    ' Interior.Color takes an RGB colour value, so card_teacher_color holds such
                    ' values. Only the slot-1 class cell of each card is coloured; the other
                    ' classes on a shared card keep no fill.
                    oRng.Interior.Color = card_teacher_color(i)
                Next
            End If
            ProgressBar1.Value = 11
            Label3.Text = "11 %"

            'SHEET - 3 HORIZONTAL ROOM
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "Room Schedule"

            ' No text number format is applied before this write. Excel therefore converts strings
            ' that look like numbers or times, as it normally does on assignment.
            oSheet.Range("A1", "ea499").Value = jadwalruang
            If garisnya = 1 Then
                oRng = oSheet.range(oSheet.Cells(4, 2), oSheet.Cells(banyak_kelas + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1)))
                beri_garis(oRng)
            End If
            ' Font size 9 covers the whole grid block, including the header rows and the
            ' class-name column.
            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(banyak_kelas + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1))).Font.Size = 9
            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(4, (i * maks_period) + 3), oSheet.Cells(4, (i * maks_period) + 3 + maks_period - 1)).Merge(True)
            Next

            oRng = Nothing

            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(4, i * maks_period + 3), oSheet.Cells(4, i * maks_period + 3 + maks_period - 1)).Merge()
                oSheet.Range(oSheet.Cells(4, i * maks_period + 3), oSheet.Cells(4, i * maks_period + 3 + maks_period - 1)).HorizontalAlignment = Constants.xlCenter

            Next
            oRng = Nothing

            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).interior.colorindex = 36
            oSheet.Range(oSheet.Cells(5, 2), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).HorizontalAlignment = Constants.xlCenter
            ' The room sheet shares the teacher grid's layout, so the same cell positions and the
            ' same teacher colours are used here.
            If warnai = 1 Then
                For i = 0 To banyak_card - 1
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)
                    kelasnya1 = card_urut_kelas1(i)

                    oRng = oSheet.range(oSheet.Cells(kelasnya1 + 6, selljamke + 1), oSheet.Cells(kelasnya1 + 6, selljamke + 1))
                    oRng.Interior.Color = card_teacher_color(i)
                Next
            End If

            ProgressBar1.Value = 12
            Label3.Text = "12 %"

            'SHEET 4 HORIZONTAL MAPEL
            Jadwal_mapel(2, 1) = "Subject Schedule  "
            For i = 0 To banyak_kelas - 1
                Jadwal_mapel(i + 6, 1) = kelas(i)
            Next

            ProgressBar1.Value = 15
            Label3.Text = "15 %"
            ' The day filter and the column arithmetic match the teacher grid. As a result,
            ' subject cells line up column for column with teacher and room cells, which the
            ' combined grids below rely on.
            For i = 0 To banyak_card - 1
                If card_day_urut(i) > 3 And registrasi = 0 Then
                Else
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)
                    kelasnya1 = card_urut_kelas1(i)
                    kelasnya2 = card_urut_kelas2(i)
                    kelasnya3 = card_urut_kelas3(i)
                    kelasnya4 = card_urut_kelas4(i)
                    kelasnya5 = card_urut_kelas5(i)


                    ' Whether or not the cell already holds text, the card's short subject
                    ' overwrites it, so when two cards share one slot the later card wins.
                    ' card_mapel_gabung is reset to the short subject as well.
                    cek_isi_tidak = Jadwal_mapel(kelasnya1 + 5, selljamke + 0)

                    If Len(cek_isi_tidak) < 1 Then
                        Jadwal_mapel(kelasnya1 + 5, selljamke + 0) = card_mapel_short(i)
                        card_mapel_gabung(i) = card_mapel_short(i)
                    End If
                    If Len(cek_isi_tidak) > 0 Then
                        Jadwal_mapel(kelasnya1 + 5, selljamke + 0) = card_mapel_short(i)
                        card_mapel_gabung(i) = card_mapel_short(i)
                    End If
                    ' As with rooms, each extra class slot receives the same short subject in its
                    ' own row.
                    If card_urut_kelas2(i) > 0 Then
                        Jadwal_mapel(kelasnya2 + 5, selljamke + 0) = card_mapel_short(i)
                    End If
                    If card_urut_kelas3(i) > 0 Then
                        Jadwal_mapel(kelasnya3 + 5, selljamke + 0) = card_mapel_short(i)
                    End If
                    If card_urut_kelas4(i) > 0 Then
                        Jadwal_mapel(kelasnya4 + 5, selljamke + 0) = card_mapel_short(i)
                    End If
                    If card_urut_kelas5(i) > 0 Then
                        Jadwal_mapel(kelasnya5 + 5, selljamke + 0) = card_mapel_short(i)
                    End If
                End If
            Next
            ' The header layout is the same as on the teacher grid: day names in array row 3,
            ' period labels in row 4 and times in row 5.
            For i = 0 To banyak_hari - 2
                Jadwal_mapel(3, (i * maks_period) + 2) = name_day(i + 2)
                For t = 1 To maks_period
                    If zero_period = 1 Then Jadwal_mapel(4, t + (i * maks_period) + 1) = t - 1
                    If zero_period = 0 Then Jadwal_mapel(4, t + (i * maks_period) + 1) = t
                    If zero_period = 1 Then Jadwal_mapel(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                    If zero_period = 0 Then Jadwal_mapel(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                Next
            Next
            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(4, i * maks_period + 3), oSheet.Cells(4, i * maks_period + 3 + maks_period - 1)).Merge()
                oSheet.Range(oSheet.Cells(4, i * maks_period + 3), oSheet.Cells(4, i * maks_period + 3 + maks_period - 1)).HorizontalAlignment = Constants.xlCenter
            Next
            oRng = Nothing

            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).interior.colorindex = 36
            oSheet.Range(oSheet.Cells(5, 2), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).HorizontalAlignment = Constants.xlCenter
            ProgressBar1.Value = 17
            Label3.Text = "17 %"
            ' The subject legend uses the same 20-per-block wrap as the teacher legend and sits at
            ' the same rows below the class grid.
            kolom = 0
            ad = 0

            For i = 0 To banyak_mapel - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                Jadwal_mapel(banyak_kelas + 7, 1) = "List of Subject"
                Jadwal_mapel(ad + banyak_kelas + 7, kolom + 1) = mapelshort(i)
                Jadwal_mapel(ad + banyak_kelas + 7, kolom + 2) = nama_mapel(i)
            Next

            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "Schedule Subject Hor "

            oSheet.Range("A1", "ea499").Value = Jadwal_mapel
            If garisnya = 1 Then
                oRng = oSheet.range(oSheet.Cells(4, 2), oSheet.Cells(banyak_kelas + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1)))
                beri_garis(oRng)
            End If
            ' Font size 9 applies to the whole grid, headers included, as on the room sheet.
            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(banyak_kelas + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1))).Font.Size = 9
            ProgressBar1.Value = 20
            Label3.Text = "20 %"
            ' Each day-name range is merged and centred here, then merged again with Merge(True).
            ' Because the range is one row, the result is still a single merged cell per day.
            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(4, i * maks_period + 3), oSheet.Cells(4, i * maks_period + 3 + maks_period - 1)).Merge()
                oSheet.Range(oSheet.Cells(4, i * maks_period + 3), oSheet.Cells(4, i * maks_period + 3 + maks_period - 1)).HorizontalAlignment = Constants.xlCenter
            Next
            oRng = Nothing

            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).interior.colorindex = 36
            oSheet.Range(oSheet.Cells(5, 2), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).HorizontalAlignment = Constants.xlCenter

            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(4, (i * maks_period) + 3), oSheet.Cells(4, (i * maks_period) + 3 + maks_period - 1)).Merge(True)
            Next

            oRng = Nothing
            ' On the subject sheet too, each card colours the slot-1 class cell with its teacher's
            ' colour.
            If warnai = 1 Then
                For i = 0 To banyak_card - 1
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)
                    kelasnya1 = card_urut_kelas1(i)

                    oRng = oSheet.range(oSheet.Cells(kelasnya1 + 6, selljamke + 1), oSheet.Cells(kelasnya1 + 6, selljamke + 1))
                    oRng.Interior.Color = card_teacher_color(i)
                Next
            End If
            ProgressBar1.Value = 30
            Label3.Text = "30 %"
            '2 - Horizontal --------------------------------------------------------

            JadwalGuruMapel(2, 1) = " teacher-Subect Schedule"
            For i = 0 To banyak_kelas - 1
                JadwalGuruMapel(i + 6, 1) = kelas(i)
            Next
            m = 0
            b = 0
            For i = 0 To banyak_hari - 2
                JadwalGuruMapel(3, (i * maks_period) + 2) = name_day(i + 2)
                For t = 1 To maks_period
                    If zero_period = 1 Then JadwalGuruMapel(4, t + (i * maks_period) + 1) = t - 1
                    If zero_period = 0 Then JadwalGuruMapel(4, t + (i * maks_period) + 1) = t
                    If zero_period = 1 Then JadwalGuruMapel(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                    If zero_period = 0 Then JadwalGuruMapel(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                Next
            Next

            ' Each combined cell is the teacher text followed by the subject text, with a space
            ' between them only when denganspasi = 1. m + 2 covers every period column and one
            ' column past the last.
            For b = 0 To banyak_kelas - 1
                For m = 0 To (banyak_hari - 1) * maks_period
                    ' Concatenation with & turns a missing value into an empty string. A slot with
                    ' neither teacher nor subject therefore becomes an empty string, or a single
                    ' space when denganspasi = 1. Teacher text "T1" and subject "S1" give "T1 S1"
                    ' or "T1S1".
                    If denganspasi = 1 Then JadwalGuruMapel(b + 6, m + 2) = Jadwal_guru(b + 6, m + 2) & " " & Jadwal_mapel(b + 6, m + 2)
                    If denganspasi = 0 Then JadwalGuruMapel(b + 6, m + 2) = Jadwal_guru(b + 6, m + 2) & Jadwal_mapel(b + 6, m + 2)

                Next

            Next

            kolom = 0
            ad = 0
            ' The teacher legend sits where it does on the teacher grid, with its heading at row
            ' banyak_kelas + 7.
            For i = 0 To banyak_guru - 1

                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                JadwalGuruMapel(banyak_kelas + 7, 1) = "List Of Teacher"
                JadwalGuruMapel(ad + banyak_kelas + 7, kolom + 1) = namashort(i)
                JadwalGuruMapel(ad + banyak_kelas + 7, kolom + 2) = nama_guru(i)
            Next

            kolom = 0
            ad = 0
            For i = 0 To banyak_mapel - 1

                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                ' The subject legend starts 22 rows under the teacher legend: the teacher heading,
                ' its 20 entries and one blank row.
                JadwalGuruMapel(banyak_kelas + 7 + 22, 1) = "List Of Subect"
                JadwalGuruMapel(ad + banyak_kelas + 7 + 22, kolom + 1) = mapelshort(i)
                JadwalGuruMapel(ad + banyak_kelas + 7 + 22, kolom + 2) = nama_mapel(i)
            Next

            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "Tacher Subject HOR"

            oSheet.Range("A1", "ea499").Value = JadwalGuruMapel
            Label3.Text = "35 %"
            ProgressBar1.Value = 35

            If garisnya = 1 Then
                ' The border block matches the single-row grids: from sheet row 4 to the last
                ' class row, and from column B to the last period column.
                oRng = oSheet.range(oSheet.Cells(4, 2), oSheet.Cells(banyak_kelas + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1)))
                beri_garis(oRng)
            End If
            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(banyak_kelas + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1))).Font.Size = 9
            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(4, i * maks_period + 3), oSheet.Cells(4, i * maks_period + 3 + maks_period - 1)).Merge()
                oSheet.Range(oSheet.Cells(4, i * maks_period + 3), oSheet.Cells(4, i * maks_period + 3 + maks_period - 1)).HorizontalAlignment = Constants.xlCenter
            Next
            oRng = Nothing

            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).interior.colorindex = 36
            oSheet.Range(oSheet.Cells(5, 2), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).HorizontalAlignment = Constants.xlCenter
            ' Colours follow the slot-1 class cell, as on the single-row grids.
            If warnai = 1 Then
                For i = 0 To banyak_card - 1
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)
                    kelasnya1 = card_urut_kelas1(i)

                    oRng = oSheet.range(oSheet.Cells(kelasnya1 + 6, selljamke + 1), oSheet.Cells(kelasnya1 + 6, selljamke + 1))
                    oRng.Interior.Color = card_teacher_color(i)
                Next
            End If

            ProgressBar1.Value = 40
            Label3.Text = "40 %"
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            ' This sheet has one row per teacher instead of one row per class. Each period cell
            ' holds the class text of the card taught in that slot.
            oSheet.Name = "Teacher name Schedule "

            ' On this sheet cells are set directly rather than from an array. Teacher i is in row
            ' i + 7, and day i's periods start at column i * maks_period + 5.
            For i = 0 To banyak_guru - 1
                ' Column B numbers the teachers from 1, column C holds the code and column D the
                ' full name, all starting at sheet row 7.
                oSheet.Cells(i + 7, 2).Value = i + 1
                oSheet.Cells(i + 7, 3).Value = namashort(i)
                oSheet.Cells(i + 7, 4).Value = nama_guru(i)
            Next
            oSheet.Cells(6, 2).Value = "No."
            oSheet.Cells(6, 3).Value = "Code"
            oSheet.Cells(6, 4).Value = "Name"
            ' Setting ColumnWidth on one cell sets the width of its whole column, here column D,
            ' which holds the full names.
            oSheet.Range(oSheet.Cells(4, 4), oSheet.Cells(4, 4)).ColumnWidth = 30


            For i = 0 To banyak_hari - 2
                ' Assigning to Cells without .Value uses the cell's default property through late
                ' binding. The effect is the same as writing .Value.
                oSheet.Cells(4, i * maks_period + 5) = name_day(i + 2)
                For t = 1 To maks_period
                    If zero_period = 1 Then oSheet.Cells(5, t + (i * maks_period) + 4) = t - 1
                    If zero_period = 0 Then oSheet.Cells(5, t + (i * maks_period) + 4) = t
                    If zero_period = 1 Then oSheet.Cells(6, t + (i * maks_period) + 4) = periodstart(t - 1) & " - " & periodend(t - 1)
                    If zero_period = 0 Then oSheet.Cells(6, t + (i * maks_period) + 4) = periodstart(t - 1) & " - " & periodend(t - 1)
                Next
            Next
            ' The nested loops compare every teacher with every card, banyak_guru × banyak_card
            ' times, and make one COM write for each match.
            For i = 0 To banyak_guru - 1
                ' Cell A1 shows the loop progress while the sheet fills and is blanked after the
                ' loop.
                oSheet.Cells(1, 1).Value = (i / (banyak_guru - 1)) * 100
                oSheet.Cells(1, 2).Value = " % "
                For j = 0 To banyak_card - 1
                    ' A card counts for a teacher when the full name matches any of its five team
                    ' slots. Teachers with identical names therefore share each other's cards.
                    If nama_guru(i) = card_teacher_team1(j) Or nama_guru(i) = card_teacher_team2(j) Or nama_guru(i) = card_teacher_team3(j) Or nama_guru(i) = card_teacher_team4(j) Or nama_guru(i) = card_teacher_team5(j) Then
                        sellhari = ((card_day_urut(j) * maks_period) + 1) - maks_period
                        If zero_period = 1 Then selljamke = sellhari + card_Period(j) + 1
                        ' With zero_period = 0, a card for period p of day d lands in column (d -
                        ' 1) * maks_period + p + 4, under header period p. For example, with 8
                        ' periods, day 2, period 3 goes to column 15.
                        If zero_period = 0 Then selljamke = sellhari + card_Period(j)
                        ' Between them, the two Len tests cover every length, so the class text is
                        ' written for every matching card, whatever card_kelas1 holds.
                        If Len(card_kelas1(j)) < 1 Then
                            oSheet.Cells(i + 7, (selljamke) + 3) = card_kelas_gabung(j)
                        End If
                        If Len(card_kelas1(j)) > 0 Then
                            oSheet.Cells(i + 7, (selljamke) + 3) = card_kelas_gabung(j)
                        End If
                    End If
                Next
            Next
            ' Blanking A1 and B1 removes the progress text so it does not remain on the finished
            ' sheet.
            oSheet.Cells(1, 1).Value = " "
            oSheet.Cells(1, 2).Value = " "

            If garisnya = 1 Then
                ' The border runs from the day-name row 4 down to banyak_guru + 7, and out to the
                ' last period column, (banyak_hari - 1) * maks_period + 4. With 6 days and 8
                ' periods that is column 44.
                oRng = oSheet.range(oSheet.Cells(4, 2), oSheet.Cells(banyak_guru + 7, 3 + (banyak_hari * maks_period) - (maks_period - 1)))
                beri_garis(oRng)
            End If
            ' This sets every column from B to the last period column to width 9. Column D was set
            ' to 30 above and is set to 15 below, so 15 is its final width.
            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(banyak_guru + 3, 3 + (banyak_hari * maks_period) - (maks_period - 1))).ColumnWidth = 9
            Label3.Text = "45 %"
            ProgressBar1.Value = 45
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(5, 3 + (banyak_hari * maks_period) - (maks_period - 1))).HorizontalAlignment = Constants.xlCenter
            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(6, 3 + (banyak_hari * maks_period) - (maks_period - 1))).interior.colorindex = 36
            ' Merge(True) merges row by row, so B4:D4 and B5:D5 become two separate merged cells
            ' above the number, code and name columns.
            oSheet.Range(oSheet.Cells(4, 2), oSheet.Cells(5, 4)).Merge(True)

            For i = 0 To banyak_hari - 2
                ' Each day name in row 4, at column i * maks_period + 5, is merged across its
                ' maks_period columns. With 8 periods, the first day covers E4:L4.
                oSheet.Range(oSheet.Cells(4, i * maks_period + 5), oSheet.Cells(4, i * maks_period + 5 + maks_period - 1)).Merge(True)

            Next
            oSheet.Range(oSheet.Cells(1, 4), oSheet.Cells(1, 4)).ColumnWidth = 15
            ' Centring starts at row 5 and column E. Period numbers, times and class cells are
            ' centred, while codes and names keep their alignment.
            oSheet.Range(oSheet.Cells(5, 5), oSheet.Cells(6 + banyak_guru, 3 + (banyak_hari * maks_period) - (maks_period - 1))).HorizontalAlignment = Constants.xlCenter
            ' ProgressBar2 is set only here and at the finish; ProgressBar1 carries the rest of
            ' the progress.
            ProgressBar2.Value = 50
            '''''4 - VERTICAL
            ReDim jadwal_guru_ruang(500, 1000)
            ' There are two rows per class: row 2i + 6 holds the teacher text and row 2i + 7 the
            ' room text, with the class name in column 0 of the first row.
            For i = 0 To banyak_kelas - 1
                jadwal_guru_ruang((i * 2) + 6, 0) = kelas(i)
                jadwal_guru_ruang((i * 2) + 6, 1) = "Teacher"
                jadwal_guru_ruang((i * 2) + 7, 1) = "Room "
            Next
            ' The headers match the single-row grids, so each two-row pair sits under the same day
            ' and period columns.
            For i = 0 To banyak_hari - 2
                jadwal_guru_ruang(3, (i * maks_period) + 2) = name_day(i + 2)
                For t = 1 To maks_period
                    If zero_period = 1 Then jadwal_guru_ruang(4, t + (i * maks_period) + 1) = t - 1
                    If zero_period = 0 Then jadwal_guru_ruang(4, t + (i * maks_period) + 1) = t
                    If zero_period = 1 Then jadwal_guru_ruang(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                    If zero_period = 0 Then jadwal_guru_ruang(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)

                Next
            Next
            Label3.Text = "50 %"
            ProgressBar1.Value = 50
            For b = 0 To banyak_kelas - 1
                For m = 0 To (banyak_hari - 1) * maks_period
                    ' This copies class b's row from the single-row grids into its pair of rows.
                    ' It must run after Jadwal_guru and jadwalruang are filled.
                    jadwal_guru_ruang((b * 2) + 6, m + 2) = Jadwal_guru(b + 6, m + 2)
                    jadwal_guru_ruang(((b * 2) + 1) + 6, m + 2) = jadwalruang(b + 6, m + 2)

                Next
            Next
            kolom = 0
            ad = 0
            ' With 30 classes, the class pairs end at row 65 and row 66 stays blank. The teacher
            ' legend heading is row 67, and the subject legend heading is 22 rows further down, at
            ' row 89.
            For i = 0 To banyak_guru - 1

                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                jadwal_guru_ruang((banyak_kelas * 2) + 7, 1) = "GURU"
                jadwal_guru_ruang(ad + (banyak_kelas * 2) + 7, kolom + 2) = nama_guru(i)
                ' The code goes in kolom + 1 and the name in kolom + 2, the same columns as on the
                ' single-row grids, even though they are written in the opposite order.
                jadwal_guru_ruang(ad + (banyak_kelas * 2) + 7, kolom + 1) = namashort(i)
            Next
            kolom = 0
            ad = 0
            For i = 0 To banyak_mapel - 1

                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                jadwal_guru_ruang((banyak_kelas * 2) + 7 + 22, 1) = "Subject"
                jadwal_guru_ruang(ad + (banyak_kelas * 2) + 7 + 22, kolom + 1) = mapelshort(i)
                jadwal_guru_ruang(ad + (banyak_kelas * 2) + 7 + 22, kolom + 2) = nama_mapel(i)
            Next
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "Teacher-Room  HOR"

            oSheet.Range("A1", "ea499").Value = jadwal_guru_ruang
            ' The title is written straight to sheet cell A2, because this grid carries no title
            ' of its own.
            oSheet.Cells(2, 1).Value = " Teacher-Room "

            If garisnya = 1 Then
                ' The border starts at column A, so the merged class-name cells are included. It
                ' ends at row 2 * banyak_kelas + 6, the room row of the last class.
                oRng = oSheet.range(oSheet.Cells(4, 1), oSheet.Cells((banyak_kelas * 2) + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1)))
                beri_garis(oRng)
            End If

            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells((banyak_kelas * 2) + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1))).Font.Size = 9

            oRng = Nothing


            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).HorizontalAlignment = Constants.xlCenter
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells((banyak_kelas * 2) + 6, 1)).HorizontalAlignment = Constants.xlCenter
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(6, 1 + (banyak_hari * maks_period) - (maks_period - 1))).interior.colorindex = 36
            ' A plain Merge joins A4:B5 into one cell above the class-name and row-label columns.
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(5, 2)).Merge()

            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(4, (i * maks_period) + 3), oSheet.Cells(4, (i * maks_period) + 3 + maks_period - 1)).Merge(True)
            Next

            oRng = Nothing

            ProgressBar1.Value = 55
            Label3.Text = "55 %"
            ' The class name cell is merged over its two rows: sheet rows 2i + 7 and 2i + 8, which
            ' are array rows 2i + 6 and 2i + 7.
            For i = 0 To banyak_kelas - 1
                oSheet.Range(oSheet.Cells((i * 2) + 7, 1), oSheet.Cells((i * 2) + 8, 1)).Merge()
                oSheet.Range(oSheet.Cells((i * 2) + 7, 1), oSheet.Cells((i * 2) + 8, 1)).verticalalignment = Constants.xlCenter

            Next
            If warnai = 1 Then
                For i = 0 To banyak_card - 1
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)

                    ' This turns a 1-based class number into the row before its pair. Class 3
                    ' gives 5, so sheet rows 11 and 12 are coloured, which are array rows 10 and
                    ' 11.
                    kelasnya1 = (card_urut_kelas1(i) * 2) - 1
                    oRng = oSheet.range(oSheet.Cells(kelasnya1 + 6, selljamke + 1), oSheet.Cells(kelasnya1 + 7, selljamke + 1))
                    oRng.Interior.Color = card_teacher_color(i)
                Next
            End If


            Label3.Text = "57 %"
            '2 - Horizontal --------------------------------------------------------
            ReDim jadwal_guru_mapel_ruang(500, 1000)
            ' The layout is the same two-row one, but the first row of each pair holds the
            ' combined teacher-subject text instead of the teacher alone.
            For i = 0 To banyak_kelas - 1
                jadwal_guru_mapel_ruang((i * 2) + 6, 0) = kelas(i)
                jadwal_guru_mapel_ruang((i * 2) + 6, 1) = "Teacher"
                jadwal_guru_mapel_ruang((i * 2) + 7, 1) = "Rroom "
            Next
            For i = 0 To banyak_hari - 2
                jadwal_guru_mapel_ruang(3, (i * maks_period) + 2) = name_day(i + 2)
                For t = 1 To maks_period
                    If zero_period = 1 Then jadwal_guru_mapel_ruang(4, t + (i * maks_period) + 1) = t - 1
                    If zero_period = 0 Then jadwal_guru_mapel_ruang(4, t + (i * maks_period) + 1) = t
                    If zero_period = 1 Then jadwal_guru_mapel_ruang(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                    If zero_period = 0 Then jadwal_guru_mapel_ruang(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                Next
            Next
            ' This reads JadwalGuruMapel, so it must run after the combined grid is built. The
            ' second row of each pair still comes from jadwalruang.
            For b = 0 To banyak_kelas - 1
                For m = 0 To (banyak_hari - 1) * maks_period
                    jadwal_guru_mapel_ruang((b * 2) + 6, m + 2) = JadwalGuruMapel(b + 6, m + 2)
                    jadwal_guru_mapel_ruang(((b * 2) + 1) + 6, m + 2) = jadwalruang(b + 6, m + 2)
                Next
            Next

            kolom = 0
            ad = 0
            For i = 0 To banyak_guru - 1

                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                jadwal_guru_mapel_ruang((banyak_kelas * 2) + 7, 1) = "GURU"
                jadwal_guru_mapel_ruang(ad + (banyak_kelas * 2) + 7, kolom + 2) = nama_guru(i)
                jadwal_guru_mapel_ruang(ad + (banyak_kelas * 2) + 7, kolom + 1) = namashort(i)
            Next

            kolom = 0
            ad = 0
            For i = 0 To banyak_mapel - 1

                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                jadwal_guru_mapel_ruang((banyak_kelas * 2) + 7 + 22, 1) = "List of Subject"
                jadwal_guru_mapel_ruang(ad + (banyak_kelas * 2) + 7 + 22, kolom + 1) = mapelshort(i)
                jadwal_guru_mapel_ruang(ad + (banyak_kelas * 2) + 7 + 22, kolom + 2) = nama_mapel(i)
            Next
            ProgressBar1.Value = 60
            Label3.Text = "60 %"

            'H-V
            For m = 0 To banyak_kelas - 1 + 6
                For b = 0 To (banyak_hari - 1) * maks_period + 6
                    ' This transposes the grid and moves it 4 rows down: array cell (m, b) becomes
                    ' (b + 4, m). The first class at (6, 2) goes to (6, 6), which is sheet F7. Day
                    ' i's name moves from (3, i * maks_period + 2) to (i * maks_period + 6, 3),
                    ' sheet row i * maks_period + 7 in column D, which is the range merged below.
                    Jadwal_guru_vert(b + 4, m) = Jadwal_guru(m, b)
                Next
            Next

            kolom = 0
            ad = 0
            For i = 0 To banyak_guru - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                ' Legends on vertical sheets start at row maks_period * (banyak_hari - 1) + 8,
                ' three rows past the last period row. Each entry lists the code, then the name,
                ' from column kolom + 3.
                Jadwal_guru_vert(maks_period * (banyak_hari - 1) + 8, 3) = "Teacher"
                Jadwal_guru_vert(ad + maks_period * (banyak_hari - 1) + 8, kolom + 3) = namashort(i)
                Jadwal_guru_vert(ad + maks_period * (banyak_hari - 1) + 8, kolom + 4) = nama_guru(i)
            Next


            kolom = 0
            ad = 0
            For i = 0 To banyak_mapel - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                Jadwal_guru_vert(maks_period * (banyak_hari - 1) + 22 + 8, 3) = "Subject"
                Jadwal_guru_vert(ad + maks_period * (banyak_hari - 1) + 22 + 8, kolom + 3) = mapelshort(i)
                Jadwal_guru_vert(ad + maks_period * (banyak_hari - 1) + 22 + 8, kolom + 4) = nama_mapel(i)
            Next
            ProgressBar1.Value = 62
            Label3.Text = "62 %"
            'V - Teacher
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "Teacher Schedule  VERT"

            ' Class i lands in sheet column i + 7. Because the write stops at EA (131), up to 125
            ' classes reach the sheet.
            oSheet.Range("A1", "ea499").Value = Jadwal_guru_vert

            If garisnya = 1 Then
                ' The vertical grid covers sheet columns 4 to banyak_kelas + 6, with class columns
                ' starting at 7, and sheet rows 5 to (banyak_hari - 1) * maks_period + 7.
                oRng = oSheet.range(oSheet.Cells(5, 4), oSheet.Cells(6 + (banyak_hari * maks_period) - (maks_period - 1), banyak_kelas + 6))
                beri_garis(oRng)
            End If
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6 + (banyak_hari * maks_period) - (maks_period - 1), banyak_kelas + 6)).Font.Size = 9

            ' The transposed title from array cell (2, 1) lands in sheet C6. C6 is therefore
            ' cleared, and the title is written to D2 instead.
            oSheet.Range("C6", "C6").Value = ""
            oSheet.Range("D2", "D2").Value = "Teacher Schedule"

            For i = 0 To banyak_hari - 2
                ' Each day name sits in column D at sheet row i * maks_period + 7 and is merged
                ' down over its maks_period rows. With 8 periods, the first day covers D7:D14.
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).Merge()
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).VerticalAlignment = Constants.xlCenter
            Next
            ' Class names land in sheet row 6, one per column from G. Rows 5 and 6, from column D
            ' to the last class, form the header band that is centred and filled.
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6, banyak_kelas - 1 + 7)).HorizontalAlignment = Constants.xlCenter
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6, banyak_kelas - 1 + 7)).interior.colorindex = 36
            ' Columns D to G from row 7 hold the day names, period numbers, times and the first
            ' class. They are centred down to the last period row.
            oSheet.Range(oSheet.Cells(7, 4), oSheet.Cells((6 + (banyak_hari * maks_period) - (maks_period - 1)), 7)).HorizontalAlignment = Constants.xlCenter
            oRng = Nothing

            If warnai = 1 Then
                For i = 0 To banyak_card - 1
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)

                    kelasnya1 = (card_urut_kelas1(i) * 2) - 1

                Next
            End If

            ' This is the same transpose, applied to the combined teacher-subject grid.
            ' Jadwal_guru_mapel_vert is not resized here either.
            For m = 0 To banyak_kelas - 1 + 6
                For b = 0 To (banyak_hari - 1) * maks_period + 6
                    Jadwal_guru_mapel_vert(b + 4, m) = JadwalGuruMapel(m, b)
                Next
            Next

            kolom = 0
            ad = 0
            For i = 0 To banyak_guru - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                Jadwal_guru_mapel_vert(maks_period * (banyak_hari - 1) + 8, 3) = "Teacher"
                Jadwal_guru_mapel_vert(ad + maks_period * (banyak_hari - 1) + 8, kolom + 3) = namashort(i)
                Jadwal_guru_mapel_vert(ad + maks_period * (banyak_hari - 1) + 8, kolom + 4) = nama_guru(i)
            Next
            kolom = 0
            ad = 0
            For i = 0 To banyak_mapel - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                Jadwal_guru_mapel_vert(maks_period * (banyak_hari - 1) + 22 + 8, 3) = "Subject"
                Jadwal_guru_mapel_vert(ad + maks_period * (banyak_hari - 1) + 22 + 8, kolom + 3) = mapelshort(i)
                Jadwal_guru_mapel_vert(ad + maks_period * (banyak_hari - 1) + 22 + 8, kolom + 4) = nama_mapel(i)
            Next
            Label3.Text = "65 %"
            ProgressBar1.Value = 65
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "Teacher Subject VERT"

            oSheet.Range("A1", "ea499").Value = Jadwal_guru_mapel_vert

            If garisnya = 1 Then
                oRng = oSheet.range(oSheet.Cells(5, 4), oSheet.Cells(6 + (banyak_hari * maks_period) - (maks_period - 1), banyak_kelas + 6))
                beri_garis(oRng)
            End If
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6 + (banyak_hari * maks_period) - (maks_period - 1), banyak_kelas + 6)).Font.Size = 9

            oSheet.Range("C6", "C6").Value = ""
            oSheet.Range("D2", "D2").Value = "Teacher SubjectL"

            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).Merge()
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).VerticalAlignment = Constants.xlCenter
            Next
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6, banyak_kelas - 1 + 7)).HorizontalAlignment = Constants.xlCenter
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6, banyak_kelas - 1 + 7)).interior.colorindex = 36
            oSheet.Range(oSheet.Cells(7, 4), oSheet.Cells((6 + (banyak_hari * maks_period) - (maks_period - 1)), 7)).HorizontalAlignment = Constants.xlCenter
            oRng = Nothing

            If warnai = 1 Then
                For i = 0 To banyak_card - 1
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)

                    kelasnya1 = (card_urut_kelas1(i) * 2) - 1

                Next
            End If
            '- Mapel Vertikal
            Label3.Text = "67 %"
            ProgressBar1.Value = 67
            ' This is a fresh 501 by 1001 grid. The legends need rows up to maks_period *
            ' (banyak_hari - 1) + 50, which is 90 with 6 days and 8 periods.
            ReDim jadwal_mapel_vert(500, 1000)
            For m = 0 To banyak_kelas - 1 + 6
                For b = 0 To (banyak_hari - 1) * maks_period + 6
                    jadwal_mapel_vert(b + 4, m) = Jadwal_mapel(m, b)
                Next
            Next

            kolom = 0
            ad = 0
            For i = 0 To banyak_guru - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                jadwal_mapel_vert(maks_period * (banyak_hari - 1) + 8, 3) = "Teacher"
                jadwal_mapel_vert(ad + maks_period * (banyak_hari - 1) + 8, kolom + 3) = namashort(i)
                jadwal_mapel_vert(ad + maks_period * (banyak_hari - 1) + 8, kolom + 4) = nama_guru(i)
            Next
            kolom = 0
            ad = 0
            For i = 0 To banyak_mapel - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                jadwal_mapel_vert(maks_period * (banyak_hari - 1) + 22 + 8, 3) = "Suubject"
                jadwal_mapel_vert(ad + maks_period * (banyak_hari - 1) + 22 + 8, kolom + 3) = mapelshort(i)
                jadwal_mapel_vert(ad + maks_period * (banyak_hari - 1) + 22 + 8, kolom + 4) = nama_mapel(i)
            Next
            Label3.Text = "68 %"
            ProgressBar1.Value = 68
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "Subject VERT"

            ' This sheet is written only as far as column DA (105), so it holds every class column
            ' only while banyak_kelas + 6 is at most 105.
            oSheet.Range("A1", "da499").Value = jadwal_mapel_vert
            If garisnya = 1 Then
                oRng = oSheet.range(oSheet.Cells(5, 4), oSheet.Cells(6 + (banyak_hari * maks_period) - (maks_period - 1), banyak_kelas + 6))
                beri_garis(oRng)
            End If
            ' As on the teacher vertical sheet, the transposed title in C6 is cleared and the
            ' heading goes to D2.
            oSheet.Range("C6", "C6").Value = ""
            oSheet.Range("D2", "D2").Value = "Subject BASIC"
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6 + (banyak_hari * maks_period) - (maks_period - 1), banyak_kelas + 6)).Font.Size = 9
            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).Merge()
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).VerticalAlignment = Constants.xlCenter
            Next
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6, banyak_kelas - 1 + 7)).HorizontalAlignment = Constants.xlCenter
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6, banyak_kelas - 1 + 7)).interior.colorindex = 36
            oSheet.Range(oSheet.Cells(7, 4), oSheet.Cells((6 + (banyak_hari * maks_period) - (maks_period - 1)), 7)).HorizontalAlignment = Constants.xlCenter
            '- Teacher - Room VERTIKAL
            ReDim jadwal_guru_ruang_vert(1000, 1000)
            ' m must reach 2 * banyak_kelas + 5 so that the room row of the last class is carried
            ' into the transpose.
            For m = 0 To (banyak_kelas - 1) * 2 + 7
                For b = 0 To (banyak_hari - 1) * maks_period + 6
                    ' Class b's teacher row, 2b + 6, becomes array column 2b + 6 (sheet column 2b
                    ' + 7), and its room row becomes the column to its right.
                    jadwal_guru_ruang_vert(b + 4, m) = jadwal_guru_ruang(m, b)
                Next
            Next

            kolom = 0
            ad = 0
            For i = 0 To banyak_guru - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                jadwal_guru_ruang_vert(maks_period * (banyak_hari - 1) + 8, 3) = "Teacher"
                jadwal_guru_ruang_vert(ad + maks_period * (banyak_hari - 1) + 8, kolom + 3) = namashort(i)
                jadwal_guru_ruang_vert(ad + maks_period * (banyak_hari - 1) + 8, kolom + 4) = nama_guru(i)
            Next
            kolom = 0
            ad = 0
            For i = 0 To banyak_mapel - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                jadwal_guru_ruang_vert(maks_period * (banyak_hari - 1) + 22 + 8, 3) = "SUBJECTS"
                jadwal_guru_ruang_vert(ad + maks_period * (banyak_hari - 1) + 22 + 8, kolom + 3) = mapelshort(i)
                jadwal_guru_ruang_vert(ad + maks_period * (banyak_hari - 1) + 22 + 8, kolom + 4) = nama_mapel(i)
            Next
            Label3.Text = "69 %"
            ProgressBar1.Value = 69
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "teacher Room VERT"

            ' Written only to column DA (105). With two columns per class, every class fits only
            ' while 2 * banyak_kelas + 6 is at most 105.
            oSheet.Range("A1", "da499").Value = jadwal_guru_ruang_vert
            ' The title goes to D2 because the source grid has no title of its own.
            oSheet.Cells(2, 4).Value = "teacher Room"
            If garisnya = 1 Then
                oRng = oSheet.range(oSheet.Cells(5, 4), oSheet.Cells(6 + (banyak_hari * maks_period) - (maks_period - 1), ((banyak_kelas) * 2) + 6))
                beri_garis(oRng)
            End If
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6 + (banyak_hari * maks_period) - (maks_period - 1), ((banyak_kelas) * 2) + 6)).Font.Size = 9


            ' The day ranges are merged in two passes; the second pass also centres them
            ' vertically.
            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).Merge()
            Next
            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).Merge()
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).VerticalAlignment = Constants.xlCenter
            Next
            ' Each class header covers its two columns. The class name from
            ' jadwal_guru_ruang(2i + 6, 0) ends up at sheet row 5, column 2i + 7, and is merged with
            ' column 2i + 8.
            For i = 0 To banyak_kelas - 1
                oSheet.Range(oSheet.Cells(5, (i * 2) + 7), oSheet.Cells(5, (i * 2) + 8)).Merge()
                oSheet.Range(oSheet.Cells(5, (i * 2) + 7), oSheet.Cells(5, (i * 2) + 8)).HorizontalAlignment = Constants.xlCenter
            Next
            ' Row 5 holds the class names and row 6 the Teacher and Room labels. Both rows are
            ' filled out to the last class's room column, 2 * banyak_kelas + 6.
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6, ((banyak_kelas * 2)) - 1 + 7)).interior.colorindex = 36
            ' D5:F6 is merged into one block above the day, period and time columns.
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6, 6)).Merge()

            oSheet.Range(oSheet.Cells(7, 4), oSheet.Cells((6 + (banyak_hari * maks_period) - (maks_period - 1)), 7)).HorizontalAlignment = Constants.xlCenter
            '- Teach - Subject - RomHor
            ReDim jadwal_guru_mapel_ruang_vert(1000, 1000)
            ' Same transpose as for the teacher-room grid: cell (m, b) becomes (b + 4, m), so the two
            ' rows per class become two columns.
            For m = 0 To (banyak_kelas - 1) * 2 + 7
                For b = 0 To (banyak_hari - 1) * maks_period + 6
                    jadwal_guru_mapel_ruang_vert(b + 4, m) = jadwal_guru_mapel_ruang(m, b)
                Next
            Next
            kolom = 0
            ad = 0
            For i = 0 To banyak_guru - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                jadwal_guru_mapel_ruang_vert(maks_period * (banyak_hari - 1) + 8, 3) = "Teacher"
                jadwal_guru_mapel_ruang_vert(ad + maks_period * (banyak_hari - 1) + 8, kolom + 3) = namashort(i)
                jadwal_guru_mapel_ruang_vert(ad + maks_period * (banyak_hari - 1) + 8, kolom + 4) = nama_guru(i)
            Next
            kolom = 0
            ad = 0
            For i = 0 To banyak_mapel - 1
                ad = ad + 1
                If ad = 21 Then
                    ad = 1
                    kolom = kolom + 6
                End If
                jadwal_guru_mapel_ruang_vert(maks_period * (banyak_hari - 1) + 22 + 8, 3) = "Subject"
                jadwal_guru_mapel_ruang_vert(ad + maks_period * (banyak_hari - 1) + 22 + 8, kolom + 3) = mapelshort(i)
                jadwal_guru_mapel_ruang_vert(ad + maks_period * (banyak_hari - 1) + 22 + 8, kolom + 4) = nama_mapel(i)
            Next
            Label3.Text = "70 %"
            ProgressBar1.Value = 70
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "Teach-Subj-Room HOR"

            oSheet.Range("A1", "ea499").Value = jadwal_guru_mapel_ruang
            ' As on the teacher-room sheet, the title is placed at A2 because the array holds
            ' none.
            oSheet.Cells(2, 1).Value = "Teach-Subj-Room"
            If garisnya = 1 Then
                oRng = oSheet.range(oSheet.Cells(4, 1), oSheet.Cells(((banyak_kelas) * 2) + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1)))
                beri_garis(oRng)
            End If
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(((banyak_kelas) * 2) + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1))).Font.Size = 9

            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).HorizontalAlignment = Constants.xlCenter
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(((banyak_kelas) * 2) + 6, 1)).HorizontalAlignment = Constants.xlCenter
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(6, 1 + (banyak_hari * maks_period) - (maks_period - 1))).interior.colorindex = 36
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(5, 2)).Merge()

            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(4, (i * maks_period) + 3), oSheet.Cells(4, (i * maks_period) + 3 + maks_period - 1)).Merge(True)
            Next
            oRng = Nothing
            ' Each class name is merged over its two rows, as on the teacher-room sheet.
            For i = 0 To banyak_kelas - 1
                oSheet.Range(oSheet.Cells((i * 2) + 7, 1), oSheet.Cells((i * 2) + 8, 1)).Merge()
                oSheet.Range(oSheet.Cells((i * 2) + 7, 1), oSheet.Cells((i * 2) + 8, 1)).verticalalignment = Constants.xlCenter
            Next
            If warnai = 1 Then
                For i = 0 To banyak_card - 1
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)

                    kelasnya1 = (card_urut_kelas1(i) * 2) - 1
                    ' Two rows are coloured for each card: the combined teacher-subject row and
                    ' the room row of the slot-1 class.
                    oRng = oSheet.range(oSheet.Cells(kelasnya1 + 6, selljamke + 1), oSheet.Cells(kelasnya1 + 7, selljamke + 1))
                    oRng.Interior.Color = card_teacher_color(i)
                Next
            End If

            Label3.Text = "72 %"
            ProgressBar1.Value = 72
            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "teacher-Subject-Room VERT"

            ' This sheet, too, is written only as far as column DA.
            oSheet.Range("A1", "da499").Value = jadwal_guru_mapel_ruang_vert
            If garisnya = 1 Then
                oRng = oSheet.range(oSheet.Cells(5, 4), oSheet.Cells(6 + (banyak_hari * maks_period) - (maks_period - 1), ((banyak_kelas) * 2) + 6))
                beri_garis(oRng)
            End If
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6 + (banyak_hari * maks_period) - (maks_period - 1), ((banyak_kelas) * 2) + 6)).Font.Size = 9

            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).Merge()
                oSheet.Range(oSheet.Cells(((i * maks_period) + 7), 4), oSheet.Cells(((i * maks_period) + 7) + maks_period - 1, 4)).VerticalAlignment = Constants.xlCenter
            Next

            For i = 0 To banyak_kelas - 1
                oSheet.Range(oSheet.Cells(5, (i * 2) + 7), oSheet.Cells(5, (i * 2) + 8)).Merge()
                oSheet.Range(oSheet.Cells(5, (i * 2) + 7), oSheet.Cells(5, (i * 2) + 8)).HorizontalAlignment = Constants.xlCenter
            Next
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(6, ((banyak_kelas * 2)) - 1 + 7)).interior.colorindex = 36
            ' Only row 5 is merged here (D5:F5), whereas the teacher-room vertical sheet merges
            ' D5:F6.
            oSheet.Range(oSheet.Cells(5, 4), oSheet.Cells(5, 6)).Merge()

            oSheet.Range(oSheet.Cells(7, 4), oSheet.Cells((6 + (banyak_hari * maks_period) - (maks_period - 1)), 7)).HorizontalAlignment = Constants.xlCenter
            ''''''PER PERORANGAN
            '''11 - Jadwal Kelas Per kelas'
            If moderingkas = 1 Then

            Else
                ' Reached only when moderingkas = 0. Short mode skips every per-class and
                ' per-teacher sheet and continues with the final sheet.
                Label3.Text = "75 %"
                ProgressBar1.Value = 75
                ' ReDim allocates 3001 by 5001 elements, about 15 million Object slots, but only
                ' A1:EA1499 reaches the sheet. With 8 periods each class block takes 18 rows, so
                ' up to 82 class blocks fit in those rows.
                ReDim jadwal_perkelas(3000, 5000)
                c = 0
                ' ir is the 0-based class index. Cards refer to classes by 1-based numbers, hence
                ' the ir + 1 comparisons below.
                For ir = 0 To banyak_kelas - 1
                    ' Each class block is maks_period + 10 rows tall. c is advanced before use, so
                    ' the first block starts at row maks_period + 10. Rows relative to c: c - 1 is
                    ' the title, c the class name, c + 2 the day names, c + 3 the column heads,
                    ' and period i is at row i + 3 + c.
                    c = (maks_period + 10) + c
                    jadwal_perkelas((c - 1), 4) = " Class Schedule "
                    jadwal_perkelas(c, 4) = " Class  : " & kelas(ir)
                    jadwal_perkelas(c + 2, 4) = "Day"
                    jadwal_perkelas(c + 3, 2) = "Num."
                    jadwal_perkelas(c + 3, 3) = "Time"
                    For i = 0 To banyak_hari - 2
                        ' Day names go in columns 4 onward, one per laid-out day, matching
                        ' card_day_urut(i) + 3 for day 1, day 2 and so on.
                        jadwal_perkelas(c + 2, (i + 4)) = name_day(i + 2)
                    Next
                    For i = 1 To maks_period
                        If zero_period = 1 Then jadwal_perkelas(i + 3 + c, 3) = periodstart(i - 1) & " - " & periodend(i - 1)
                        If zero_period = 0 Then jadwal_perkelas(i + 3 + c, 3) = periodstart(i - 1) & " - " & periodend(i - 1)
                        If zero_period = 1 Then jadwal_perkelas(i + 3 + c, 2) = (i - 1)
                        If zero_period = 0 Then jadwal_perkelas(i + 3 + c, 2) = i
                        If zero_period = 1 Then jadwal_perkelas(i + 3 + c, 3) = periodstart(i - 1) & " - " & periodend(i - 1)
                        If zero_period = 0 Then jadwal_perkelas(i + 3 + c, 3) = periodstart(i - 1) & " - " & periodend(i - 1)
                    Next
                    For i = 0 To banyak_card - 1
                        ' Each of the four passes scans every card. Building all the class blocks
                        ' therefore costs banyak_kelas × 4 × banyak_card checks.
                        If card_urut_kelas1(i) = ir + 1 Then
                            If zero_period = 1 Then selljamke = card_Period(i) + 1
                            If zero_period = 0 Then selljamke = card_Period(i)
                            ' A card for day d and period p goes to row p + 3 + c (one more when
                            ' zero_period = 1) and column d + 3, so day 1 sits under name_day(2)
                            ' in column 4. When two cards share a slot, the later class-slot pass
                            ' overwrites the earlier.
                            jadwal_perkelas(selljamke + 3 + c, card_day_urut(i) + 3) = card_mapel(i)
                        End If
                    Next
                    For i = 0 To banyak_card - 1
                        If card_urut_kelas2(i) = ir + 1 Then
                            If zero_period = 1 Then selljamke = card_Period(i) + 1
                            If zero_period = 0 Then selljamke = card_Period(i)
                            jadwal_perkelas(selljamke + 3 + c, card_day_urut(i) + 3) = card_mapel(i)
                        End If
                    Next
                    For i = 0 To banyak_card - 1
                        If card_urut_kelas3(i) = ir + 1 Then
                            If zero_period = 1 Then selljamke = card_Period(i) + 1
                            If zero_period = 0 Then selljamke = card_Period(i)
                            jadwal_perkelas(selljamke + 3 + c, card_day_urut(i) + 3) = card_mapel(i)
                        End If
                    Next
                    For i = 0 To banyak_card - 1
                        ' Slots 4 and 5 share one pass. A card that lists the class in both slots
                        ' writes the same cell only once.
                        If card_urut_kelas4(i) = ir + 1 Or card_urut_kelas5(i) = ir + 1 Then
                            If zero_period = 1 Then selljamke = card_Period(i) + 1
                            If zero_period = 0 Then selljamke = card_Period(i)
                            jadwal_perkelas(selljamke + 3 + c, card_day_urut(i) + 3) = card_mapel(i)
                        End If
                    Next
                Next
                oSheet.Cells(1, 1).Value = " "
                oSheet.Cells(1, 2).Value = " "
                oWB.Worksheets.Add()
                oSheet = oWB.ActiveSheet
                oXL.Visible = True
                oXL.UserControl = True
                oSheet.Name = "Class Schedule "

                ' The whole class sheet is written in one block. Rows past 1499 and columns past
                ' EA are left out.
                oSheet.Range("A1", "ea1499").Value = jadwal_perkelas
                c = 0
                ' Block formatting uses the same maks_period + 10 stride as the fill of
                ' jadwal_perkelas, so the two loops must change together.
                For ir = 0 To banyak_kelas - 1
                    ' Cell A1 carries the progress percentage while blocks are formatted.
                    oSheet.Cells(1, 1).Value = (ir / (banyak_kelas - 1)) * 100
                    oSheet.Cells(1, 2).Value = " % "
                    c = (maks_period + 10) + c
                    If garisnya = 1 Then
                        ' The border spans columns C to banyak_hari + 3, which covers the number,
                        ' time and day columns of the block.
                        oRng = oSheet.range(oSheet.Cells(2 + c, 3), oSheet.Cells(4 + c + maks_period, banyak_hari + 3))
                        beri_garis(oRng)
                    End If
                    oSheet.Range(oSheet.Cells(2 + c, 5), oSheet.Cells(2 + c, banyak_hari + 3)).Merge()
                    oSheet.Range(oSheet.Cells(2 + c, 3), oSheet.Cells(3 + c, banyak_hari + 3)).interior.colorindex = 36
                    ' The two header cells in column C are merged vertically into one.
                    oSheet.Range(oSheet.Cells(2 + c, 3), oSheet.Cells(3 + c, 3)).Merge()
                    oSheet.Range(oSheet.Cells(3 + c, 4), oSheet.Cells(3 + c, 4)).Merge()
                    oSheet.Range(oSheet.Cells(2 + c, 3), oSheet.Cells(3 + c + maks_period, 4)).HorizontalAlignment = Constants.xlCenter
                    oSheet.Range(oSheet.Cells(2 + c, 5), oSheet.Cells(4 + c + maks_period, banyak_hari + 4)).Font.Size = 9
                Next
                ' tanpa_jadwal_perguru = 1 leaves out only the per-teacher sheet; the next sheet still
                ' follows unless tanpa_jadwal_perguru2 = 1.
                If tanpa_jadwal_perguru = 1 Then

                Else

                    ' This allocates 5001 by 5001 elements, about 25 million Object slots, before
                    ' the sheet is added.
                    ReDim jadwal_perguru(5000, 5000)

                    ' The per-teacher sheet is filled cell by cell through COM rather than from an
                    ' array.
                    oWB.Worksheets.Add()
                    oSheet = oWB.ActiveSheet
                    oXL.Visible = True
                    oXL.UserControl = True
                    oSheet.Name = "Per Teacher Schedule "
                    Label3.Text = "78 %"
                    ProgressBar1.Value = 78
                    syclass = 0
                    ' Each teacher block is maks_period + 10 rows tall, with the code and name in
                    ' column D above a grid where day 1 is column 5 and period i is row i + 3 +
                    ' syclass.
                    For ir = 0 To banyak_guru - 1
                        oSheet.Cells(1, 1).Value = (ir / (banyak_guru - 1)) * 100
                        oSheet.Cells(1, 2).Value = " % "
                        ' With 8 periods, the first teacher uses syclass 18. "Teacher " goes in
                        ' D16, the code in D17 and the name in D18. The day caption is row 20, the
                        ' day names row 21, and periods 1 to 8 occupy rows 22 to 29.
                        syclass = (maks_period + 10) + syclass
                        oSheet.Cells(syclass - 2, 4).Value = "Teacher "
                        oSheet.Cells(syclass - 1, 4).Value = "Co d e  : " & namashort(ir)
                        oSheet.Cells(syclass, 4).Value = "N a m e : " & nama_guru(ir)

                        oSheet.Cells(3 + syclass, 3) = "No."
                        oSheet.Cells(3 + syclass, 4) = "Tme"
                        oSheet.Cells(3 + syclass - 1, 5) = "DayI"
                        For i = 0 To banyak_hari - 2
                            oSheet.Cells(3 + syclass, i + 5) = name_day(i + 2)
                        Next

                        For i = 1 To maks_period
                            If zero_period = 1 Then oSheet.Cells(i + 3 + syclass, 3) = (i - 1)
                            If zero_period = 0 Then oSheet.Cells(i + 3 + syclass, 3) = i
                            If zero_period = 1 Then oSheet.Cells(i + 3 + syclass, 4) = periodstart(i - 1) & " - " & periodend(i - 1)
                            If zero_period = 0 Then oSheet.Cells(i + 3 + syclass, 4) = periodstart(i - 1) & " - " & periodend(i - 1)
                        Next
                        ' This is the same five-slot name match as on the teacher-name sheet.
                        ' Every teacher scans every card.
                        For i = 0 To banyak_card - 1
                            If card_teacher_team1(i) = nama_guru(ir) Or card_teacher_team2(i) = nama_guru(ir) Or card_teacher_team3(i) = nama_guru(ir) Or card_teacher_team4(i) = nama_guru(ir) Or card_teacher_team5(i) = nama_guru(ir) Then
                                If zero_period = 1 Then selljamke = card_Period(i) + 1
                                If zero_period = 0 Then selljamke = card_Period(i)
                                ' Day d lands in column d + 4 and period p in row p + 3 + syclass
                                ' (one more with zero_period = 1), matching the headers. A later
                                ' card in the same slot overwrites the earlier.
                                oSheet.Cells(selljamke + 3 + syclass, card_day_urut(i) + 4) = card_kelas_gabung(i)
                                ' The bar is held at 80, and the label text follows the card index
                                ' i, not the teacher. An i of 0, 5, 10 or 20 matches none of the
                                ' bands and leaves the label unchanged.
                                ProgressBar1.Value = 80
                                If i > 0 And i < 5 Then Label3.Text = "79 %"
                                If i > 5 And i < 10 Then Label3.Text = "80 %"
                                If i > 10 And i < 20 Then Label3.Text = "82 %"
                                If i > 20 Then Label3.Text = "83 %"
                            End If
                        Next
                        If garisnya = 1 Then
                            ' The border runs from the day caption row, 2 + syclass, down to 4 +
                            ' syclass + maks_period, across columns C to banyak_hari + 3.
                            oRng = oSheet.range(oSheet.Cells(2 + syclass, 3), oSheet.Cells(4 + syclass + maks_period, banyak_hari + 3))
                            beri_garis(oRng)
                        End If
                        oSheet.Range(oSheet.Cells(2 + syclass, 5), oSheet.Cells(2 + syclass, banyak_hari + 3)).Merge()
                        oSheet.Range(oSheet.Cells(2 + syclass, 3), oSheet.Cells(3 + syclass, banyak_hari + 3)).interior.colorindex = 36
                        oSheet.Range(oSheet.Cells(2 + syclass, 3), oSheet.Cells(3 + syclass, 3)).Merge()
                        oSheet.Range(oSheet.Cells(3 + syclass, 4), oSheet.Cells(3 + syclass, 4)).Merge()
                        oSheet.Range(oSheet.Cells(2 + syclass, 3), oSheet.Cells(4 + syclass + maks_period, 4)).HorizontalAlignment = Constants.xlCenter
                        oSheet.Range(oSheet.Cells(2 + syclass, 3), oSheet.Cells(4 + syclass + maks_period, banyak_hari + 4)).HorizontalAlignment = Constants.xlCenter
                        oSheet.Range(oSheet.Cells(2 + syclass, 5), oSheet.Cells(4 + syclass + maks_period, banyak_hari + 4)).Font.Size = 9

                    Next

                    ' Width 12 applies to the whole of column D, which holds the times.
                    oSheet.Range(oSheet.Cells(4, 4), oSheet.Cells(4, 4)).ColumnWidth = 12
                    ' Columns A and B are narrowed to 2, since A1 and B1 hold only the progress
                    ' text.
                    oSheet.Range(oSheet.Cells(1, 1), oSheet.Cells(1, 2)).ColumnWidth = 2
                    oSheet.Cells(1, 1).Value = " "
                    oSheet.Cells(1, 2).Value = " "
                End If
                '14 - Horizontal JadwaldanRuang
                If tanpa_jadwal_perguru2 = 1 Then GoTo labelpengakhiran
                ' Reached only when tanpa_jadwal_perguru2 = 0. When it is 1 the GoTo jumps straight
                ' to the finish, leaving out both this sheet and the final one, and DisplayAlerts is
                ' never set.
                ReDim jadwal_perguru2(5000, 5000)

                ' jadwal_perguru2 has just been sized to 5001 by 5001, about 25 million Object
                ' slots. The sheet itself is filled cell by cell.
                oWB.Worksheets.Add()
                oSheet = oWB.ActiveSheet
                oXL.Visible = True
                oXL.UserControl = True
                oSheet.Name = "teacher SubjectL 2 "

                ' syclass restarts at 0 because this sheet uses its own, taller stride.
                syclass = 0
                For ir = 0 To banyak_guru - 1
                    oSheet.Cells(1, 1).Value = (ir / (banyak_guru - 1)) * 100
                    oSheet.Cells(1, 2).Value = " % "
                    ' Each block here is 2 * maks_period + 10 rows tall, with two rows per period
                    ' (class, then subject), and every row is offset by -15. With 8 periods, the
                    ' first block's title rows are 9 to 11, the day row is 13, the column heads
                    ' are 14, and period 1 uses rows 15 and 16.
                    syclass = (maks_period * 2 + 10) + syclass
                    oSheet.Cells((syclass - 2) - 15, 3).Value = "Teacher Sched  "
                    oSheet.Cells((syclass - 1) - 15, 3).Value = "Code  : " & namashort(ir)
                    oSheet.Cells((syclass) - 15, 3).Value = "Name : " & nama_guru(ir)

                    ' The array copy of the headers sits one row and one column before the sheet
                    ' cells, matching the array-to-sheet offset.
                    jadwal_perguru2(syclass - 18, 2) = "Teacher Sched"
                    jadwal_perguru2(syclass - 17, 2) = "Code  : " & namashort(ir)
                    jadwal_perguru2(syclass - 16, 2) = "Name : " & nama_guru(ir)

                    oSheet.Cells(3 + syclass - 15, 2) = "Num."
                    oSheet.Cells(3 + syclass - 15, 3) = "Time"
                    oSheet.Cells(3 + syclass - 15, 4) = " "
                    oSheet.Cells(3 + syclass - 15 - 1, 5) = "Day"

                    jadwal_perguru2(2 + syclass - 15, 1) = "Mum."
                    jadwal_perguru2(2 + syclass - 15, 2) = "Time"
                    jadwal_perguru2(2 + syclass - 15, 3) = " "
                    jadwal_perguru2(2 + syclass - 15 - 1, 4) = "Day"
                    For i = 0 To banyak_hari - 2
                        oSheet.Cells(3 + syclass - 15, i + 5) = name_day(i + 2)
                    Next

                    For i = 1 To maks_period
                        ' The period number goes in the first row of each pair. The number cell
                        ' and the time cell are then merged down over both rows.
                        If zero_period = 1 Then oSheet.Cells((i * 2) - 1 + 3 + syclass - 15, 2) = (i - 1)
                        If zero_period = 0 Then oSheet.Cells((i * 2) - 1 + 3 + syclass - 15, 2) = i

                        ' Each period number and time cell is merged over its class and subject
                        ' row pair.
                        oSheet.Range(oSheet.Cells((i * 2) - 1 + 3 + syclass - 15, 2), oSheet.Cells((i * 2) - 1 + 4 + syclass - 15, 2)).Merge()
                        oSheet.Range(oSheet.Cells((i * 2) - 1 + 3 + syclass - 15, 2), oSheet.Cells((i * 2) - 1 + 4 + syclass - 15, 2)).VerticalAlignment = Constants.xlCenter
                        If zero_period = 1 Then oSheet.Cells((i * 2) - 1 + 3 + syclass - 15, 3) = periodstart(i - 1) & " - " & periodend(i - 1)
                        If zero_period = 0 Then oSheet.Cells((i * 2) - 1 + 3 + syclass - 15, 3) = periodstart(i - 1) & " - " & periodend(i - 1)

                        oSheet.Range(oSheet.Cells((i * 2) - 1 + 3 + syclass - 15, 3), oSheet.Cells((i * 2) - 1 + 4 + syclass - 15, 3)).Merge()
                        oSheet.Range(oSheet.Cells((i * 2) - 1 + 3 + syclass - 15, 3), oSheet.Cells((i * 2) - 1 + 4 + syclass - 15, 3)).VerticalAlignment = Constants.xlCenter

                        ' Column D labels each pair: " Class " on the first row, where the class
                        ' text goes, and " Subject " on the second.
                        If zero_period = 1 Then oSheet.Cells((i * 2) - 1 + 3 + syclass - 15, 4) = " Class "
                        If zero_period = 0 Then oSheet.Cells((i * 2) - 1 + 3 + syclass - 15, 4) = " Class "

                        If zero_period = 1 Then oSheet.Cells((i * 2) - 1 + 4 + syclass - 15, 4) = " Subject "
                        If zero_period = 0 Then oSheet.Cells((i * 2) - 1 + 4 + syclass - 15, 4) = " Subject "

                        If zero_period = 1 Then jadwal_perguru2((i * 2) - 1 + 2 + syclass - 15, 1) = (i - 1)
                        If zero_period = 0 Then jadwal_perguru2((i * 2) - 1 + 2 + syclass - 15, 1) = (i)

                        If zero_period = 1 Then jadwal_perguru2((i * 2) - 1 + 2 + syclass - 15, 2) = periodstart(i - 1) & " - " & periodend(i - 1)
                        If zero_period = 0 Then jadwal_perguru2((i * 2) - 1 + 2 + syclass - 15, 2) = periodstart(i - 1) & " - " & periodend(i - 1)

                        If zero_period = 1 Then jadwal_perguru2((i * 2) - 1 + 2 + syclass - 15, 3) = " Class "
                        If zero_period = 0 Then jadwal_perguru2((i * 2) - 1 + 2 + syclass - 15, 3) = " Class "
                        If zero_period = 1 Then jadwal_perguru2((i * 2) - 1 + 3 + syclass - 15, 3) = " Subject "
                        If zero_period = 0 Then jadwal_perguru2((i * 2) - 1 + 3 + syclass - 15, 3) = " Subject "
                    Next
                    For i = 0 To banyak_card - 1
                        If card_teacher_team1(i) = nama_guru(ir) Or card_teacher_team2(i) = nama_guru(ir) Or card_teacher_team3(i) = nama_guru(ir) Or card_teacher_team4(i) = nama_guru(ir) Or card_teacher_team5(i) = nama_guru(ir) Then
                            sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                            ' This gives the first of the card's two rows relative to syclass.
                            ' With zero_period = 0, period p uses row 2p - 1 + 3 + syclass - 15.
                            ' With zero_period = 1, the extra 2 moves it down one row pair because
                            ' labels start at 0. The class goes in that row and the short subject
                            ' in the row below.
                            If zero_period = 1 Then selljamke = ((card_Period(i) * 2) - 1) + 2 - 15
                            If zero_period = 0 Then selljamke = ((card_Period(i) * 2) - 1) - 15

                            ' With 8 periods, take the first teacher (syclass 26) and a card on
                            ' day 2, period 3, with zero_period = 0. The class goes to row 19,
                            ' column F, under name_day(3), and the short subject goes to row 20.
                            oSheet.Cells(selljamke + 3 + syclass, card_day_urut(i) + 4) = card_kelas_gabung(i)
                            oSheet.Cells(selljamke + 3 + syclass + 1, card_day_urut(i) + 4) = card_mapel_short(i)
                            ProgressBar1.Value = 84
                            ' The bar stays at 84 and, as on the previous sheet, the label follows
                            ' the card index. An i of 0, 10, 20 or 30 falls in no band.
                            If i > 0 And i < 10 Then Label3.Text = "84 %"
                            If i > 10 And i < 20 Then Label3.Text = "85 %"
                            If i > 20 And i < 30 Then Label3.Text = "86 %"
                            If i > 30 Then Label3.Text = "87 %"
                        End If

                    Next
                    If garisnya = 1 Then
                        ' The border covers 2 * maks_period + 2 rows, from the day caption row
                        ' through the subject row of the last period, across columns B to
                        ' banyak_hari + 3.
                        oRng = oSheet.range(oSheet.Cells(2 + syclass - 15, 2), oSheet.Cells(4 + syclass - 15 + (maks_period * 2 - 1), banyak_hari + 3))
                        beri_garis(oRng)
                    End If

                    oSheet.Range(oSheet.Cells(2 + syclass - 15, 5), oSheet.Cells(2 + syclass - 15, banyak_hari + 3)).Merge()
                    ' The fill covers the day caption row and the column-head row of the block.
                    oSheet.Range(oSheet.Cells(2 + syclass - 15, 2), oSheet.Cells(3 + syclass - 15, banyak_hari + 3)).interior.colorindex = 36
                    oSheet.Range(oSheet.Cells(2 + syclass - 15, 2), oSheet.Cells(3 + syclass - 15, 2)).Merge()
                    oSheet.Range(oSheet.Cells(2 + syclass - 15, 3), oSheet.Cells(3 + syclass - 15, 3)).Merge()
                    oSheet.Range(oSheet.Cells(2 + syclass - 15, 4), oSheet.Cells(3 + syclass - 15, 4)).Merge()
                    oSheet.Range(oSheet.Cells(2 + syclass - 15, 2), oSheet.Cells(4 + syclass + (maks_period * 2 - 1) - 15, 4)).HorizontalAlignment = Constants.xlCenter
                    oSheet.Range(oSheet.Cells(2 + syclass - 15, 3), oSheet.Cells(4 + syclass + (maks_period * 2 - 1) - 15, banyak_hari + 4)).HorizontalAlignment = Constants.xlCenter
                    oSheet.Range(oSheet.Cells(2 + syclass - 15, 5), oSheet.Cells(4 + syclass + (maks_period * 2 - 1) - 15, banyak_hari + 4)).Font.Size = 9
                Next
                ' The range runs from D4 back to C4, which Excel treats as C4:D4, so both columns
                ' C and D get width 12.
                oSheet.Range(oSheet.Cells(4, 4), oSheet.Cells(4, 3)).ColumnWidth = 12
                oSheet.Range(oSheet.Cells(1, 1), oSheet.Cells(1, 1)).ColumnWidth = 2
                oSheet.Cells(1, 1).Value = " "
                oSheet.Cells(1, 2).Value = " "
            End If

            '15 - Horizontal GuruRuang Hor kck
            ' Final sheet: the subject row is 2i + 6 and the teacher row is 2i + 7 for each class.
            ' It is built whenever tanpa_jadwal_perguru2 = 0, including the short-mode path.
            ReDim jadwal_mapel_guru(500, 1000)
            For i = 0 To banyak_kelas - 1
                jadwal_mapel_guru((i * 2) + 6, 0) = kelas(i)
                jadwal_mapel_guru((i * 2) + 6, 1) = "Subect"
                jadwal_mapel_guru((i * 2) + 7, 1) = "Teacher"
            Next
            For i = 0 To banyak_hari - 2
                jadwal_mapel_guru(3, (i * maks_period) + 2) = name_day(i + 2)
                For t = 1 To maks_period
                    If zero_period = 1 Then jadwal_mapel_guru(4, t + (i * maks_period) + 1) = t - 1
                    If zero_period = 0 Then jadwal_mapel_guru(4, t + (i * maks_period) + 1) = t
                    If zero_period = 1 Then jadwal_mapel_guru(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                    If zero_period = 0 Then jadwal_mapel_guru(5, t + (i * maks_period) + 1) = periodstart(t - 1) & " - " & periodend(t - 1)
                Next
            Next

            For b = 0 To banyak_kelas - 1
                For m = 0 To (banyak_hari - 1) * maks_period
                    ' The subject comes from Jadwal_mapel and the teacher from Jadwal_guru. This
                    ' sheet therefore shows short or full teacher text according to lihatguru,
                    ' just as the teacher grid does.
                    jadwal_mapel_guru((b * 2) + 6, m + 2) = Jadwal_mapel(b + 6, m + 2)
                    jadwal_mapel_guru(((b * 2) + 1) + 6, m + 2) = Jadwal_guru(b + 6, m + 2)
                Next
            Next

            oWB.Worksheets.Add()
            oSheet = oWB.ActiveSheet
            oXL.Visible = True
            oXL.UserControl = True
            oSheet.Name = "Teacher Schedule HOR"

            oSheet.Range("A1", "ea499").Value = jadwal_mapel_guru
            If garisnya = 1 Then
                oRng = oSheet.range(oSheet.Cells(4, 1), oSheet.Cells((banyak_kelas * 2) + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1)))
                beri_garis(oRng)
            End If
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells((banyak_kelas * 2) + 6, 1 + (banyak_hari * maks_period) - (maks_period - 1))).Font.Size = 9

            oRng = Nothing

            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(5, 1 + (banyak_hari * maks_period) - (maks_period - 1))).HorizontalAlignment = Constants.xlCenter
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells((banyak_kelas * 2) + 6, 1)).HorizontalAlignment = Constants.xlCenter
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(6, 1 + (banyak_hari * maks_period) - (maks_period - 1))).interior.colorindex = 36
            oSheet.Range(oSheet.Cells(4, 1), oSheet.Cells(5, 2)).Merge()

            For i = 0 To banyak_hari - 2
                oSheet.Range(oSheet.Cells(4, (i * maks_period) + 3), oSheet.Cells(4, (i * maks_period) + 3 + maks_period - 1)).Merge(True)
            Next
            oRng = Nothing

            Label3.Text = "88 %"
            ProgressBar1.Value = 88
            For i = 0 To banyak_kelas - 1
                oSheet.Range(oSheet.Cells((i * 2) + 7, 1), oSheet.Cells((i * 2) + 8, 1)).Merge()
                oSheet.Range(oSheet.Cells((i * 2) + 7, 1), oSheet.Cells((i * 2) + 8, 1)).verticalalignment = Constants.xlCenter

            Next
            If warnai = 1 Then
                For i = 0 To banyak_card - 1
                    sellhari = ((card_day_urut(i) * maks_period) + 1) - maks_period
                    If zero_period = 1 Then selljamke = sellhari + card_Period(i) + 1
                    If zero_period = 0 Then selljamke = sellhari + card_Period(i)

                    kelasnya1 = (card_urut_kelas1(i) * 2) - 1
                    ' Both rows of the slot-1 class pair, the subject row and the teacher row, are
                    ' coloured.
                    oRng = oSheet.range(oSheet.Cells(kelasnya1 + 6, selljamke + 1), oSheet.Cells(kelasnya1 + 7, selljamke + 1))
                    oRng.Interior.Color = card_teacher_color(i)
                Next
            End If

            ' Excel confirmation prompts are off from here on.
            oXL.DisplayAlerts = False

' The final progress values are set here whichever path arrived, so both bars read 100 when Form2
' opens.
labelpengakhiran:
            ProgressBar1.Value = 100
            ProgressBar2.Value = 100
            Label3.Text = "100 %"
            ' Both the normal path and the tanpa_jadwal_perguru2 = 1 shortcut reach this point, so
            ' Form2 appears either way.
            Form2.Show()

            GoTo labelpengakhiranberhasil
        Catch
            ' Any failure ends here. Sheets already written stay in the open workbook, and the
            ' progress bars keep their last value.
            FormError1.Show()
        End Try

' The success path and the Catch both end here. Nothing in this method quits Excel or releases
' oXL, so the instance stays open and visible either way.
labelpengakhiranberhasil:

    End Sub

    ' Beri garis: draws the lines, a continuous border on every cell of the range.
    Private Sub beri_garis(ByVal oRng As Range)
        ' Setting LineStyle on the range's Borders collection applies it to the outer edges and
        ' the inside lines at once. Weight and colour stay at Excel's defaults.
        oRng.Borders.LineStyle = XlLineStyle.xlContinuous
    End Sub


End Class
