' Part of a form class, this code writes the closing block of a report into the Excel sheet behind
' oXL. The block has a line of per-unit quantity totals, the sum TAMT + OTAMT spelled out in
' words, and up to forty free-text lines from the form. Quantities come from recordset Rs8, padded
' to 18 rows and read in UNIT order into the paired text boxes Text40 onward and Text430 onward.
' The words are looked up by column name in UpLtrRs, which OpenUpLtrFile has to prepare first.
' Every written row advances the shared row pointer RowTrn and takes its height from PAGEREST, and
' when too little height remains, a PAGE footer, a page-number step and a call to ExcelTitle start
' a new page.
Partial Public Class OldOrigin
    Inherits Form

    ''' <summary>
    ''' Continues from whatever RowTrn and PAGEREST the earlier sheet writing left behind. Each
    ''' write increments RowTrn first, so between writes RowTrn names the last row used.
    ''' </summary>
    Sub ExcelJalrinexInvP2()
        ' XX0 to XX5 will hold the column names ("M" plus two digits) for the six digit groups of
        ' the amount, YYY to YYY5 the phrases built from those columns, and EXPOTO23 the amount as
        ' fixed-width text.
        Dim XX0, XX1, XX2, XX3, XX4, XX5 As Object
        Dim YYY, YYY1, YYY2, YYY3, YYY4, YYY5, EXPOTO23 As Object
        Dim rrk As Integer

        XFont = New Font("TIMES NEW ROMAN", 11)
        ' Copies Rs8's record count into the module-level counter ProSinMdl01.II1, which the loop
        ' also uses to number padding rows. Afterwards it holds 18 if there were fewer records,
        ' otherwise the original count.
        ProSinMdl01.II1 = Rs8.RecordCount
        If ProSinMdl01.II1 < 18 Then
            ' Pads Rs8 to 18 records so the walk below fills at least the 18 box pairs Text40 to
            ' Text417 and Text430 to Text447 that the TOTAL line reads. For example, 15 records
            ' get three new rows with ITMREC 16, 17 and 18.
            Do While ProSinMdl01.II1 < 18
                Rs8.AddNew()
                For rrk = 0 To Rs8.Fields.Count - 1
                    ' Each field of a new row gets a value: fields of type 202 get an empty string
                    ' and every other type gets 0. A padding row's UNITQ is therefore 0 and takes
                    ' the zero branch below.
                    If Rs8.Fields(rrk).Type = 202 Then
                        Rs8.Fields(rrk).Value = ""
                    Else
                        Rs8.Fields(rrk).Value = 0
                    End If
                Next rrk
                Rs8.Fields("ITMREC").Value = ProSinMdl01.II1 + 1
                ' Under the UNIT index, "ZZZZZ" places padding rows after every unit value that
                ' sorts before it.
                Rs8.Fields("UNIT").Value = "ZZZZZ"
                Rs8.Update()
                ProSinMdl01.II1 += 1
            Loop
        End If

        REC = 0
        ' Requery rereads the recordset so the added rows are part of the walk. The UNIT index
        ' then fixes the order in which quantities fill the boxes.
        Rs8.Requery()
        Rs8.Index = "UNIT"
        Rs8.MoveFirst()
        Do While Rs8.EOF = False
            ' REC is the row's position in UNIT order and picks two boxes: the raw quantity and
            ' its label. Because + binds tighter than &, REC 0 gives Text40 and Text430, and REC
            ' 17 gives Text417 and Text447.
            If Rs8.Fields("UNITQ").Value > 0 Then
                Controls("Text4" & REC).Text = Rs8.Fields("UNITQ").Value
                ' The label is the quantity formatted as digits only, so it is rounded to a whole
                ' number, followed by CUNIT and a comma. UNITQ 1200 with CUNIT "PCS" gives
                ' "1200PCS,".
                Controls("Text4" & REC + 30).Text = Format(CDbl(Controls("Text4" & REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                REC += 1
            Else
                ' A quantity of zero or less stores 0 and a single space. Trim removes the space
                ' in the TOTAL line, so the row contributes nothing there.
                Controls("Text4" & REC).Text = 0
                Controls("Text4" & REC + 30).text = Space(1)
                REC += 1
            End If
            Rs8.MoveNext()
        Loop

        ' The full line is built only to measure its length; the rows written below use FASNME and
        ' OMK.
        VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        ' Over 110 characters, the joined quantities are split: Text430 to Text438 go on the first
        ' line and Text439 to Text447 on the second. Each piece keeps its trailing comma.
        If Len(VOTP1) > 110 Then
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
            OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        Else
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            ' An empty OMK means the second row is skipped on both paths below.
            OMK = ""
        End If

        If PAGEREST > (LINH * 3.5) Then
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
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
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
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
            ' A negative remainder is clamped to 0 so the footer row never gets shorter than its
            ' base height.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If

            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' The footer's height is the base plus whatever remains of the page, so it takes up
            ' the leftover space; with PAGEREST at 20 the height is 35.2851.
            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
            oXL.Range(Range1).value = "PAGE" & Space(3) & Format(Pag, "####") & Space(5)
            ' Pag advances and PAGEREST restarts at PAGEHIGH before ExcelTitle runs, with MTIT set
            ' to "2" for that call.
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            ' The bordered 5-unit spacer and the blank row after the title are charged to the new
            ' page before the TOTAL rows are written.
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).value = ""
            PAGEREST = PAGEREST - 5

            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH

            ' Same two-row rule as on the no-break path, so a long TOTAL line still takes two rows
            ' after a page break.
            If Trim(OMK) <> "" Then
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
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

        ' Formats the amount as eight integer digits, a point and two decimals, so 1234567.89
        ' becomes "01234567.89". The fixed Mid positions below match this layout only while the
        ' amount is under 100,000,000.
        EXPOTO23 = Format((TAMT + OTAMT), "00000000.00")

        ' Positions 1 and 2 are the millions group. Every branch yields "M" plus exactly two
        ' digits: "00" gives M00, "05" gives M05 and "34" gives M34.
        XX0 = Mid(EXPOTO23, 1, 2)
        If XX0 = "00" Then
            XX0 = "M00"
        Else
            If CDbl(XX0) < 10 Then
                XX0 = "M0" & Mid(XX0, 2, 1)
            Else
                XX0 = "M" & XX0
            End If
        End If
        ' Position 3 is the hundred-thousands digit, padded to two digits, so "2" gives M02 and
        ' "0" gives M00.
        XX1 = Mid(EXPOTO23, 3, 1)
        If XX1 = "0" Then
            XX1 = "M00"
        Else
            XX1 = "M0" & XX1
        End If
        ' Positions 4 and 5 are the tens and units of thousands, so "34" gives M34.
        XX2 = Mid(EXPOTO23, 4, 2)
        If XX2 = "00" Then
            XX2 = "M00"
        Else
            If CDbl(XX2) < 10 Then
                XX2 = "M0" & Mid(XX2, 2, 1)
            Else
                XX2 = "M" & XX2
            End If

        End If
        ' Position 6 is the hundreds digit, so "5" gives M05.
        XX3 = Mid(EXPOTO23, 6, 1)
        If XX3 = "0" Then
            XX3 = "M00"
        Else
            XX3 = "M0" & XX3
        End If
        ' Positions 7 and 8 are the tens and units, so "67" gives M67. Position 9 holds the
        ' decimal point and is skipped.
        XX4 = Mid(EXPOTO23, 7, 2)
        If XX4 = "00" Then
            XX4 = "M00"
        Else
            If CDbl(XX4) < 10 Then
                XX4 = "M0" & Mid(XX4, 2, 1)
            Else
                XX4 = "M" & XX4
            End If

        End If
        ' Positions 10 and 11 are the cents, so "89" gives M89.
        XX5 = Mid(EXPOTO23, 10, 2)
        If XX5 = "00" Then
            XX5 = "M00"
        Else
            If CDbl(XX5) < 10 Then
                XX5 = "M0" & Mid(XX5, 2, 1)
            Else
                XX5 = "M" & XX5
            End If
        End If
        ' UpLtrRs must be opened before the lookups. After MoveFirst, each XX value names a column
        ' of that first record, and the column's trimmed text is the phrase for that group.
        OpenUpLtrFile()
        ExpOdrToHistory.UpLtrRs.MoveFirst()
        ' A group whose field holds only blanks adds nothing, and its scale word is dropped with
        ' it, except that THOUSAND stays when the hundred-thousands group is set.
        YYY = Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX0).Value))
        ' For 1234567.89, the texts of columns M01, M02, M34, M05, M67 and M89 are followed by
        ' MILLON, HUNDRED, THOUSAND and HUNDRED for the first four groups, nothing for M67, and
        ' "AND CENTS" placed before M89.
        If YYY <> "" Then
            YYY = " " & Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX0).Value)) & " MILLON"
        Else
            YYY = Space(0)
        End If

        YYY1 = Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX1).Value))
        If YYY1 <> "" Then
            YYY1 = " " & Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX1).Value)) & " HUNDRED"
        Else
            YYY1 = Space(0)
        End If

        YYY2 = Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX2).Value))
        If YYY2 <> "" Then
            YYY2 = " " & Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX2).Value)) & " THOUSAND"
        Else
            If YYY1 <> "" Then
                YYY2 = " THOUSAND"
            Else
                YYY2 = Space(0)
            End If
        End If

        YYY3 = Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX3).Value))
        If YYY3 <> "" Then
            YYY3 = " " & Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX3).Value)) & " HUNDRED"
        Else
            YYY3 = Space(0)
        End If

        YYY4 = Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX4).Value))
        If YYY4 <> "" Then
            YYY4 = " " & Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX4).Value))
        Else
            YYY4 = Space(0)
        End If
        YYY5 = Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX5).Value))
        If YYY5 <> "" Then
            ' The cents phrase keeps a trailing space, and " ONLY." is appended after it.
            YYY5 = " AND CENTS " & Trim(CStr(ExpOdrToHistory.UpLtrRs.Fields.Item(XX5).Value)) & " "
        Else
            YYY5 = Space(0)
        End If
        ' Text875's text sits between the prefix and the words. The same 110-character rule
        ' applies, but the split comes after the hundreds phrase YYY3, so the tens, units and
        ' cents move to OMK.
        VOTP1 = "SAY TOTAL: " & Trim(Text875.Text) & YYY & YYY1 & YYY2 & YYY3 & YYY4 & YYY5 & " ONLY."
        If Len(VOTP1) > 110 Then
            FASNME = "SAY TOTAL: " & Trim(Text875.Text) & YYY & YYY1 & YYY2 & YYY3
            OMK = YYY4 & YYY5 & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & Trim(Text875.Text) & YYY & YYY1 & YYY2 & YYY3 & YYY4 & YYY5 & " ONLY."
            OMK = ""
        End If

        ' Placement works as in the TOTAL block, except that on both paths a blank merged row
        ' follows the words.
        If PAGEREST > (LINH * 3.5) Then
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH

            ' OMK always ends in " ONLY." when the line was split, so the second row is written
            ' whenever the length passed 110.
            If Trim(OMK) <> "" Then
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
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

            ' This trailing blank merged row separates the words from the free-text lines that
            ' follow.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).value = ""
            PAGEREST = PAGEREST - LINH

        Else
            ' Page break as in the TOTAL block: footer, title, spacer and blank row, then the
            ' words and the trailing blank row on the new page.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
            oXL.Range(Range1).value = "PAGE" & Space(3) & Format(Pag, "####") & Space(5)
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).value = ""
            PAGEREST = PAGEREST - 5

            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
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
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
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

            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).value = ""
            PAGEREST = PAGEREST - LINH

        End If

        ' Text837 to Text876 are written one per row in that order, and blank boxes are skipped.
        ' Each line needs only more than 1.5 line heights left; otherwise the page breaks first.
        For EXP22 As Integer = 37 To 76
            If Trim(Controls("Text8" & EXP22).Text) <> "" Then
                If PAGEREST > (LINH * 1.5) Then
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    ' These rows use the 細明體 font instead of Times New Roman, and the box text is
                    ' copied unchanged.
                    oXL.Range(Range1).Font.Name = "細明體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Controls("Text8" & EXP22).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    ' Same footer, title and spacer sequence as the earlier page breaks, charged
                    ' to the new page.
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL.Range(Range1).value = "PAGE" & Space(3) & Format(Pag, "####") & Space(5)
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).value = ""
                    PAGEREST = PAGEREST - 5

                    ' After a break, the line follows the spacer directly with no blank row,
                    ' unlike the total blocks.
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "細明體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Controls("Text8" & EXP22).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next EXP22

    End Sub

End Class
