' Part of the Excel stand-in (see Excel.vb): cell addresses, shown text, and the file work, which
' goes to NPOI (.xls through HSSF, .xlsx through XSSF).
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Converts between this module's Workbook and Worksheet objects and .xls or .xlsx files
    ''' through NPOI, and turns cell addresses into 1-based {row1, col1, row2, col2} areas. Load
    ''' copies each sheet's values, number formats, merged areas, column widths, row heights and
    ''' pictures into a new Workbook. Write builds a fresh NPOI workbook from these and reuses one
    ''' cell style per number format across all sheets.
    ''' </summary>
    Friend Module ExcelFile

        ''' <summary>True for an argument the caller left out (Nothing or Missing).</summary>
        Function IsOmitted(o As Object) As Boolean
            Return o Is Nothing OrElse TypeOf o Is System.Reflection.Missing
        End Function

        ''' <summary>The file name of a path without its folder; "\" divides them too, as in a Windows
        ''' path kept as one flat file name.</summary>
        Function FileNameOnly(path As String) As String
            Return path.Substring(path.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
        End Function

        ''' <summary>Column letters ("AB") or a number, as a 1-based column number.</summary>
        Function ColumnNumber(o As Object) As Integer
            If TypeOf o Is String AndAlso Not IsNumeric(o) Then
                Dim n As Integer = 0
                For Each ch As Char In CStr(o).Trim().ToUpperInvariant()
                    n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
                Next
                Return n
            End If
            Return CInt(o)
        End Function

        Function ColumnLetters(col As Integer) As String
            Dim s As String = ""
            While col > 0
                Dim m As Integer = (col - 1) Mod 26
                s = ChrW(AscW("A"c) + m) & s
                col = (col - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>The area {row1, col1, row2, col2} of an address such as "A1", "$B$2", "A1:F3", "C:C",
        ''' "3:5", or of a Range.</summary>
        Function Area(sheet As Worksheet, cell As Object) As Integer()
            Dim rg As Range = TryCast(cell, Range)
            If rg IsNot Nothing Then Return New Integer() {rg.Row1, rg.Col1, rg.Row2, rg.Col2}
            Dim text As String = CStr(cell).Replace("$", "").Trim()
            Dim parts As String() = text.Split(":"c)
            If parts.Length > 2 Then Throw New ArgumentException("Excel: bad range address " & text)
            Dim a As Integer() = OnePart(parts(0), text)
            Dim b As Integer() = If(parts.Length = 2, OnePart(parts(1), text), a)
            Return New Integer() {Math.Min(a(0), b(0)), Math.Min(a(1), b(1)), Math.Max(a(2), b(2)), Math.Max(a(3), b(3))}
        End Function

        Private Function OnePart(p As String, whole As String) As Integer()
            p = p.Trim().ToUpperInvariant()
            Dim i As Integer = 0
            While i < p.Length AndAlso p(i) >= "A"c AndAlso p(i) <= "Z"c
                i += 1
            End While
            Dim letters As String = p.Substring(0, i), digits As String = p.Substring(i)
            Dim row As Integer = 0
            If digits <> "" AndAlso Not Integer.TryParse(digits, row) Then row = -1
            If (letters = "" AndAlso digits = "") OrElse row < 0 OrElse (digits <> "" AndAlso row = 0) OrElse letters.Length > 3 Then
                Throw New ArgumentException("Excel: bad range address " & whole)
            End If
            If letters = "" Then Return New Integer() {row, 1, row, Worksheet.MaxCols}
            Dim col As Integer = ColumnNumber(letters)
            If digits = "" Then Return New Integer() {1, col, Worksheet.MaxRows, col}
            Return New Integer() {row, col, row, col}
        End Function

        ''' <summary>Points taken by a column of the given width in characters (7 pixels a character and
        ''' 5 of padding, as Excel's default font).</summary>
        Function ColumnPoints(width As Double) As Double
            If width <= 0 Then Return 0
            Return Math.Truncate(width * 7 + 5) * 0.75
        End Function

        ''' <summary>A cell's value as shown: formatted with its number format where it has one.</summary>
        Function DisplayText(cell As CellData) As String
            If cell Is Nothing OrElse cell.Value Is Nothing OrElse IsDBNull(cell.Value) Then Return ""
            Dim fmt As Object = Nothing
            cell.Props.TryGetValue("NumberFormat", fmt)
            Dim f As String = If(fmt Is Nothing, "", CStr(fmt))
            Dim v As Object = cell.Value
            If f <> "" AndAlso f <> "General" AndAlso f <> "@" AndAlso (TypeOf v Is Date OrElse (Not TypeOf v Is String AndAlso IsNumeric(v))) Then
                ' Excel writes months "m"/"mm" where Visual Basic's Format on a date wants "M".
                If TypeOf v Is Date AndAlso f.IndexOf("h"c) < 0 Then f = f.Replace("m"c, "M"c)
                Try
                    ' Unlike Excel's Range.Text, this stub never shows "####" for a column too
                    ' narrow for its value. It renders Excel format codes through Visual Basic's
                    ' Format, so a code that Visual Basic reads differently can show different
                    ' text. With General or no format, the value's plain CStr is returned.
                    Return Format(v, f)
                Catch ex As ArgumentException
                End Try
            End If
            Return CStr(v)
        End Function

        ' ------------------------------------------------------------------ reading

        ''' <summary>Reads an .xls or .xlsx file: every sheet with its cell values, merged areas, column
        ''' widths, row heights and pictures.</summary>
        Function Load(app As Application, fileName As String) As Workbook
            Dim book As New Workbook(app, FileNameOnly(fileName), False)
            book.FullName = fileName
            Using fs As New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim wb As IWorkbook = WorkbookFactory.Create(fs)
                For i As Integer = 0 To wb.NumberOfSheets - 1
                    Dim src As ISheet = wb.GetSheetAt(i)
                    Dim ws As Worksheet = book.Worksheets.AddSheet(src.SheetName)
                    Dim maxCol As Integer = 0
                    Dim rows As IEnumerator = src.GetRowEnumerator()
                    While rows.MoveNext()
                        Dim row As IRow = DirectCast(rows.Current, IRow)
                        If row.IsFormatted OrElse row.Height <> src.DefaultRowHeight Then
                            ws.RowHeights(row.RowNum + 1) = row.HeightInPoints
                        End If
                        For Each c As ICell In row.Cells
                            maxCol = Math.Max(maxCol, c.ColumnIndex + 1)
                            Dim v As Object = CellValue(c, c.CellType)
                            If v Is Nothing Then Continue For
                            Dim cd As CellData = ws.GetCell(row.RowNum + 1, c.ColumnIndex + 1, True)
                            cd.Value = v
                            ' Only values and number formats are taken from cells. Fonts, fills,
                            ' borders and alignment are not read, unlike Excel, which keeps them
                            ' when it opens a file.
                            Dim fmt As String = c.CellStyle.GetDataFormatString()
                            If fmt IsNot Nothing AndAlso fmt <> "General" Then cd.Props("NumberFormat") = fmt
                        Next
                    End While
                    For col As Integer = 0 To maxCol - 1
                        If src.GetColumnWidth(col) <> src.DefaultColumnWidth * 256 Then
                            ' The file keeps the width with the cell padding (5 pixels of 7 a character).
                            ws.ColumnWidths(col + 1) = Math.Max(0, Math.Round((src.GetColumnWidth(col) / 256.0 * 7 - 5) / 7, 2))
                        End If
                    Next
                    For m As Integer = 0 To src.NumMergedRegions - 1
                        Dim a As CellRangeAddress = src.GetMergedRegion(m)
                        ws.MergedAreas.Add(New Integer() {a.FirstRow + 1, a.FirstColumn + 1, a.LastRow + 1, a.LastColumn + 1})
                    Next
                    ReadPictures(src, ws)
                Next
            End Using
            Return book
        End Function

        Private Function CellValue(c As ICell, type As CellType) As Object
            Select Case type
                Case CellType.String
                    Return c.StringCellValue
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(c) Then Return c.DateCellValue
                    Return c.NumericCellValue
                Case CellType.Boolean
                    Return c.BooleanCellValue
                Case CellType.Formula
                    ' A formula cell gives only its cached result, so a workbook opened here has
                    ' no formulas, unlike Excel's Workbooks.Open, which keeps them.
                    Return CellValue(c, c.CachedFormulaResultType)
                Case Else
                    Return Nothing
            End Select
        End Function

        Private Sub ReadPictures(src As ISheet, ws As Worksheet)
            Dim hssf As NPOI.HSSF.UserModel.HSSFPatriarch = TryCast(src.DrawingPatriarch, NPOI.HSSF.UserModel.HSSFPatriarch)
            If hssf IsNot Nothing Then
                For Each sh As NPOI.HSSF.UserModel.HSSFShape In hssf.Children
                    Dim p As NPOI.HSSF.UserModel.HSSFPicture = TryCast(sh, NPOI.HSSF.UserModel.HSSFPicture)
                    If p IsNot Nothing AndAlso p.PictureData IsNot Nothing Then
                        ws.Shapes.List.Add(New Picture() With {.Name = If(p.ShapeName, "Picture " & (ws.Shapes.List.Count + 1)), .Data = p.PictureData.Data})
                    End If
                Next
            End If
            Dim xssf As NPOI.XSSF.UserModel.XSSFDrawing = TryCast(src.DrawingPatriarch, NPOI.XSSF.UserModel.XSSFDrawing)
            If xssf IsNot Nothing Then
                For Each sh As NPOI.XSSF.UserModel.XSSFShape In xssf.GetShapes()
                    Dim p As NPOI.XSSF.UserModel.XSSFPicture = TryCast(sh, NPOI.XSSF.UserModel.XSSFPicture)
                    If p IsNot Nothing AndAlso p.PictureData IsNot Nothing Then
                        ws.Shapes.List.Add(New Picture() With {.Name = If(p.Name, "Picture " & (ws.Shapes.List.Count + 1)), .Data = p.PictureData.Data})
                    End If
                Next
            End If
        End Sub

        ' ------------------------------------------------------------------ writing

        ''' <summary>Writes the workbook to fileName and returns the path written: .xls (or FileFormat 56)
        ''' as Excel 97-2003, anything else as .xlsx (".xlsx" is added to a name without either).</summary>
        Function Write(book As Workbook, fileName As String, fileFormat As Object) As String
            Dim ext As String = System.IO.Path.GetExtension(fileName).ToLowerInvariant()
            Dim asXls As Boolean
            If Not IsOmitted(fileFormat) Then
                ' 56 is Excel 97-2003 (xlExcel8), -4143 the older normal workbook.
                asXls = CInt(fileFormat) = 56 OrElse CInt(fileFormat) = -4143
                If ext <> ".xls" AndAlso ext <> ".xlsx" Then fileName &= If(asXls, ".xls", ".xlsx")
            ElseIf ext = ".xls" Then
                asXls = True
            ElseIf ext <> ".xlsx" Then
                fileName &= ".xlsx"
            End If
            Dim wb As IWorkbook
            If asXls Then wb = New NPOI.HSSF.UserModel.HSSFWorkbook() Else wb = New NPOI.XSSF.UserModel.XSSFWorkbook()
            Dim styles As New Dictionary(Of String, ICellStyle)
            For Each ws As Worksheet In book.Worksheets.List
                WriteSheet(wb, ws, styles)
            Next
            Using fs As New System.IO.FileStream(fileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                wb.Write(fs)
            End Using
            Return fileName
        End Function

        Private Sub WriteSheet(wb As IWorkbook, ws As Worksheet, styles As Dictionary(Of String, ICellStyle))
            Dim dst As ISheet = wb.CreateSheet(ws.Name)
            Dim helper As ICreationHelper = wb.GetCreationHelper()
            Dim drawing As IDrawing = Nothing
            Dim maxRows As Integer = If(TypeOf wb Is NPOI.HSSF.UserModel.HSSFWorkbook, 65536, Worksheet.MaxRows)
            Dim maxCols As Integer = If(TypeOf wb Is NPOI.HSSF.UserModel.HSSFWorkbook, 256, Worksheet.MaxCols)
            For Each kv As KeyValuePair(Of Long, CellData) In ws.CellMap
                Dim r As Integer = Worksheet.RowOf(kv.Key) - 1, c As Integer = Worksheet.ColOf(kv.Key) - 1
                If r >= maxRows OrElse c >= maxCols Then Continue For
                Dim cd As CellData = kv.Value
                Dim link As Object = Nothing, note As Object = Nothing
                cd.Props.TryGetValue("Hyperlink", link)
                cd.Props.TryGetValue("Comment", note)
                ' Of a cell's properties only NumberFormat, Hyperlink and Comment are written, so
                ' any other formatting of the cell is not saved, unlike Excel's SaveAs.
                If (cd.Value Is Nothing OrElse IsDBNull(cd.Value)) AndAlso link Is Nothing AndAlso note Is Nothing Then Continue For
                Dim row As IRow = If(dst.GetRow(r), dst.CreateRow(r))
                Dim cell As ICell = row.CreateCell(c)
                Dim fmt As Object = Nothing
                cd.Props.TryGetValue("NumberFormat", fmt)
                Dim v As Object = cd.Value
                If TypeOf v Is Date Then
                    cell.SetCellValue(CDate(v))
                    cell.CellStyle = StyleFor(wb, styles, If(fmt Is Nothing OrElse CStr(fmt) = "General", "yyyy/mm/dd", CStr(fmt)))
                ElseIf TypeOf v Is Boolean Then
                    cell.SetCellValue(CBool(v))
                ElseIf v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Char AndAlso IsNumeric(v) Then
                    cell.SetCellValue(CDbl(v))
                    If fmt IsNot Nothing AndAlso CStr(fmt) <> "General" Then cell.CellStyle = StyleFor(wb, styles, CStr(fmt))
                ElseIf v IsNot Nothing AndAlso Not IsDBNull(v) Then
                    Dim s As String = CStr(v)
                    If s.Length > 32767 Then s = s.Substring(0, 32767)
                    cell.SetCellValue(s)
                End If
                If link IsNot Nothing Then
                    ' Every link is written as a URL hyperlink, whereas Excel also keeps links to
                    ' places inside the workbook.
                    Dim h As IHyperlink = helper.CreateHyperlink(HyperlinkType.Url)
                    h.Address = CStr(link)
                    cell.Hyperlink = h
                End If
                If note IsNot Nothing Then
                    If drawing Is Nothing Then drawing = dst.CreateDrawingPatriarch()
                    Dim anchor As IClientAnchor = helper.CreateClientAnchor()
                    anchor.Col1 = c + 1 : anchor.Row1 = r : anchor.Col2 = c + 4 : anchor.Row2 = r + 4
                    Dim cm As IComment = drawing.CreateCellComment(anchor)
                    cm.String = helper.CreateRichTextString(CStr(note))
                    cell.CellComment = cm
                End If
            Next
            For Each kv As KeyValuePair(Of Integer, Double) In ws.ColumnWidths
                If kv.Key <= maxCols Then dst.SetColumnWidth(kv.Key - 1, CInt(Math.Min(255, (Math.Max(0, kv.Value) * 7 + 5) / 7) * 256))
            Next
            For Each kv As KeyValuePair(Of Integer, Double) In ws.RowHeights
                If kv.Key > maxRows Then Continue For
                Dim row As IRow = If(dst.GetRow(kv.Key - 1), dst.CreateRow(kv.Key - 1))
                row.HeightInPoints = CSng(Math.Min(409, Math.Max(0, kv.Value)))
            Next
            For Each m As Integer() In ws.MergedAreas
                If m(2) <= maxRows AndAlso m(3) <= maxCols Then dst.AddMergedRegion(New CellRangeAddress(m(0) - 1, m(2) - 1, m(1) - 1, m(3) - 1))
            Next
            For Each p As Picture In ws.Shapes.List
                If p.Data Is Nothing Then Continue For
                Dim type As PictureType = PictureTypeOf(p.Data)
                ' Pictures whose first bytes match none of the four recognized formats are left
                ' out of the file, whereas Excel also saves other picture formats such as EMF.
                If type = PictureType.None Then Continue For
                If drawing Is Nothing Then drawing = dst.CreateDrawingPatriarch()
                Dim idx As Integer = wb.AddPicture(p.Data, type)
                Dim anchor As IClientAnchor = helper.CreateClientAnchor()
                anchor.Col1 = ColumnAt(ws, p.Left) - 1 : anchor.Row1 = RowAt(ws, p.Top) - 1
                anchor.Col2 = ColumnAt(ws, p.Left + p.Width) : anchor.Row2 = RowAt(ws, p.Top + p.Height)
                drawing.CreatePicture(anchor, idx)
            Next
        End Sub

        Private Function StyleFor(wb As IWorkbook, styles As Dictionary(Of String, ICellStyle), fmt As String) As ICellStyle
            Dim st As ICellStyle = Nothing
            If Not styles.TryGetValue(fmt, st) Then
                st = wb.CreateCellStyle()
                st.DataFormat = wb.CreateDataFormat().GetFormat(fmt)
                styles(fmt) = st
            End If
            Return st
        End Function

        ''' <summary>The picture format from the file's first bytes.</summary>
        Private Function PictureTypeOf(d As Byte()) As PictureType
            If d.Length > 4 AndAlso d(0) = &H89 AndAlso d(1) = &H50 AndAlso d(2) = &H4E AndAlso d(3) = &H47 Then Return PictureType.PNG
            If d.Length > 3 AndAlso d(0) = &HFF AndAlso d(1) = &HD8 Then Return PictureType.JPEG
            If d.Length > 2 AndAlso d(0) = &H42 AndAlso d(1) = &H4D Then Return PictureType.DIB
            If d.Length > 3 AndAlso d(0) = &H47 AndAlso d(1) = &H49 AndAlso d(2) = &H46 Then Return PictureType.GIF
            Return PictureType.None
        End Function

        ''' <summary>The 1-based column at a distance in points from the sheet's left edge.</summary>
        Private Function ColumnAt(ws As Worksheet, points As Double) As Integer
            Dim c As Integer = 1, x As Double = 0
            While c < 16384
                x += ColumnPoints(ws.ColumnWidthOf(c))
                If x > points Then Exit While
                c += 1
            End While
            Return c
        End Function

        ''' <summary>The 1-based row at a distance in points from the sheet's top.</summary>
        Private Function RowAt(ws As Worksheet, points As Double) As Integer
            Dim r As Integer = 1, y As Double = 0
            While r < 1048576
                y += ws.RowHeightOf(r)
                If y > points Then Exit While
                r += 1
            End While
            Return r
        End Function

    End Module

End Namespace
