' Writes the closing block of a packing document into the Excel sheet oXL, one row at a time. Each
' row advances RowTrn and subtracts its height from PAGEREST. The block is written in this order:
' a totals row with packages, net and gross weight, optional measurement and amount; up to ten
' shipping-mark lines; a per-unit quantity summary built from Rs8 through the Text4n controls; a
' "SAY TOTAL" line that spells out TTPKG using words read from UpLtrRs; and the remark lines
' Text833 to Text872. Before each block the remaining height is compared with a multiple of LINH.
' When there is not enough room, the code fills the rest of the page with a numbered footer row,
' resets PAGEREST to PAGEHIGH and calls ExcelTitle with MTIT "2" before writing. The method shares
' RowTrn, PAGEREST, Pag, SignHeight, Range1, Range2, FASNME, OMK and VOTP1 with the rest of the
' class, so it must run after the item rows, with RowTrn on the last written row and the TT totals
' and TAMT already accumulated.
Partial Public Class ExpPkinvPB
    Inherits Form

    ''' <summary>
    ''' Expects oXL to be a live sheet, Rs8 to be open and updatable, and the Text51, Text52, Text8n
    ''' and option controls to be filled. Every block below follows the same pattern: check the room
    ''' left, break the page if needed, then write merged rows and charge their heights to PAGEREST.
    ''' </summary>
    Public Sub ExcelPkP2Hks()
        XFont = New Font("TIMES NEW ROMAN", 10)
        ' The totals row plus the blank row after it need more than 3.5 line heights. For example,
        ' with LINH 15 PAGEREST must exceed 52.5; otherwise the Else branch breaks the page first
        ' and writes the same rows on the new page.
        If PAGEREST > LINH * 3.5 Then
            If OptKind2.Checked = True Then

            Else

            End If
            ' Columns A to M are merged into one cell, so the totals line, which is laid out
            ' entirely with spaces, spans the full width of the sheet.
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
                ' Numbers are right-aligned in fixed widths by padding them with spaces. TTPKG 125
                ' formats to "125", so 6 - 3 = 3 spaces precede it. A weight of 12.5 formats to
                ' "12.50" and gets 9 - 5 = 4 spaces. Text51 is padded to 15 characters, and Space
                ' raises an error on a negative count, so Text51 must stay within 15 characters.
                ' This variant has no measurement column.
                oXL.Range(Range1).Value = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(8) & MDLR & Format(TAMT, "#,###,##0.00")
            Else
                ' Same layout, with the TTMEA measurement total in CFT inserted between the gross
                ' weight and the MDLR amount. TTMEA must fit in 9 formatted characters for the
                ' same reason as the other padded fields.
                oXL.Range(Range1).Value = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT" & Space(10) & MDLR & Format(TAMT, "#,###,##0.00")
            End If
            ' Every written row is charged against PAGEREST, so the next fit check sees the height
            ' actually left on the page.
            PAGEREST = PAGEREST - LINH

            ' A blank row of height LINH separates the totals from the shipping marks.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

        Else
            ' Rows written earlier can overrun the page and drive PAGEREST negative. Clamping it
            ' to 0 keeps the footer row below at least LINH high.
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
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            ' Stretching the footer row to LINH plus the leftover height fills the current page,
            ' so the next rows start on a new printed page. For example, LINH 15 and PAGEREST 40
            ' give a 55-high footer.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            ' After the page number is printed, Pag already numbers the next page, and SignHeight
            ' grows by one full PAGEHIGH for each break.
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            ' MTIT is set before ExcelTitle so the heading is repeated in its "2" mode. The rows
            ' below continue from RowTrn as it stands when ExcelTitle returns.
            MTIT = "2"
            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn

            ' A 5-high separator row under the repeated heading, also charged to PAGEREST.
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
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
            ' The totals row is repeated on the new page with the same padding rules as the branch
            ' above.
            If OptKind2.Checked = True Then
                oXL.Range(Range1).Value = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(8) & MDLR & Format(TAMT, "#,###,##0.00")
            Else
                oXL.Range(Range1).Value = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT" & Space(8) & MDLR & Format(TAMT, "#,###,##0.00")
            End If
            PAGEREST = PAGEREST - LINH

            ' Blank row of height LINH after the totals, matching the non-break branch, so the
            ' shipping marks start at the same offset either way.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        End If


        ' Text80 to Text89 hold the shipping-mark lines, and blank ones are skipped. Trim(Str(I))
        ' drops the leading space that Str adds to non-negative numbers: Str(5) is " 5", which
        ' becomes "Text85".
        For I As Integer = 0 To 9
            If Trim(Controls("Text8" & Trim(Str(I))).Text) <> "" Then
                ' A single mark line only needs more than 1.5 line heights left; otherwise a page
                ' break is written before it.
                If PAGEREST > LINH * 1.5 Then
                    ' Only Text80 carries the "SHIPPING MARK: " label, and later lines are
                    ' indented by 33 spaces. If Text80 is blank, the remaining lines still appear
                    ' indented but with no label above them.
                    If I = 0 Then
                        RowTrn = RowTrn + 1
                        ' Shipping-mark rows merge B to M, leaving column A empty.
                        Range1 = "B" & RowTrn
                        Range2 = "M" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = "SHIPPING MARK: " & Controls("Text8" & Trim(Str(I))).Text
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
                        oXL.Range(Range1).Value = Space(33) & Controls("Text8" & Trim(Str(I))).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                Else
                    ' Same page-break sequence as for the totals: clamp, stretched footer, new
                    ' page number, heading, 5-high separator. The mark line that did not fit is
                    ' then written at the top of the new page.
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
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
                    If I = 0 Then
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
                        oXL.Range(Range1).Value = "SHIPPING MARK: " & Controls("Text8" & Trim(Str(I))).Text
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
                        oXL.Range(Range1).Value = Space(33) & Controls("Text8" & Trim(Str(I))).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            End If
        Next I
        ' Rs8 is padded with blank records until it holds at least 18, so the walk below always
        ' sets Text40 to Text417 and Text430 to Text447. A recordset that already has 18 or more
        ' records is left unchanged.
        II1 = Rs8.RecordCount
        Do Until II1 >= 18
            Rs8.AddNew()
            For J As Integer = 0 To Rs8.Fields.Count - 1
                ' Fields of type code 202 get an empty string and all others get 0, so no field of
                ' a padding row stays unset when Update runs.
                If Rs8.Fields(J).Type = 202 Then
                    Rs8.Fields(J).Value = ""
                Else
                    Rs8.Fields(J).Value = 0
                End If
            Next
            ' Padding rows continue the ITMREC numbering after the existing count. With 5 real
            ' records, for example, the new rows are numbered 6 to 18. Each padding row gets the
            ' UNIT value "ZZZZZ".
            Rs8.Fields("ITMREC").Value = II1 + 1
            Rs8.Fields("UNIT").Value = "ZZZZZ"
            Rs8.Update()
            II1 = II1 + 1
        Loop
        REC = 0
        ' Requery brings the appended rows into the recordset before the UNIT index is applied and
        ' the cursor is rewound to the first record.
        Rs8.Requery()
        Rs8.Index = "UNIT"
        Rs8.MoveFirst()
        ' REC advances once per record whatever the quantity, so the nth record visited fills
        ' Text4n and Text4(n+30). In "Text4" & REC + 30 the addition happens before the
        ' concatenation, because + binds tighter than &, so REC 2 gives "Text432".
        Do Until Rs8.EOF
            If Rs8.Fields("UNITQ").Value > 0 Then
                Controls("Text4" & REC).Text = Rs8.Fields("UNITQ").Value
                ' OptDes2 chooses the CUNIT field instead of UNIT as the unit label. The quantity
                ' is formatted without decimals and followed by a comma, so 120 with unit SETS
                ' becomes "120SETS,".
                If OptDes2.Checked = True Then
                    Controls("Text4" & REC + 30).Text = Format(CDbl(Controls("Text4" & REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                Else
                    Controls("Text4" & REC + 30).Text = Format(CDbl(Controls("Text4" & REC).Text), "########") & Rs8.Fields("UNIT").Value & ","
                End If
                REC = REC + 1
            Else
                ' Records whose quantity is not above zero, including every padding row, set 0 and
                ' a single space. The space disappears under the Trim used when the summary is
                ' joined.
                Controls("Text4" & REC).Text = 0
                Controls("Text4" & REC + 30).Text = Space(1)
                REC = REC + 1
            End If
            Rs8.MoveNext()
        Loop

        ' This joined string is used only to measure the length of the summary built from Text430
        ' to Text446.
        VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
        ' A summary longer than 100 characters is split after Text438. The first nine entries go
        ' on FASNME with the "TOTAL: " prefix, and the other eight go on OMK.
        If Len(VOTP1) > 100 Then
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
            OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
        Else
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
            OMK = ""
        End If
        ' The blank row and up to two summary rows need more than 3.5 line heights; otherwise the
        ' Else branch breaks the page first.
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
            ' OMK is non-blank only when the summary was split, so the second row is written only
            ' in that case.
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
            ' After the page break, the separator, a blank row and the summary rows are written on
            ' the new page in the same order as the branch above.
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
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn

            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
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

        Dim VOTP1BH As Object
        Dim CCOTH, CCOTH1, CCOTH2, CCOTH4, CCOTH5, CCOTH7 As Object
        Dim CCOTHH, CCOTHH1, CCOTHH2, CCOTHH4, CCOTHH5, CCOTHH7 As Object

        ' The spelled-out amount is built from TTPKG formatted to fixed positions: eight integer
        ' digits, the decimal point at position 9 and two decimals. For example, 1234567.5 becomes
        ' "01234567.50". Each digit group is then turned into a column name made of "M" plus two
        ' digits.
        VOTP1BH = Format(TTPKG, "00000000.00")

        ' Positions 1 and 2 are the millions pair: "01" becomes "M01" and "00" becomes "M00".
        CCOTH = Mid(VOTP1BH, 1, 2)
        If CCOTH = "00" Then
            CCOTH = "M00"
        Else
            ' The comparison with 10 is numeric, so a pair such as "07" takes this path and
            ' becomes "M07".
            If CCOTH < 10 Then
                CCOTH = "M0" & Mid(CCOTH, 2, 1)
            Else
                CCOTH = "M" & CCOTH
            End If
        End If

        ' Position 3 is the single hundreds-of-thousands digit, widened to two digits: "2" becomes
        ' "M02".
        CCOTH1 = Mid(VOTP1BH, 3, 1)
        If CCOTH1 = "0" Then
            CCOTH1 = "M00"
        Else
            CCOTH1 = "M0" & CCOTH1
        End If

        ' Positions 4 and 5 are the thousands pair: "34" becomes "M34".
        CCOTH2 = Mid(VOTP1BH, 4, 2)
        If CCOTH2 = "00" Then
            CCOTH2 = "M00"
        Else
            If CCOTH2 < 10 Then
                CCOTH2 = "M0" & Mid(CCOTH2, 2, 1)
            Else
                CCOTH2 = "M" & CCOTH2
            End If
        End If

        ' Position 6 is the hundreds digit: "5" becomes "M05".
        CCOTH4 = Mid(VOTP1BH, 6, 1)
        If CCOTH4 = "0" Then
            CCOTH4 = "M00"
        Else
            CCOTH4 = "M0" & CCOTH4
        End If

        ' Positions 7 and 8 are the last two integer digits: "67" becomes "M67".
        CCOTH5 = Mid(VOTP1BH, 7, 2)
        If CCOTH5 = "00" Then
            CCOTH5 = "M00"
        Else
            If CCOTH5 < 10 Then
                CCOTH5 = "M0" & Mid(CCOTH5, 2, 1)
            Else
                CCOTH5 = "M" & CCOTH5
            End If
        End If

        ' Positions 10 and 11 are the cents, skipping the decimal point at position 9: "50"
        ' becomes "M50". A total of 100,000,000 or more widens the formatted string and shifts
        ' every group.
        CCOTH7 = Mid(VOTP1BH, 10, 2)
        If CCOTH7 = "00" Then
            CCOTH7 = "M00"
        Else
            If CCOTH7 < 10 Then
                CCOTH7 = "M0" & Mid(CCOTH7, 2, 1)
            Else
                CCOTH7 = "M" & CCOTH7
            End If
        End If

        ' OpenUpLtrFile must run before UpLtrRs is read. Both the recordset and its connection are
        ' closed once the six lookups are done.
        OpenUpLtrFile()

        UpLtrRs.MoveFirst()
        ' Each column name is looked up in the first UpLtrRs record. A blank word after Trim drops
        ' that group entirely; a non-blank word gets a leading space and its scale word.
        CCOTHH = Trim(UpLtrRs.Fields(CCOTH).Value)
        If CCOTHH <> "" Then
            CCOTHH = Space(1) & Trim(UpLtrRs.Fields(CCOTH).Value) & " MILLION"
        Else
            CCOTHH = Space(0)
        End If

        CCOTHH1 = Trim(UpLtrRs.Fields(CCOTH1).Value)
        If CCOTHH1 <> "" Then
            CCOTHH1 = Space(1) & Trim(UpLtrRs.Fields(CCOTH1).Value) & " HUNDRED"
        Else
            CCOTHH1 = Space(0)
        End If

        CCOTHH2 = Trim(UpLtrRs.Fields(CCOTH2).Value)
        If CCOTHH2 <> "" Then
            CCOTHH2 = Space(1) & Trim(UpLtrRs.Fields(CCOTH2).Value) & " THOUSAND"
        ElseIf CCOTHH1 <> "" Then
            CCOTHH2 = " THOUSAND"
        Else
            CCOTHH2 = Space(0)
        End If

        CCOTHH4 = Trim(UpLtrRs.Fields(CCOTH4).Value)
        If CCOTHH4 <> "" Then
            CCOTHH4 = Space(1) & Trim(UpLtrRs.Fields(CCOTH4).Value) & " HUNDRED"
        Else
            CCOTHH4 = Space(0)
        End If

        CCOTHH5 = Trim(UpLtrRs.Fields(CCOTH5).Value)
        If CCOTHH5 <> "" Then
            ' The last two integer digits take no scale word, while the cents are wrapped as " AND
            ' ... CENTS".
            CCOTHH5 = Space(1) & Trim(UpLtrRs.Fields(CCOTH5).Value)
        Else
            CCOTHH5 = Space(0)
        End If

        CCOTHH7 = Trim(UpLtrRs.Fields(CCOTH7).Value)
        If CCOTHH7 <> "" Then
            CCOTHH7 = " AND " & Trim(UpLtrRs.Fields(CCOTH7).Value) & " CENTS"
        Else
            CCOTHH7 = Space(0)
        End If

        ' Closing both here means any later lookup has to go through OpenUpLtrFile again.
        UpLtrRs.Close()
        UpLtrConn.Close()

        ' The phrase ends with the trimmed Text51 and " ONLY."; VOTP1 is reused here only to
        ' measure its length.
        VOTP1 = "SAY TOTAL: " & CCOTHH & CCOTHH1 & CCOTHH2 & CCOTHH4 & CCOTHH5 & CCOTHH7 & " " & Trim(Text51.Text) & " ONLY."
        ' A phrase longer than 78 characters is split after the hundreds word. The second line
        ' starts with "-   " and carries the last two integer digits, the cents, Text51 and "
        ' ONLY.".
        If Len(VOTP1) > 78 Then
            FASNME = "SAY TOTAL: " & CCOTHH & CCOTHH1 & CCOTHH2 & CCOTHH4
            OMK = "-   " & CCOTHH5 & CCOTHH7 & " " & Trim(Text51.Text) & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & CCOTHH & CCOTHH1 & CCOTHH2 & CCOTHH4 & CCOTHH5 & CCOTHH7 & " " & Trim(Text51.Text) & " ONLY."
            OMK = ""
        End If
        ' Same fit check and break sequence as the quantity summary: a blank row, then FASNME,
        ' then OMK only when the phrase was split.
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
            ' PAGEREST is clamped to 0 so the stretched footer row is never shorter than LINH.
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
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "M" & RowTrn

            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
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
        ' Text833 to Text872 are written one per row across A to M, left-aligned, and blank ones
        ' are skipped. Each line needs more than 1.5 line heights, otherwise a page break comes
        ' first.
        For I As Integer = 33 To 72
            If Trim(Controls("Text8" & Trim(Str(I))).Text) <> "" Then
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
                    oXL.Range(Range1).Value = Controls("Text8" & Trim(Str(I))).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    ' On a break, the footer, heading and separator are written first, and the
                    ' pending line is then placed at the top of the new page. PAGEREST is reduced
                    ' for each row, so later lines keep testing against the new page.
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
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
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
                    oXL.Range(Range1).Value = Controls("Text8" & Trim(Str(I))).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next I

    End Sub

End Class
