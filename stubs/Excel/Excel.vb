' Stand-in for Microsoft Excel, the host program that the converter drives through
' CreateObject("Excel.Application"). Excel is not rebuilt: this assembly holds only the members
' that the converter calls, with Excel's enum values. It keeps each sheet's cell values (#N/A
' where a range is larger than the array written to it) and interior colours (Interior.Color,
' read as Excel reads colours, 0xBBGGRR); the other formatting calls are accepted and have no
' effect. It has no window: Excel keeps its workbooks open after the program ends, so when the
' process exits each workbook is saved as BookN.html (Book1 first) in the current folder, one
' table per sheet in tab order.
Namespace Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlCenter = -4108
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
    End Enum

    Public Enum XlBorderWeight
        xlMedium = -4138
    End Enum

    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105
    End Enum

    <ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public Property UserControl As Boolean
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As New Workbooks()
    End Class

    Public Class Workbooks
        ' Every workbook of the process, in the order they were added.
        Private Shared ReadOnly opened As New List(Of Workbook)

        Shared Sub New()
            AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf SaveAll
        End Sub

        ' A new workbook with one sheet, active.
        Public Function Add() As Workbook
            Dim book As New Workbook()
            SyncLock opened
                opened.Add(book)
            End SyncLock
            Return book
        End Function

        Private Shared Sub SaveAll(ByVal sender As Object, ByVal e As EventArgs)
            SyncLock opened
                For i As Integer = 0 To opened.Count - 1
                    IO.File.WriteAllText("Book" & (i + 1) & ".html", opened(i).ToHtml())
                Next
            End SyncLock
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly Tabs As New List(Of Worksheet)
        Friend Added As Integer
        Public ReadOnly Property Worksheets As Sheets
        Public Property ActiveSheet As Object

        Friend Sub New()
            Worksheets = New Sheets(Me)
            Worksheets.Add()
        End Sub

        Friend Function ToHtml() As String
            Dim page As New StringBuilder("<html><body>" & vbLf)
            For Each sheet As Worksheet In Tabs
                sheet.WriteHtml(page)
            Next
            Return page.Append("</body></html>" & vbLf).ToString()
        End Function
    End Class

    Public Class Sheets
        Private ReadOnly book As Workbook

        Friend Sub New(ByVal book As Workbook)
            Me.book = book
        End Sub

        ' A new sheet is placed before the active one and becomes the active sheet.
        Public Function Add() As Worksheet
            book.Added += 1
            Dim sheet As New Worksheet(book, "Sheet" & book.Added)
            Dim place As Integer = book.Tabs.IndexOf(TryCast(book.ActiveSheet, Worksheet))
            book.Tabs.Insert(Math.Max(place, 0), sheet)
            book.ActiveSheet = sheet
            Return sheet
        End Function

        ' A sheet by its name or by its 1-based place in tab order.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then Return book.Tabs.Find(Function(s) String.Equals(s.Name, Index, StringComparison.OrdinalIgnoreCase))
                Return book.Tabs(CInt(Index) - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly book As Workbook
        Private sheetName As String
        Private ReadOnly values As New Dictionary(Of Long, Object)
        Private ReadOnly colours As New Dictionary(Of Long, Long)

        Friend Sub New(ByVal book As Workbook, ByVal name As String)
            Me.book = book
            sheetName = name
        End Sub

        ' Excel refuses a name used by another sheet of the workbook, longer than 31 characters or
        ' holding one of : \ / ? * [ ].
        Public Property Name As String
            Get
                Return sheetName
            End Get
            Set(ByVal value As String)
                If value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 OrElse
                   book.Tabs.Exists(Function(s) s IsNot Me AndAlso String.Equals(s.Name, value, StringComparison.OrdinalIgnoreCase)) Then
                    Throw New COMException("That name is taken or is not a valid sheet name: " & value)
                End If
                sheetName = value
            End Set
        End Property

        ' The rectangle that holds both cells, each an A1-style address or a range.
        Public ReadOnly Property Range(ByVal Cell1 As Object, ByVal Cell2 As Object) As Range
            Get
                Dim a As Range = Corner(Cell1), b As Range = Corner(Cell2)
                Return New Range(Me, Math.Min(a.Row1, b.Row1), Math.Min(a.Column1, b.Column1), Math.Max(a.Row2, b.Row2), Math.Max(a.Column2, b.Column2))
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 1048576, 16384)
            End Get
        End Property

        Private Function Corner(ByVal cell As Object) As Range
            If TypeOf cell Is Range Then Return cell
            Dim address As String = CStr(cell).ToUpperInvariant()
            Dim column As Integer = 0, letters As Integer = 0
            Do While letters < address.Length AndAlso Char.IsLetter(address(letters))
                column = column * 26 + AscW(address(letters)) - AscW("A"c) + 1
                letters += 1
            Loop
            Dim row As Integer = Integer.Parse(address.Substring(letters))
            Return New Range(Me, row, column, row, column)
        End Function

        Private Shared Function Key(ByVal row As Integer, ByVal column As Integer) As Long
            Return CLng(row) * 65536 + column
        End Function

        Friend Function GetValue(ByVal row As Integer, ByVal column As Integer) As Object
            Dim value As Object = Nothing
            values.TryGetValue(Key(row, column), value)
            Return value
        End Function

        Friend Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            If value Is Nothing Then
                values.Remove(Key(row, column))
            Else
                values(Key(row, column)) = value
            End If
        End Sub

        ' A cell with no fill reads as white, 16777215.
        Friend Function GetColour(ByVal row As Integer, ByVal column As Integer) As Long
            Dim colour As Long
            If colours.TryGetValue(Key(row, column), colour) Then Return colour
            Return 16777215
        End Function

        Friend Sub SetColour(ByVal row As Integer, ByVal column As Integer, ByVal colour As Long)
            colours(Key(row, column)) = colour
        End Sub

        Friend Sub WriteHtml(ByVal page As StringBuilder)
            Dim lastRow As Integer = 0, lastColumn As Integer = 0
            For Each used As Long In values.Keys.Concat(colours.Keys)
                lastRow = Math.Max(lastRow, CInt(used \ 65536))
                lastColumn = Math.Max(lastColumn, CInt(used Mod 65536))
            Next
            page.Append("<h2>" & WebUtility.HtmlEncode(sheetName) & "</h2>" & vbLf & "<table border=""1"">" & vbLf)
            For row As Integer = 1 To lastRow
                page.Append("<tr>")
                For column As Integer = 1 To lastColumn
                    Dim colour As Long
                    If colours.TryGetValue(Key(row, column), colour) Then
                        page.AppendFormat("<td style=""background:#{0:X2}{1:X2}{2:X2}"">", colour And 255, (colour >> 8) And 255, (colour >> 16) And 255)
                    Else
                        page.Append("<td>")
                    End If
                    page.Append(WebUtility.HtmlEncode(CStr(GetValue(row, column))) & "</td>")
                Next
                page.Append("</tr>" & vbLf)
            Next
            page.Append("</table>" & vbLf)
        End Sub
    End Class

    Public Class Range
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly Row1, Column1, Row2, Column2 As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
            Me.Sheet = sheet
            Me.Row1 = row1
            Me.Column1 = column1
            Me.Row2 = row2
            Me.Column2 = column2
        End Sub

        ' One cell, counted from this range's first cell.
        Default Public Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Object
            Get
                Dim row As Integer = Row1 + CInt(RowIndex) - 1, column As Integer = Column1 + CInt(ColumnIndex) - 1
                Return New Range(Sheet, row, column, row, column)
            End Get
            Set(ByVal value As Object)
                Item(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        ' Reads the first cell. A 2-D array is written from its lower bounds into the cells, and as
        ' in Excel the cells past the array's edge get #N/A; any other value goes into every cell.
        Public Property Value As Object
            Get
                Return Sheet.GetValue(Row1, Column1)
            End Get
            Set(ByVal value As Object)
                Dim grid As Array = TryCast(value, Array)
                If grid IsNot Nothing AndAlso grid.Rank = 2 Then
                    For r As Integer = 0 To Row2 - Row1
                        For c As Integer = 0 To Column2 - Column1
                            Dim cell As Object = "#N/A"
                            If r < grid.GetLength(0) AndAlso c < grid.GetLength(1) Then cell = grid.GetValue(grid.GetLowerBound(0) + r, grid.GetLowerBound(1) + c)
                            Sheet.SetValue(Row1 + r, Column1 + c, cell)
                        Next
                    Next
                Else
                    For r As Integer = Row1 To Row2
                        For c As Integer = Column1 To Column2
                            Sheet.SetValue(r, c, value)
                        Next
                    Next
                End If
            End Set
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property Font As New Font()
        Public ReadOnly Property Borders As New Borders()
        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
        Public Property ColumnWidth As Object
        Public Property NumberFormat As Object

        Public Function Merge(Optional ByVal Across As Object = Nothing) As Object
            Return Nothing
        End Function

        Public Function BorderAround(Optional ByVal LineStyle As Object = Nothing, Optional ByVal Weight As Object = Nothing,
                                     Optional ByVal ColorIndex As Object = Nothing, Optional ByVal Color As Object = Nothing) As Object
            Return Nothing
        End Function
    End Class

    Public Class Interior
        Private ReadOnly area As Range

        Friend Sub New(ByVal area As Range)
            Me.area = area
        End Sub

        ' A number, or a string such as "&H3C2B1A" that converts to one; reads the first cell.
        Public Property Color As Object
            Get
                Return area.Sheet.GetColour(area.Row1, area.Column1)
            End Get
            Set(ByVal value As Object)
                For r As Integer = area.Row1 To area.Row2
                    For c As Integer = area.Column1 To area.Column2
                        area.Sheet.SetColour(r, c, CLng(value))
                    Next
                Next
            End Set
        End Property

        Public Property ColorIndex As Object
    End Class

    Public Class Font
        Public Property Size As Object
    End Class

    Public Class Borders
        Public Property LineStyle As Object
    End Class

End Namespace
