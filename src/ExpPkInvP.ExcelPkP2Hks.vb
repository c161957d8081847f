' Writes the closing block of a packing list into the Excel sheet `oXL`, one merged row at a time.
' In order it writes the grand-total row, up to ten shipping-mark lines, a per-unit quantity
' summary, the TTPKG figure spelled out in words, and up to forty remark lines. The quantity
' summary is built by padding Rs8 to 18 records and copying them into the Text4x controls. The
' words come from the first row of the table opened by OpenUpLtrFile, which is closed again
' afterwards. Every section shares RowTrn (last sheet row used), PAGEREST (points left on the
' current page), Pag, SignHeight, LINH and PAGEHIGH. Before writing, each section checks PAGEREST.
' If the page is nearly full, it closes the page, calls ExcelTitle to start the next one, and
' writes its rows there.
Imports XlBordersIndex = Microsoft.Office.Interop.Excel.XlBordersIndex

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Expects RowTrn to hold the last row already written and PAGEREST the room left on the
    ''' current page. Every write first advances RowTrn by one, so no earlier row is overwritten.
    ''' The totals TTPKG, TTNW, TTGW, TTMEA and TAMT must already be computed.
    ''' </summary>
    Public Sub ExcelPkP2Hks()
        XFont = New Font("TIMES NEW ROMAN", 10)
        ' The total row and the blank row after it use 2 × LINH. The 3.5 × LINH threshold leaves a
        ' margin so they never end up at the very foot of a page.
        If PAGEREST > LINH * 3.5 Then
            If OptKind2.Checked = True Then
            Else
            End If
            ' Columns A to M are merged so the whole total line sits in one cell whose alignment
            ' covers the full page width.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            If OptKind2.Checked = True Then
                ' Each number is right-aligned in a fixed width by prefixing Space(width −
                ' length). For example, TTPKG 125 formats as "125", so Space(3) gives "   125",
                ' and TTNW 1234.5 becomes "1234.50" with two spaces before it. The widths assume
                ' at most 6 package digits and 9 weight characters; a longer value gives Space a
                ' negative count, which throws.
                oXL.Range(Range1).Value = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(8) & ExpTableStru.MDLR & Format(TAMT, "#,###,##0.00")
            Else
                ' When OptKind2 is not checked, the measurement total in CFT is inserted before
                ' the currency and amount.
                oXL.Range(Range1).Value = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT" & Space(10) & ExpTableStru.MDLR & Format(TAMT, "#,###,##0.00")
            End If
            ' PAGEREST is in the same units as RowHeight, i.e. points. It is reduced by exactly
            ' the height given to each row, so it tracks the room left on the page.
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        Else
            ' Page-close sequence, repeated before every section below. A negative PAGEREST is
            ' clamped to 0 so the closing row is never shorter than LINH.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            With oXL.Range(Range1, Range2)
                .Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            End With
            ' The page-number row is stretched over all remaining room, so the next row starts on
            ' a new printed page. For example, LINH 15 with PAGEREST 8 gives a 23-point row.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & Space(5)
            ' Pag numbers the next page, SignHeight grows by one page height per page started, and
            ' PAGEREST is reset to a full page.
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            ' MTIT is set to "2" before each ExcelTitle call in this method; ExcelTitle then
            ' writes the next page's heading rows and advances RowTrn itself.
            MTIT = "2"
            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            With oXL.Range(Range1, Range2)
                .Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            End With
            ' A 5-point bordered spacer row separates the new page's heading from the content; its
            ' height is taken from PAGEREST like any other row.
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            If OptKind2.Checked = True Then
                ' The same total text is rewritten on the new page, so the totals always appear
                ' exactly once.
                oXL.Range(Range1).Value = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(8) & ExpTableStru.MDLR & Format(TAMT, "#,###,##0.00")
            Else
                oXL.Range(Range1).Value = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT" & Space(8) & ExpTableStru.MDLR & Format(TAMT, "#,###,##0.00")
            End If
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        End If
        ' IJ49 runs from 0 to 9 through the label and the GoTo below, reading the controls Text80
        ' to Text89; blank ones are skipped without using a row.
        Dim IJ49 As Integer
        IJ49 = 0
SRPPK010:
        If Trim(Me.Controls("Text8" & IJ49).Text) <> "" Then
            ' A single shipping-mark row needs only LINH, so the threshold here is 1.5 × LINH
            ' rather than 3.5.
            If PAGEREST > LINH * 1.5 Then
                ' Only Text80 gets the "SHIPPING MARK: " prefix. If Text80 is blank, the following
                ' marks are written with the indent alone and no row carries the prefix.
                If IJ49 = 0 Then
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "SHIPPING MARK: " & Me.Controls("Text8" & IJ49).Text
                Else
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    ' Continuation marks are indented by 33 spaces in column B.
                    oXL.Range(Range1).Value = Space(33) & Me.Controls("Text8" & IJ49).Text
                End If
                PAGEREST = PAGEREST - LINH
            Else
                ' Page-close sequence as above; the mark being handled is then written at the top
                ' of the new page, so none is lost.
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "M" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                With oXL.Range(Range1, Range2)
                    .Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                End With
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & Space(5)
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "M" & RowTrn
                With oXL.Range(Range1, Range2)
                    .Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                End With
                oXL.Range(Range1).RowHeight = 5
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 5
                ' The prefix decision still depends on IJ49, so the first mark keeps its label
                ' even when it lands on a new page.
                If IJ49 = 0 Then
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "SHIPPING MARK: " & Me.Controls("Text8" & IJ49).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Space(33) & Me.Controls("Text8" & IJ49).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        End If
        IJ49 = IJ49 + 1
        ' After IJ49 reaches 10 the loop falls through to the quantity summary.
        If IJ49 <= 9 Then GoTo SRPPK010
        ' Rs8 is padded to 18 records so the summary loop below rewrites all 18 pairs of controls.
        ' Controls left over from a longer earlier list are then cleared rather than kept.
        II1 = Rs8.RecordCount
        Dim intC As Integer
        Do While II1 < 18
            Rs8.AddNew()
            For intC = 0 To Rs8.Fields.Count - 1
                ' Type 202 is ADO's variable-length wide-string type. String fields get "" and
                ' every other field gets 0, so a filler row has UNITQ 0 and is treated as empty
                ' below.
                If Rs8.Fields(intC).Type = 202 Then
                    Rs8.Fields(intC).Value = ""
                Else
                    Rs8.Fields(intC).Value = 0
                End If
            Next intC
            ' Filler rows are numbered after the existing ones and given unit "ZZZZZ", chosen to
            ' sort after real unit names under the UNIT index.
            Rs8.Fields("ITMREC").Value = II1 + 1
            Rs8.Fields("UNIT").Value = "ZZZZZ"
            Rs8.Update()
            II1 = II1 + 1
        Loop
        REC = 0
        ' Requery picks up the added rows, and the UNIT index sets the order in which the loop
        ' visits them.
        Rs8.Requery()
        Rs8.Index = "UNIT"
        Rs8.MoveFirst()
        Do While Rs8.EOF <> True
            If Rs8.Fields("UNITQ").Value > 0 Then
                ' The record at position REC fills Text4{REC} with its quantity and Text4{REC+30}
                ' with its summary fragment. Addition binds tighter than &, so REC 5 gives
                ' "Text435".
                Me.Controls("Text4" & REC).Text = Rs8.Fields("UNITQ").Value
                If OptDes2.Checked = True Then
                    ' Format "########" prints the quantity as a whole number. For example, UNITQ
                    ' 120 with unit CTNS gives "120CTNS,". OptDes2 selects the CUNIT column
                    ' instead of UNIT.
                    Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                Else
                    Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & Rs8.Fields("UNIT").Value & ","
                End If
                REC = REC + 1
            Else
                ' Rows with no positive quantity, including every filler row, get 0 and a single
                ' space, which Trim removes when the summary is joined.
                Me.Controls("Text4" & REC).Text = 0
                Me.Controls("Text4" & REC + 30).Text = Space(1)
                REC = REC + 1
            End If
            Rs8.MoveNext()
        Loop
        ' VOTP1 is built here only to measure the joined length; it is overwritten by the
        ' spelled-out total further down.
        VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        ' When the joined summary passes 100 characters, the entries from Text430 to Text438 stay
        ' on the first line. Those from Text439 to Text447 go to a second line without the "TOTAL:
        ' " prefix.
        If Len(VOTP1) > 100 Then
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
            OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        Else
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            OMK = ""
        End If
        ' Writes a blank row and then the summary on one or two rows, using the same 3.5 × LINH
        ' room rule as the total block.
        If PAGEREST > LINH * 3.5 Then
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "M" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
        Else
            ' Page-close sequence as above, followed by the blank row and the summary rows on the
            ' new page.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            With oXL.Range(Range1, Range2)
                .Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            End With
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & Space(5)
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            With oXL.Range(Range1, Range2)
                .Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            End With
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "M" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '' NEW 14/11/2019
        Dim T2, T1, T3, T4, T6, T7, T8, T9, VN4, VNDL, VN1, VN2, VN3
        ' The fixed layout "DDDDDDDD.CC" always has 11 characters. Positions 1–2 are tens and
        ' units of millions, 3 is hundreds of thousands, 4–5 are thousands, 6 is hundreds, 7–8 are
        ' units 0–99, and 10–11 are cents.
        VNDL = Format(TTPKG, "00000000.00")
        T1 = Mid(VNDL, 1, 2)
        ' Each group becomes a column key "M" plus two digits. For example, TTPKG 1234567.89 gives
        ' "01234567.89" and keys M01, M02, M34, M05, M67 and M89. The "< 10" test converts the
        ' text to a number, so "07" becomes "M07".
        If T1 = "00" Then
            T1 = "M00"
        Else
            If T1 < 10 Then
                T1 = "M0" & Mid(T1, 2, 1)
            Else
                T1 = "M" & T1
            End If
        End If
        ' A single digit is keyed as "M0" plus that digit, so the hundreds digits share the same
        ' columns as the two-digit groups.
        T2 = Mid(VNDL, 3, 1)
        If T2 = "0" Then
            T2 = "M00"
        Else
            T2 = "M0" & T2
        End If
        T3 = Mid(VNDL, 4, 2)
        If T3 = "00" Then
            T3 = "M00"
        Else
            If T3 < 10 Then
                T3 = "M0" & Mid(T3, 2, 1)
            Else
                T3 = "M" & T3
            End If
        End If
        T4 = Mid(VNDL, 6, 1)
        If T4 = "0" Then
            T4 = "M00"
        Else
            T4 = "M0" & T4
        End If
        T6 = Mid(VNDL, 7, 2)
        If T6 = "00" Then
            T6 = "M00"
        Else
            If T6 < 10 Then
                T6 = "M0" & Mid(T6, 2, 1)
            Else
                T6 = "M" & T6
            End If
        End If
        T7 = Mid(VNDL, 10, 2)
        If T7 = "00" Then
            T7 = "M00"
        Else
            If T7 < 10 Then
                T7 = "M0" & Mid(T7, 2, 1)
            Else
                T7 = "M" & T7
            End If
        End If
        ' OpenUpLtrFile must run before these lookups. Only the first record is read, and the
        ' column named by each key gives the text for that group.
        OpenUpLtrFile()
        UpLtrRs.MoveFirst()
        ' A blank cell drops its whole group, scale word included, so zero groups add nothing to
        ' the sentence.
        T8 = Trim(UpLtrRs.Fields(Trim(T1)).Value)
        If T8 <> "" Then
            T8 = " " & Trim(UpLtrRs.Fields(Trim(T1)).Value) & " MILLION"
        Else
            T8 = Space(0)
        End If
        T9 = Trim(UpLtrRs.Fields(Trim(T2)).Value)
        If T9 <> "" Then
            T9 = " " & Trim(UpLtrRs.Fields(Trim(T2)).Value) & " HUNDRED"
        Else
            T9 = Space(0)
        End If
        VN1 = Trim(UpLtrRs.Fields(Trim(T3)).Value)
        If VN1 <> "" Then
            VN1 = " " & Trim(UpLtrRs.Fields(Trim(T3)).Value) & " THOUSAND"
        ElseIf T9 <> "" Then
            VN1 = " THOUSAND"
        Else
            VN1 = Space(0)
        End If
        VN2 = Trim(UpLtrRs.Fields(Trim(T4)).Value)
        If VN2 <> "" Then
            VN2 = " " & Trim(UpLtrRs.Fields(Trim(T4)).Value) & " HUNDRED"
        Else
            VN2 = Space(0)
        End If
        VN3 = Trim(UpLtrRs.Fields(Trim(T6)).Value)
        If VN3 <> "" Then
            VN3 = " " & Trim(UpLtrRs.Fields(Trim(T6)).Value)
        Else
            VN3 = Space(0)
        End If
        VN4 = Trim(UpLtrRs.Fields(Trim(T7)).Value)
        If VN4 <> "" Then
            ' The cents group is joined with " AND " and ends in " CENTS".
            VN4 = " AND " & Trim(UpLtrRs.Fields(Trim(T7)).Value) & " CENTS"
        Else
            VN4 = Space(0)
        End If
        ' The lookup table is closed here, so the lookups above must come before this point.
        UpLtrRs.Close()
        UpLtrConn.Close()
        ' If the sentence passes 78 characters, the first row ends after the hundreds group. The
        ' second row starts with "-   " and carries the units, cents, the text of Text51 and "
        ' ONLY.".
        VOTP1 = "SAY TOTAL: " & T8 & T9 & VN1 & VN2 & VN3 & VN4 & " " & Trim(Text51.Text) & " ONLY."
        If Len(VOTP1) > 78 Then
            FASNME = "SAY TOTAL: " & T8 & T9 & VN1 & VN2
            OMK = "-   " & VN3 & VN4 & " " & Trim(Text51.Text) & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & T8 & T9 & VN1 & VN2 & VN3 & VN4 & " " & Trim(Text51.Text) & " ONLY."
            OMK = ""
        End If
        ' Same row layout and room rule as the summary section, this time for the spelled-out
        ' total.
        If PAGEREST > LINH * 3.5 Then
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "M" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
        Else
            ' Page-close sequence as above, then a blank row and the sentence rows on the new
            ' page.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            With oXL.Range(Range1, Range2)
                .Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            End With
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & Space(5)
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            With oXL.Range(Range1, Range2)
                .Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            End With
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "M" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
        End If
        ' Each non-blank control from Text833 to Text872 is written as its own left-aligned row
        ' across columns A to M, in index order.
        For IJ49 = 33 To 72
            If Trim(Me.Controls("Text8" & IJ49).Text) <> "" Then
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "M" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Me.Controls("Text8" & IJ49).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    ' Page-close sequence as above; the current line is then written as the first
                    ' content row on the new page.
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "M" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    With oXL.Range(Range1, Range2)
                        .Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    End With
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & Space(5)
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Me.Controls("Text8" & IJ49).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next
    End Sub
End Class
