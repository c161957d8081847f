' Writes the header block of a material purchase order into the Excel sheet held in oXL, one row
' at a time below the row in RowTrn. MTIT picks the layout. "0" gives the full header: company
' name, address, contact line and title, then order details in columns A to G with the Text8
' entries stacked in columns H to J. "1" gives only the company name, title and order number, and
' "2" adds one small blank row after those. Each row is reached by raising the shared RowTrn,
' building cell addresses in Range1 and Range2, merging, styling the first cell and writing its
' text. Row heights come from measuring text with g and XFont, and the same height is taken off
' PAGEREST once per row so the remaining page space stays known to later code.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports ADODB
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; it reads and writes only form-level state (RowTrn,
    ''' Range1, Range2, PAGEREST, XFont, g, oXL, Pic1 and the order fields), so oXL and g must be
    ''' ready before the call.
    ''' </summary>
    Public Sub EngTitle()
        ' The row advances before anything is written, so RowTrn must hold the last used row on
        ' entry; with RowTrn = 4 the company name lands on row 5. Under MTIT "1" or "2" this same
        ' row takes the company name, because Range1 and Range2 are not rebuilt there.
        RowTrn += 1
        Range1 = "A" & CStr(RowTrn)
        Range2 = "J" & CStr(RowTrn)
        ' Any MTIT other than "0", "1" or "2" leaves only the advanced row counter and writes
        ' nothing.
        If MTIT = "0" Then
            ' XFont serves only for measuring with g. The Excel cell font is set separately, so
            ' the size 20 below does not change the measured height, which stays tied to FONTSZ.
            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            ' The company name is written only when its measured width times 15 is at most 10773.
            ' Otherwise no branch runs: the row stays blank and PAGEREST keeps its value, though
            ' RowTrn has already moved on.
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                ' Only the first cell of the merged A:J block is styled and filled, since a merged
                ' area shows the contents and format of its top-left cell.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                ' Row height is the measured height of "W" divided by 19.627; a measured height of
                ' 39.254 gives a row height of 2.0.
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' The same figure comes off PAGEREST, so the running page space matches the
                ' heights actually set; every written row repeats this pairing.
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 18
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 18
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 18
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            End If
            ' The second row holds the address OURADD1 under the same width test, at cell size 12,
            ' and is left blank if the text is too wide.
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            End If
            ' The width test below measures the joined contact text with XFont (標楷體 at FONTSZ),
            ' not with Pic1.Font or the Times New Roman set on the cell.
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", 12) '英文字的 Font
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            ' OURTEL, OURFAX and OUREMAIL are joined with two spaces between each. An empty fax
            ' still leaves both separators, so four spaces stand between telephone and email.
            If g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            End If
            '
            PIQTTLE = "物 料 採 購 單"
            ' The title row spans A:J, bold and underlined at size 17, with the title text
            ' measured in place of "W".
            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            RowTrn += 1

            Range1 = "A" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            ' The title row is 1.5 times the title's measured height; a measured 19.627 gives a
            ' row height and a PAGEREST deduction of 1.5.
            oXL.Range(Range1).RowHeight = g.MeasureString(PIQTTLE, XFont).Height / 19.627 * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - g.MeasureString(PIQTTLE, XFont).Height / 19.627 * 1.5

            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            ' From here on each row has a left part and a part in H:J. Both set the same
            ' RowHeight, but only one block per row subtracts from PAGEREST, so each row is
            ' counted once.
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            ' This row splits into three merged blocks: A:B holds ExpTableStru.MFA in bold, C:G
            ' the MRP number and H:J a label.
            Range2 = "B" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            ' Every detail row measures this same label with the same XFont, so all of them get
            ' one identical height whatever their content.
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = ExpTableStru.MFA
            '
            Range1 = "C" & CStr(RowTrn)
            Range2 = "G" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            ' The MRP number is written with a fixed "MRP NO. " prefix; an empty PINO leaves just
            ' the prefix.
            oXL.Range(Range1).Characters.Text = "MRP NO. " & ExpTableStru.PINO
            '
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            ' The label is written through Value, unlike the other blocks. Below it, Text8(2) to
            ' Text8(11) fill H:J row by row.
            oXL.Range(Range1).Value = "裝船嘜頭:"
            ' This is the only PAGEREST deduction for the three-block row, made after its last
            ' block.
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            '
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' This row has only an H:J part holding Text8(2); columns A to G of it are left
            ' untouched.
            RowTrn += 1
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = Text8(2).Text()
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            '
            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            ' The left part joins PPINO and Text8(0) with 14 spaces between them, so the date's
            ' position shifts with the length of PPINO.
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "G" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = "訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text8(0).Text()
            '
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' RowTrn is not raised before this block, so Text8(3) shares the row with the order
            ' number and date, and this block makes the row's single deduction.
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = Text8(3).Text()
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' Another H:J-only row, for Text8(4).
            RowTrn += 1
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = Text8(4).Text()
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            '
            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            ' The delivery date from Text8(1) and the payment terms in OURPTERM share the left
            ' part, 10 spaces apart.
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "G" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = "交貨日期:  " & Text8(1).Text() & Space(10) & "付款條件:  " & OURPTERM
            '
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' The right part of the same row carries Text8(5) and makes its deduction.
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = Text8(5).Text()
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' An H:J-only row for Text8(6).
            RowTrn += 1
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = Text8(6).Text()
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627

            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            ' The supplier name comes from ExpTableStru.CSTMNAME behind a fixed label; Text8(7)
            ' fills the same row's H:J part.
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "G" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = "供應廠商:  " & ExpTableStru.CSTMNAME
            '
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = Text8(7).Text()
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627

            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "G" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            ' The row after the supplier puts ExpTableStru.MADDA behind nine spaces instead of a
            ' label, with Text8(8) beside it.
            oXL.Range(Range1).Characters.Text = Space(9) & ExpTableStru.MADDA
            '
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = Text8(8).Text()
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' An H:J-only row for Text8(9).
            RowTrn += 1
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = Text8(9).Text()
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            '
            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "G" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            ' Fixed text with empty bracket pairs; nothing in this method fills the brackets.
            ' Text8(10) stands beside it.
            oXL.Range(Range1).Characters.Text = "交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知"
            '
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            oXL.Range(Range1).Characters.Text = Text8(10).Text()
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' A further H:J row that still gets its merge, font and height even though its text is
            ' empty.
            RowTrn += 1
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            ' This spare row has no mark of its own: SHMK8 (Text8(9)) stands two rows up, and SHMK9 and
            ' SHMK10 stand beside the delivery-place rows, as on the printed order.
            oXL.Range(Range1).Characters.Text = ""
            ' The empty row keeps its height, so it is still taken off PAGEREST like any written
            ' row.
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            '
            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "G" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            ' The literal's leading spaces and empty bracket put WAREHOUSE on a second line of the
            ' delivery-place choice.
            oXL.Range(Range1).Characters.Text = "         [    ] " & WAREHOUSE
            '
            Pic1.Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Range1 = "H" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
            ' Text8(11) is the last entry placed. Under MTIT "0", Text8(0) and Text8(1) go into
            ' left-side texts and Text8(2) to Text8(11) into H:J, giving 16 rows in all.
            oXL.Range(Range1).Characters.Text = Text8(11).Text()
            PAGEREST = PAGEREST - g.MeasureString("裝船嘜頭:", XFont).Height / 19.627
        End If
        '
        If MTIT = "1" Or MTIT = "2" Then
            ' The short layout skips the address, contact and detail rows and writes three rows,
            ' or four under "2".
            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            ' Range1 and Range2 still address A and J of the row raised at the top, so the name
            ' goes there with no further increment. The same width rule applies, and a name that
            ' is too wide leaves that row blank.
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 18
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 18
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            ElseIf g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 18
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            End If
            '
            PIQTTLE = "物 料 採 購 單"
            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            ' The title row matches the "0" layout: bold, underlined, size 17, 1.5 times the
            ' title's measured height.
            RowTrn += 1

            Range1 = "A" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = g.MeasureString(PIQTTLE, XFont).Height / 19.627 * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - g.MeasureString(PIQTTLE, XFont).Height / 19.627 * 1.5
            '
            XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
            ' Underline is switched off explicitly here, unlike the "0" rows; the order number
            ' spans the full A:J width.
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            ' This row is 1.5 times the label's measured height, taller than the detail rows of
            ' the "0" layout, and PAGEREST drops by the same amount.
            oXL.Range(Range1).RowHeight = g.MeasureString("訂單號碼:", XFont).Height / 19.627 * 1.5
            oXL.Range(Range1).Value = "訂單號碼:  " & PPINO
            PAGEREST = PAGEREST - g.MeasureString("訂單號碼:", XFont).Height / 19.627 * 1.5

            ' Only "2" adds this extra row; under "1" RowTrn ends on the order-number row.
            If MTIT = "2" Then
                XFont = New System.Drawing.Font("標楷體", FONTSZ) '中文字的 Font
                RowTrn += 1
                Range1 = "A" & CStr(RowTrn)
                Range2 = "J" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 8
                oXL.Range(Range1).Font.Bold = False
                ' The spacer is sized from "W" in XFont rather than from its size-8 cell font, so
                ' it gets the same height as the company-name row.
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height / 19.627
                ' An empty string is written, so the row adds only height and a PAGEREST
                ' deduction, and RowTrn ends on it.
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - g.MeasureString("W", XFont).Height / 19.627
            End If
        End If
    End Sub
End Class
