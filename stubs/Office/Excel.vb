' Stand-in for Excel (Microsoft.Office.Interop.Excel). Excel is a host program that cannot be had
' here: this plain replacement keeps the workbooks, sheets, cell values and the formats the program
' sets in memory, and hands the file work to NPOI (ExcelFile.vb): SaveAs/Save write a real .xls or
' .xlsx, Workbooks.Open reads one back. Formatting, page setup and pictures are kept as plain
' properties, not drawn. Only the types and members the program uses.
Imports System.Reflection

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private ReadOnly _workbooks As Workbooks
        Private ReadOnly _window As New Window()
        Private _windows As Windows

        Public Sub New()
            _workbooks = New Workbooks(Me)
        End Sub

        ''' <summary>The program calls the Application like a Range: oXL(Range1[, Range2]).</summary>
        Default Public ReadOnly Property Item(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                ' The Application's default member here returns a Range of the active sheet;
                ' Excel's Application object has no such default member.
                Return Range(Cell1, Cell2)
            End Get
        End Property

        ''' <summary>A range of the active sheet.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return ActiveSheet.Range(Cell1, Cell2)
            End Get
        End Property

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        Public ReadOnly Property Windows As Windows
            Get
                If _windows Is Nothing Then _windows = New Windows(Me)
                Return _windows
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return _window
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                ' This is always cell A1 of the first sheet of the last opened workbook; Excel
                ' gives the cell that is actually selected in the active window.
                Return ActiveSheet.Range("A1")
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The file format this stand-in writes at most: Excel 2007 (12.0), .xlsx as well as .xls.</summary>
        Public ReadOnly Property Version As String
            Get
                ' The version is fixed, whereas Excel reports the version that is installed.
                Return "12.0"
            End Get
        End Property

        ''' <summary>
        ''' These are plain stored flags: setting Visible or UserControl shows no window and changes
        ''' nothing else.
        ''' </summary>
        Public Property Visible As Boolean
        Public Property UserControl As Boolean
        Public Property PrintCommunication As Boolean = True

        ''' <summary>Closes every workbook without saving.</summary>
        Public Sub Quit()
            ' The list is emptied at once and nothing is ever asked; Excel prompts about unsaved
            ' workbooks unless alerts are turned off.
            _workbooks.CloseAll()
        End Sub

        Friend ReadOnly Property ActiveSheet As Worksheet
            Get
                Dim wb As Workbook = _workbooks.Active
                If wb Is Nothing Then Throw New InvalidOperationException("Excel: no workbook is open.")
                Return wb.ActiveSheet
            End Get
        End Property
    End Class

    Public Class Workbooks
        Private ReadOnly _app As Application
        Private ReadOnly _list As New List(Of Workbook)
        Private _count As Integer

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Public Function Add() As Workbook
            _count += 1
            Dim wb As New Workbook(_app, "Book" & _count)
            _list.Add(wb)
            Return wb
        End Function

        Public Function Open(Filename As String) As Workbook
            Dim wb As Workbook = ExcelFile.Load(_app, Filename)
            _list.Add(wb)
            Return wb
        End Function

        Friend ReadOnly Property Active As Workbook
            Get
                If _list.Count = 0 Then Return Nothing
                ' The active workbook here is always the one added or opened last; in Excel it
                ' follows whichever workbook was activated.
                Return _list(_list.Count - 1)
            End Get
        End Property

        Friend Sub Remove(wb As Workbook)
            _list.Remove(wb)
        End Sub

        Friend Sub CloseAll()
            _list.Clear()
        End Sub
    End Class

    Public Class Workbook
        Private ReadOnly _app As Application
        Private ReadOnly _sheets As Sheets
        Private _name As String

        ''' <summary>Full path of the file the workbook was opened from or last saved to; Nothing while new.</summary>
        Friend FullName As String

        Public Sub New()
            Me.New(Nothing, "Book1")
        End Sub

        Friend Sub New(app As Application, name As String, Optional withSheet As Boolean = True)
            _app = app
            _name = name
            _sheets = New Sheets(Me)
            If withSheet Then _sheets.AddSheet("Sheet1")
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Friend ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property

        Friend ReadOnly Property ActiveSheet As Worksheet
            Get
                ' This is always the first sheet, so Application.Range and ActiveCell act on sheet
                ' 1; Excel's active sheet follows activation.
                Return _sheets(1)
            End Get
        End Property

        Public Sub SaveAs(Filename As Object, Optional FileFormat As Object = Nothing)
            Dim path As String = ExcelFile.Write(Me, CStr(Filename), FileFormat)
            FullName = path
            _name = ExcelFile.FileNameOnly(path)
        End Sub

        Public Sub Save()
            If FullName Is Nothing Then
                SaveAs(_name)
            Else
                SaveAs(FullName)
            End If
        End Sub

        ''' <summary>Saves first only when told to (SaveChanges True); nothing is ever asked.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            If Not ExcelFile.IsOmitted(SaveChanges) AndAlso CBool(SaveChanges) Then
                If ExcelFile.IsOmitted(Filename) Then Save() Else SaveAs(Filename)
            End If
            If _app IsNot Nothing Then _app.Workbooks.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _book As Workbook
        Friend ReadOnly List As New List(Of Worksheet)

        Friend Sub New(book As Workbook)
            _book = book
        End Sub

        ''' <summary>A sheet by its 1-based number.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                ' Only a number is accepted, so a sheet name fails in CInt; Excel's Sheets also
                ' finds a sheet by its name.
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Friend Function AddSheet(name As String) As Worksheet
            Dim ws As New Worksheet(_book, name)
            List.Add(ws)
            Return ws
        End Function
    End Class

    ''' <summary>One cell: its value and the format properties set on it (by name, e.g. "Font.Size").</summary>
    Friend Class CellData
        Public Value As Object
        Public ReadOnly Props As New Dictionary(Of String, Object)(StringComparer.Ordinal)
    End Class

    Public Class Worksheet
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxCols As Integer = 16384

        Private ReadOnly _book As Workbook
        Friend ReadOnly CellMap As New Dictionary(Of Long, CellData)
        Friend ReadOnly ColumnWidths As New Dictionary(Of Integer, Double)
        Friend ReadOnly RowHeights As New Dictionary(Of Integer, Double)
        ''' <summary>Merged areas as {row1, col1, row2, col2}.</summary>
        Friend ReadOnly MergedAreas As New List(Of Integer())
        Private ReadOnly _pageSetup As PageSetup
        Private ReadOnly _shapes As Shapes
        Private ReadOnly _hyperlinks As Hyperlinks

        Public Sub New()
            Me.New(Nothing, "Sheet1")
        End Sub

        Friend Sub New(book As Workbook, name As String)
            _book = book
            Me.Name = name
            _pageSetup = New PageSetup(Me)
            _shapes = New Shapes(Me)
            _hyperlinks = New Hyperlinks()
        End Sub

        Private _name As String

        Public Property Name As String
            Get
                Return _name
            End Get
            Friend Set(value As String)
                _name = value
            End Set
        End Property

        Public Property DisplayPageBreaks As Boolean

        Friend ReadOnly Property Parent As Workbook
            Get
                Return _book
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a As Integer() = ExcelFile.Area(Me, Cell1)
                If Not ExcelFile.IsOmitted(Cell2) Then
                    Dim b As Integer() = ExcelFile.Area(Me, Cell2)
                    a = {Math.Min(a(0), b(0)), Math.Min(a(1), b(1)), Math.Max(a(2), b(2)), Math.Max(a(3), b(3))}
                End If
                Return New Range(Me, a(0), a(1), a(2), a(3))
            End Get
        End Property

        ''' <summary>All cells of the sheet; Cells(row, column) is one cell.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxCols)
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return _pageSetup
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return _shapes
            End Get
        End Property

        Public ReadOnly Property Hyperlinks As Hyperlinks
            Get
                Return _hyperlinks
            End Get
        End Property

        ''' <summary>Pictures() is the collection, Pictures(i) the i-th picture (1-based).</summary>
        Public Function Pictures(Optional Index As Object = Nothing) As Object
            Dim all As New Pictures(_shapes.List)
            If ExcelFile.IsOmitted(Index) Then Return all
            Return all.Item(Index)
        End Function

        ''' <summary>Saves the whole workbook, as Excel does.</summary>
        Public Sub SaveAs(Filename As String, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing,
                          Optional CreateBackup As Object = Nothing, Optional AddToMru As Object = Nothing,
                          Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing,
                          Optional Local As Object = Nothing)
            Dim book As Workbook = _book
            If book Is Nothing Then
                book = New Workbook(Nothing, "Book1", False)
                book.Worksheets.List.Add(Me)
            End If
            ' Only the file name and format are passed on; Password, CreateBackup,
            ' ReadOnlyRecommended and the other arguments are ignored here, unlike Excel.
            book.SaveAs(Filename, FileFormat)
        End Sub

        Friend Function GetCell(row As Integer, col As Integer, create As Boolean) As CellData
            Dim key As Long = CLng(row) * (MaxCols + 1) + col
            Dim c As CellData = Nothing
            If Not CellMap.TryGetValue(key, c) AndAlso create Then
                c = New CellData()
                CellMap(key) = c
            End If
            Return c
        End Function

        Friend Shared Function RowOf(key As Long) As Integer
            Return CInt(key \ (MaxCols + 1))
        End Function

        Friend Shared Function ColOf(key As Long) As Integer
            Return CInt(key Mod (MaxCols + 1))
        End Function

        ''' <summary>The merged area a cell lies in, or Nothing.</summary>
        Friend Function MergedAreaOf(row As Integer, col As Integer) As Integer()
            For Each m As Integer() In MergedAreas
                If row >= m(0) AndAlso row <= m(2) AndAlso col >= m(1) AndAlso col <= m(3) Then Return m
            Next
            Return Nothing
        End Function

        ''' <summary>Column width in characters (Excel's default 8.43).</summary>
        Friend Function ColumnWidthOf(col As Integer) As Double
            Dim w As Double
            If ColumnWidths.TryGetValue(col, w) Then Return w
            Return 8.43
        End Function

        ''' <summary>Row height in points (Excel's default 15).</summary>
        Friend Function RowHeightOf(row As Integer) As Double
            Dim h As Double
            If RowHeights.TryGetValue(row, h) Then Return h
            Return 15.0
        End Function
    End Class

    ''' <summary>A rectangle of cells of one sheet (rows Row1..Row2, columns Col1..Col2, 1-based).</summary>
    <DefaultMember("Item")>
    Public Class Range
        Private ReadOnly _sheet As Worksheet
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer

        Friend Sub New(sheet As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            _sheet = sheet
            Row1 = r1 : Col1 = c1 : Row2 = r2 : Col2 = c2
        End Sub

        Friend ReadOnly Property Sheet As Worksheet
            Get
                Return _sheet
            End Get
        End Property

        ''' <summary>r() is the range itself, r(i) its i-th cell, r(row, column) the cell at that place in
        ''' the range; setting it sets the value.</summary>
        Public Property Item(Optional RowIndex As Object = Nothing, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Return CellAt(RowIndex, ColumnIndex)
            End Get
            Set(value As Object)
                CellAt(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Public Property _Default(Optional RowIndex As Object = Nothing, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Return Item(RowIndex, ColumnIndex)
            End Get
            Set(value As Object)
                Item(RowIndex, ColumnIndex) = value
            End Set
        End Property

        Private Function CellAt(RowIndex As Object, ColumnIndex As Object) As Range
            Dim noRow As Boolean = ExcelFile.IsOmitted(RowIndex), noCol As Boolean = ExcelFile.IsOmitted(ColumnIndex)
            If noRow AndAlso noCol Then Return Me
            Dim r, c As Integer
            If noCol Then
                ' One index counts the cells left to right, then down.
                Dim width As Integer = Col2 - Col1 + 1
                Dim n As Integer = CInt(RowIndex) - 1
                r = Row1 + n \ width
                c = Col1 + n Mod width
            Else
                r = Row1 + If(noRow, 1, CInt(RowIndex)) - 1
                c = Col1 + ExcelFile.ColumnNumber(ColumnIndex) - 1
            End If
            Return New Range(_sheet, r, c, r, c)
        End Function

        ''' <summary>Range with no arguments is the range itself; with arguments an address relative to it.</summary>
        Public ReadOnly Property Range(Optional Cell1 As Object = Nothing, Optional Cell2 As Object = Nothing) As Range
            Get
                If ExcelFile.IsOmitted(Cell1) Then Return Me
                Dim r As Range = _sheet.Range(Cell1, Cell2)
                Return New Range(_sheet, r.Row1 + Row1 - 1, r.Col1 + Col1 - 1, r.Row2 + Row1 - 1, r.Col2 + Col1 - 1)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return Me
            End Get
        End Property

        Private ReadOnly Property CellCount As Long
            Get
                Return CLng(Row2 - Row1 + 1) * (Col2 - Col1 + 1)
            End Get
        End Property

        ''' <summary>Each cell of the range; a very large range (whole columns or the whole sheet) gives
        ''' only the cells that already hold something.</summary>
        Friend Iterator Function AllCells(create As Boolean) As IEnumerable(Of CellData)
            If CellCount > 100000 Then
                For Each kv As KeyValuePair(Of Long, CellData) In New List(Of KeyValuePair(Of Long, CellData))(_sheet.CellMap)
                    Dim r As Integer = Worksheet.RowOf(kv.Key), c As Integer = Worksheet.ColOf(kv.Key)
                    If r >= Row1 AndAlso r <= Row2 AndAlso c >= Col1 AndAlso c <= Col2 Then Yield kv.Value
                Next
                Return
            End If
            For r As Integer = Row1 To Row2
                For c As Integer = Col1 To Col2
                    Dim cell As CellData = _sheet.GetCell(r, c, create)
                    If cell IsNot Nothing Then Yield cell
                Next
            Next
        End Function

        Friend Function GetProp(name As String) As Object
            ' Only the top-left cell is read, so a range whose cells differ reports that cell's
            ' setting; Excel gives Null for a mixed range.
            Dim cell As CellData = _sheet.GetCell(Row1, Col1, False)
            Dim v As Object = Nothing
            If cell IsNot Nothing AndAlso cell.Props.TryGetValue(name, v) Then Return v
            Return Nothing
        End Function

        Friend Sub SetProp(name As String, value As Object)
            For Each cell As CellData In AllCells(True)
                cell.Props(name) = value
            Next
        End Sub

        ''' <summary>A single cell gives its value; several give a 1-based two-dimensional array. Setting a
        ''' single value fills every cell (in a merged area only its top-left cell holds it); an array
        ''' fills the cells by place.</summary>
        Public Property Value As Object
            Get
                If Row1 = Row2 AndAlso Col1 = Col2 Then
                    Dim cell As CellData = _sheet.GetCell(Row1, Col1, False)
                    Return If(cell Is Nothing, Nothing, cell.Value)
                End If
                Dim arr As Array = Array.CreateInstance(GetType(Object), New Integer() {Row2 - Row1 + 1, Col2 - Col1 + 1}, New Integer() {1, 1})
                For r As Integer = Row1 To Row2
                    For c As Integer = Col1 To Col2
                        Dim cell As CellData = _sheet.GetCell(r, c, False)
                        If cell IsNot Nothing Then arr.SetValue(cell.Value, r - Row1 + 1, c - Col1 + 1)
                    Next
                Next
                Return arr
            End Get
            Set(value As Object)
                Dim arr As Array = TryCast(value, Array)
                If arr IsNot Nothing AndAlso arr.Rank = 2 Then
                    Dim lr As Integer = arr.GetLowerBound(0), lc As Integer = arr.GetLowerBound(1)
                    For r As Integer = 0 To Math.Min(arr.GetLength(0), Row2 - Row1 + 1) - 1
                        For c As Integer = 0 To Math.Min(arr.GetLength(1), Col2 - Col1 + 1) - 1
                            _sheet.GetCell(Row1 + r, Col1 + c, True).Value = arr.GetValue(lr + r, lc + c)
                        Next
                    Next
                    Return
                End If
                ' A leading apostrophe only marks the entry as text; Excel does not keep it in the value.
                If TypeOf value Is String AndAlso CStr(value).StartsWith("'") Then value = CStr(value).Substring(1)
                ' For more than 100000 cells, only cells that already exist are overwritten, so
                ' empty cells stay empty; Excel fills every cell of the range.
                If CellCount > 100000 Then
                    For Each cell As CellData In AllCells(False)
                        cell.Value = value
                    Next
                    Return
                End If
                For r As Integer = Row1 To Row2
                    For c As Integer = Col1 To Col2
                        Dim m As Integer() = _sheet.MergedAreaOf(r, c)
                        If m IsNot Nothing AndAlso (m(0) <> r OrElse m(1) <> c) Then Continue For
                        _sheet.GetCell(r, c, True).Value = value
                    Next
                Next
            End Set
        End Property

        ''' <summary>The shown text of the top-left cell (its value in its number format); setting it sets the value.</summary>
        Public Property Text As Object
            Get
                Return ExcelFile.DisplayText(_sheet.GetCell(Row1, Col1, False))
            End Get
            Set(value As Object)
                Me.Value = value
            End Set
        End Property

        Public Property Caption As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Me.Value = value
            End Set
        End Property

        Public ReadOnly Property Characters As Characters
            Get
                Return New Characters(Me)
            End Get
        End Property

        Public Sub Merge()
            If Row1 = Row2 AndAlso Col1 = Col2 Then Return
            ' Areas the new one overlaps are taken into it, and only the top-left value stays.
            _sheet.MergedAreas.RemoveAll(Function(m) m(0) <= Row2 AndAlso m(2) >= Row1 AndAlso m(1) <= Col2 AndAlso m(3) >= Col1)
            _sheet.MergedAreas.Add(New Integer() {Row1, Col1, Row2, Col2})
            For r As Integer = Row1 To Row2
                For c As Integer = Col1 To Col2
                    If r = Row1 AndAlso c = Col1 Then Continue For
                    Dim cell As CellData = _sheet.GetCell(r, c, False)
                    If cell IsNot Nothing Then cell.Value = Nothing
                Next
            Next
        End Sub

        Public Property HorizontalAlignment As Object
            Get
                Return If(GetProp("HorizontalAlignment"), CObj(XlHAlign.xlHAlignGeneral))
            End Get
            Set(value As Object)
                SetProp("HorizontalAlignment", value)
            End Set
        End Property

        Public Property VerticalAlignment As Object
            Get
                Return If(GetProp("VerticalAlignment"), CObj(-4107))
            End Get
            Set(value As Object)
                SetProp("VerticalAlignment", value)
            End Set
        End Property

        Public Property NumberFormat As Object
            Get
                Return If(GetProp("NumberFormat"), CObj("General"))
            End Get
            Set(value As Object)
                SetProp("NumberFormat", value)
            End Set
        End Property

        ''' <summary>Width in characters of the columns of the range.</summary>
        Public Property ColumnWidth As Object
            Get
                Return _sheet.ColumnWidthOf(Col1)
            End Get
            Set(value As Object)
                ' At most 256 columns get the width here, and at most 65536 rows the height below;
                ' Excel sets every column or row of the range.
                For c As Integer = Col1 To Math.Min(Col2, Col1 + 255)
                    _sheet.ColumnWidths(c) = CDbl(value)
                Next
            End Set
        End Property

        ''' <summary>Height in points of the rows of the range.</summary>
        Public Property RowHeight As Object
            Get
                Return _sheet.RowHeightOf(Row1)
            End Get
            Set(value As Object)
                For r As Integer = Row1 To Math.Min(Row2, Row1 + 65535)
                    _sheet.RowHeights(r) = CDbl(value)
                Next
            End Set
        End Property

        ''' <summary>Distance in points from the left edge of the sheet.</summary>
        Public ReadOnly Property Left As Object
            Get
                Dim x As Double = 0
                For c As Integer = 1 To Col1 - 1
                    x += ExcelFile.ColumnPoints(_sheet.ColumnWidthOf(c))
                Next
                Return x
            End Get
        End Property

        ''' <summary>Distance in points from the top of the sheet.</summary>
        Public ReadOnly Property Top As Object
            Get
                Dim y As Double = 0
                For r As Integer = 1 To Row1 - 1
                    y += _sheet.RowHeightOf(r)
                Next
                Return y
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        ''' <summary>The note of the top-left cell; Nothing until AddComment makes one.</summary>
        Public ReadOnly Property Comment As Comment
            Get
                If GetProp("Comment") Is Nothing Then Return Nothing
                Return New Comment(New Range(_sheet, Row1, Col1, Row1, Col1))
            End Get
        End Property

        ''' <summary>Gives the top-left cell an empty note.</summary>
        Public Function AddComment() As Comment
            Dim cell As New Range(_sheet, Row1, Col1, Row1, Col1)
            ' An existing note is silently reset to empty text, and no text argument is taken;
            ' Excel raises an error when the cell already has a comment.
            cell.SetProp("Comment", "")
            Return New Comment(cell)
        End Function
    End Class

    <DefaultMember("Item")>
    Public Class Borders
        Private ReadOnly _range As Range

        Friend Sub New(range As Range)
            _range = range
        End Sub

        Public ReadOnly Property Item(Index As Integer) As Border
            Get
                Return New Border(_range, Index)
            End Get
        End Property
    End Class

    ''' <summary>One edge of a range: the line style is kept on the cells along that edge.</summary>
    Public Class Border
        Private ReadOnly _range As Range
        Private ReadOnly _index As Integer

        Friend Sub New(range As Range, index As Integer)
            _range = range
            _index = index
        End Sub

        Private Function EdgeCells() As Range
            With _range
                Select Case _index
                    Case XlBordersIndex.xlEdgeLeft : Return New Range(.Sheet, .Row1, .Col1, .Row2, .Col1)
                    Case XlBordersIndex.xlEdgeTop : Return New Range(.Sheet, .Row1, .Col1, .Row1, .Col2)
                    Case XlBordersIndex.xlEdgeBottom : Return New Range(.Sheet, .Row2, .Col1, .Row2, .Col2)
                    ' Every other index, including the diagonals and the inside borders, is
                    ' treated as the right edge; Excel keeps each of those borders apart.
                    Case Else : Return New Range(.Sheet, .Row1, .Col2, .Row2, .Col2)
                End Select
            End With
        End Function

        Public Property LineStyle As Object
            Get
                Return If(EdgeCells().GetProp("Border" & _index), CObj(XlLineStyle.xlLineStyleNone))
            End Get
            Set(value As Object)
                EdgeCells().SetProp("Border" & _index, value)
            End Set
        End Property
    End Class

    Public Class Font
        Private ReadOnly _range As Range

        Friend Sub New(range As Range)
            _range = range
        End Sub

        Public Property Name As Object
            Get
                Return If(_range.GetProp("Font.Name"), CObj("Calibri"))
            End Get
            Set(value As Object)
                _range.SetProp("Font.Name", value)
            End Set
        End Property

        Public Property Size As Object
            Get
                Return If(_range.GetProp("Font.Size"), CObj(11.0))
            End Get
            Set(value As Object)
                _range.SetProp("Font.Size", value)
            End Set
        End Property

        Public Property Bold As Object
            Get
                Return If(_range.GetProp("Font.Bold"), CObj(False))
            End Get
            Set(value As Object)
                _range.SetProp("Font.Bold", value)
            End Set
        End Property

        Public Property Italic As Object
            Get
                Return If(_range.GetProp("Font.Italic"), CObj(False))
            End Get
            Set(value As Object)
                _range.SetProp("Font.Italic", value)
            End Set
        End Property

        Public Property Underline As Object
            Get
                ' An unset underline reads as False; Excel reports xlUnderlineStyleNone.
                Return If(_range.GetProp("Font.Underline"), CObj(False))
            End Get
            Set(value As Object)
                _range.SetProp("Font.Underline", value)
            End Set
        End Property

        Public Property Color As Object
            Get
                ' This gives Nothing until a color is set; Excel always returns a number, with
                ' black as 0.
                Return _range.GetProp("Font.Color")
            End Get
            Set(value As Object)
                _range.SetProp("Font.Color", value)
            End Set
        End Property
    End Class

    Public Class Interior
        Private ReadOnly _range As Range

        Friend Sub New(range As Range)
            _range = range
        End Sub

        Public Property ColorIndex As Object
            Get
                Return If(_range.GetProp("Interior.ColorIndex"), CObj(Constants.xlNone))
            End Get
            Set(value As Object)
                _range.SetProp("Interior.ColorIndex", value)
            End Set
        End Property
    End Class

    ''' <summary>The characters of a range: its text.</summary>
    Public Class Characters
        Private ReadOnly _range As Range

        Friend Sub New(range As Range)
            _range = range
        End Sub

        Public Property Text As Object
            Get
                Return _range.Text
            End Get
            Set(value As Object)
                _range.Value = value
            End Set
        End Property

        Public Property Caption As Object
            Get
                Return _range.Text
            End Get
            Set(value As Object)
                _range.Value = value
            End Set
        End Property
    End Class

    ''' <summary>A cell's note.</summary>
    Public Class Comment
        Private ReadOnly _cell As Range

        Friend Sub New(cell As Range)
            _cell = cell
        End Sub

        ''' <summary>Sets the note's text. A Sub, because Visual Basic lets no Function have a parameter
        ''' of its own name.</summary>
        Public Sub Text(Optional Text As Object = Nothing)
            ' With no argument this returns nothing and does nothing; Excel's Comment.Text returns
            ' the note's text and also takes Start and Overwrite arguments.
            If ExcelFile.IsOmitted(Text) Then Return
            _cell.SetProp("Comment", If(IsDBNull(Text), "", CStr(Text)))
        End Sub
    End Class

    Public Class PageSetup
        Private ReadOnly _sheet As Worksheet

        Friend Sub New(sheet As Worksheet)
            _sheet = sheet
        End Sub

        Public ReadOnly Property Application As Application
            Get
                If _sheet.Parent Is Nothing Then Return Nothing
                Return _sheet.Parent.Application
            End Get
        End Property

        Public Property PaperSize As XlPaperSize = XlPaperSize.xlPaperLetter
        Public Property LeftMargin As Double = 50.4
        Public Property RightMargin As Double = 50.4
        Public Property TopMargin As Double = 54
        Public Property BottomMargin As Double = 54
        Public Property CenterHorizontally As Boolean
        Public Property CenterVertically As Boolean
    End Class

    Public Class Window
        Public Property DisplayGridlines As Boolean = True
    End Class

    Public Class Windows
        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property
    End Class

    ''' <summary>Only used as the declared type of fields.</summary>
    Public Class Ranges
    End Class

    Public Class Hyperlinks
        ''' <summary>Links the anchor's top-left cell to Address (#SubAddress); the cell shows
        ''' TextToDisplay, or the address when none is given.</summary>
        Public Sub Add(Anchor As Object, Address As String, Optional SubAddress As Object = Nothing,
                       Optional ScreenTip As Object = Nothing, Optional TextToDisplay As Object = Nothing)
            ' Nothing is returned, and no Count or Item exists on the collection; Excel's
            ' Hyperlinks.Add returns the new Hyperlink. Anchor must be a Range, or DirectCast
            ' fails.
            Dim a As Range = DirectCast(Anchor, Range)
            Dim cell As New Range(a.Sheet, a.Row1, a.Col1, a.Row1, a.Col1)
            Dim target As String = Address
            If Not ExcelFile.IsOmitted(SubAddress) AndAlso CStr(SubAddress) <> "" Then target &= "#" & CStr(SubAddress)
            cell.SetProp("Hyperlink", target)
            If Not ExcelFile.IsOmitted(ScreenTip) Then cell.SetProp("ScreenTip", ScreenTip)
            cell.Value = If(ExcelFile.IsOmitted(TextToDisplay) OrElse CStr(TextToDisplay) = "", Address, TextToDisplay)
        End Sub
    End Class

    ''' <summary>The pictures placed on a sheet (kept, not drawn).</summary>
    Public Class Shapes
        Private ReadOnly _sheet As Worksheet
        Friend ReadOnly List As New List(Of Picture)

        Friend Sub New(sheet As Worksheet)
            _sheet = sheet
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>Places the picture file at Left/Top (points) with the given size. With
        ''' SaveWithDocument the picture is read now and goes into the saved file.</summary>
        Public Sub AddPicture(Filename As String, LinkToFile As Core.MsoTriState, SaveWithDocument As Core.MsoTriState,
                              Left As Single, Top As Single, Width As Single, Height As Single)
            ' LinkToFile is ignored and no Shape is returned; Excel's AddPicture returns the new
            ' Shape.
            Dim p As New Picture() With {.Name = "Picture " & (List.Count + 1), .FileName = Filename,
                .Left = Left, .Top = Top, .Width = Width, .Height = Height}
            If SaveWithDocument <> Core.MsoTriState.msoFalse Then p.Data = System.IO.File.ReadAllBytes(Filename)
            List.Add(p)
        End Sub
    End Class

    Public Class Pictures
        Implements IEnumerable

        Private ReadOnly _list As List(Of Picture)

        Friend Sub New(list As List(Of Picture))
            _list = list
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Friend Function Item(Index As Object) As Picture
            Return _list(CInt(Index) - 1)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class Picture
        Public Property Name As String
        Friend FileName As String
        Friend Data As Byte()
        Friend Left, Top, Width, Height As Double

        ''' <summary>Puts the picture on the clipboard as an image.</summary>
        Public Sub CopyPicture(Optional Appearance As Object = Nothing, Optional Format As Object = Nothing)
            ' Appearance and Format are ignored, and the picture goes onto the clipboard as it is
            ' stored; Excel honours both arguments.
            Copy()
        End Sub

        Public Sub Copy()
            Dim bytes As Byte() = If(Data, System.IO.File.ReadAllBytes(FileName))
            Using ms As New System.IO.MemoryStream(bytes)
                System.Windows.Forms.Clipboard.SetImage(New System.Drawing.Bitmap(System.Drawing.Image.FromStream(ms)))
            End Using
        End Sub
    End Class

End Namespace
