' Stand-in for the VB6 Printer of Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.
' The printer is a device that is not here: this plain replacement keeps CurrentX/CurrentY and the
' font settings as the program relies on them (coordinates in twips), measures text with
' System.Drawing in the current font, and on EndDoc writes what was printed to a text file
' PRINTnnn.txt in the working directory (the first number not yet taken), one line per item:
'   PAGE n
'   TEXT x=.. y=.. font="name" size=.. bold=0|1 underline=0|1 text="..."
'   LINE x1=.. y1=.. x2=.. y2=.. width=.. style=.. color=.. box=0|1 fill=0|1
'   PICTURE x=.. y=.. width=.. height=.. pixels=WxH
'   END pages=n
' Strings are quoted with inner quotes doubled. No dialog, no real printer.
Imports System.Drawing
Imports System.Globalization

Namespace Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

    Public Enum DrawStyleConstants
        vbSolid = 0
    End Enum

    Public Enum PrinterObjectConstants
        vbPRPQHigh = -4
    End Enum

    Public Class Printer
        Private ReadOnly _items As New List(Of String)
        Private _page As Integer = 1
        Private _pageUsed As Boolean

        Public Property CurrentX As Single
        Public Property CurrentY As Single
        Public Property FontName As String = "Arial"
        Public Property FontSize As Single = 10
        Public Property FontBold As Boolean
        Public Property FontUnderline As Boolean
        Public Property DrawWidth As Short = 1
        Public Property DrawStyle As Short
        ''' <summary>Only twips (1) are used.</summary>
        Public Property ScaleMode As Short = 1
        Public Property PrintQuality As Short

        ''' <summary>Prints the text at CurrentX/CurrentY, then moves to the start of the next line.</summary>
        Public Sub Print(ParamArray args As Object())
            Dim text As New System.Text.StringBuilder()
            For Each a As Object In If(args, New Object() {})
                If a IsNot Nothing AndAlso Not IsDBNull(a) Then text.Append(CStr(a))
            Next
            Dim s As String = text.ToString()
            Add("TEXT x=" & N(CurrentX) & " y=" & N(CurrentY) & " font=" & Q(FontName) & " size=" & N(FontSize) &
                " bold=" & If(FontBold, 1, 0) & " underline=" & If(FontUnderline, 1, 0) & " text=" & Q(s))
            CurrentX = 0
            CurrentY += TextHeight(s)
        End Sub

        ''' <summary>A line from (x1, y1) to (x2, y2), or with box the rectangle they span (filled with
        ''' fill); afterwards CurrentX/CurrentY are the end point.</summary>
        Public Sub Line(x1 As Single, y1 As Single, x2 As Single, y2 As Single, Optional color As Integer = -1,
                        Optional box As Boolean = False, Optional fill As Boolean = False)
            Add("LINE x1=" & N(x1) & " y1=" & N(y1) & " x2=" & N(x2) & " y2=" & N(y2) & " width=" & DrawWidth &
                " style=" & DrawStyle & " color=" & color & " box=" & If(box, 1, 0) & " fill=" & If(fill, 1, 0))
            CurrentX = x2
            CurrentY = y2
        End Sub

        ''' <summary>Places the picture at (x1, y1), width1 by height1 twips (its own size when omitted).</summary>
        Public Sub PaintPicture(picture As Image, x1 As Single, y1 As Single, Optional width1 As Object = Nothing,
                                Optional height1 As Object = Nothing)
            Dim w As Single = If(width1 Is Nothing, picture.Width * 15.0F, CSng(width1))
            Dim h As Single = If(height1 Is Nothing, picture.Height * 15.0F, CSng(height1))
            Add("PICTURE x=" & N(x1) & " y=" & N(y1) & " width=" & N(w) & " height=" & N(h) &
                " pixels=" & picture.Width & "x" & picture.Height)
        End Sub

        Public Sub NewPage()
            _page += 1
            _pageUsed = False
            CurrentX = 0
            CurrentY = 0
        End Sub

        ''' <summary>Ends the document: what was printed goes to the next free PRINTnnn.txt.</summary>
        Public Sub EndDoc()
            If _items.Count > 0 Then
                _items.Add("END pages=" & _page)
                Dim n As Integer = 1
                While System.IO.File.Exists(FileNameFor(n))
                    n += 1
                End While
                System.IO.File.WriteAllLines(FileNameFor(n), _items, New System.Text.UTF8Encoding(False))
            End If
            _items.Clear()
            _page = 1
            _pageUsed = False
            CurrentX = 0
            CurrentY = 0
        End Sub

        Private Shared Function FileNameFor(n As Integer) As String
            Return System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory(), "PRINT" & n.ToString("000") & ".txt")
        End Function

        ''' <summary>Height in twips of the text (one line per line of text) in the current font.</summary>
        Public Function TextHeight(Str As String) As Single
            Dim lines As Integer = Math.Max(1, If(Str, "").Split(ChrW(10)).Length)
            SyncLock Measure
                Return CurrentFont().GetHeight(Measure) * 20 * lines
            End SyncLock
        End Function

        ''' <summary>A surface to measure on, in points. Its bitmap is kept referenced: Mono's Graphics
        ''' does not hold the image, and a collected bitmap would free the graphics' surface.</summary>
        Private Shared ReadOnly MeasureBitmap As New Bitmap(1, 1)
        Private Shared ReadOnly Measure As Graphics = MakeMeasure()

        Private Shared Function MakeMeasure() As Graphics
            Dim g As Graphics = Graphics.FromImage(MeasureBitmap)
            g.PageUnit = GraphicsUnit.Point
            Return g
        End Function

        Private _font As Font
        Private _fontKey As String

        ''' <summary>The font of FontName, FontSize, FontBold and FontUnderline (made anew when they change).</summary>
        Private Function CurrentFont() As Font
            Dim size As Single = If(FontSize > 0, FontSize, 10.0F)
            Dim key As String = Trim(FontName) & "|" & size & "|" & FontBold & "|" & FontUnderline
            If key <> _fontKey Then
                Dim style As FontStyle = FontStyle.Regular
                If FontBold Then style = style Or FontStyle.Bold
                If FontUnderline Then style = style Or FontStyle.Underline
                If _font IsNot Nothing Then _font.Dispose()
                _font = New Font(Trim(FontName), size, style, GraphicsUnit.Point)
                _fontKey = key
            End If
            Return _font
        End Function

        Private Sub Add(item As String)
            If Not _pageUsed Then
                _items.Add("PAGE " & _page)
                _pageUsed = True
            End If
            _items.Add(item)
        End Sub

        Private Shared Function N(v As Single) As String
            Return v.ToString("0.##", CultureInfo.InvariantCulture)
        End Function

        Private Shared Function Q(s As String) As String
            Return """" & If(s, "").Replace("""", """""").Replace(vbCr, "\r").Replace(vbLf, "\n") & """"
        End Function
    End Class

End Namespace
