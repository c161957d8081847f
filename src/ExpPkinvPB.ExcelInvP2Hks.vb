' Writes the closing rows of a printed sheet into an Excel worksheet through oXL, one row at a
' time after RowTrn, while PAGEREST holds the height left on the current page. It prints the
' shipping-mark lines from Text80 to Text89. Unless PRTFORM is "QTPRT", it then rebuilds per-unit
' quantity strings in the Text4 controls from Rs8 and prints a TOTAL line, the amount spelled out
' in English words looked up in UpLtrRs, and trailing free-text lines from Text833 to Text872.
' Before each line it checks PAGEREST, and when space is short it closes the page with a footer,
' advances Pag and SignHeight, calls ExcelTitle and resets PAGEREST to PAGEHIGH. RowTrn, PAGEREST,
' Pag, SignHeight, LINH and PAGEHIGH are read on entry and left updated for the caller.
Partial Public Class ExpPkinvPB
    Inherits Form

    Public Sub ExcelInvP2Hks()
        ' Walks Text80 to Text89 in order. DDD is the control index, so only Text80 can carry the
        ' "SHIPPING MARK: " prefix; if Text80 is blank, no printed line gets the prefix.
        For DDD = 0 To 9
            If Trim(Me.Controls("Text8" & DDD).Text) = "" Then Continue For
            ' A line is written on the current page only if more than one and a half line heights
            ' remain. For example, with LINH 15 the page needs over 22.5 left, so the half line of
            ' slack keeps the footer row from being squeezed.
            If PAGEREST > LINH * 1.5 Then
                If DDD = 0 Then
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "SHIPPING MARK: " & Me.Controls("Text8" & DDD).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    ' Continuation marks replace the prefix with 33 spaces, so they start further
                    ' right in the merged B:K cell.
                    oXL.Range(Range1).Value = Space(33) & Me.Controls("Text8" & DDD).Text
                    PAGEREST = PAGEREST - LINH
                End If
            Else
                ' A negative remainder (after the previous line overran) is clamped so the footer
                ' below is never shorter than one line.
                If PAGEREST < 0 Then PAGEREST = 0
                '--- Paga Pie --- 
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                ' The footer absorbs all leftover height so the next page's rows start at the page
                ' top. With LINH 15 and PAGEREST 10, the footer row is 25 high.
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & Space(5)
                ' The counters are switched to the new page before ExcelTitle runs, so whatever it
                ' writes is counted against a fresh PAGEHIGH.
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2" : ExcelTitle()
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                ' A 5-high spacer row follows the title, and its height is charged to PAGEREST
                ' like any other row.
                oXL.Range(Range1).RowHeight = 5
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 5
                ' After the page break, the same mark line that did not fit is written on the new
                ' page, with the same prefix or indent rule.
                If DDD = 0 Then
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "SHIPPING MARK: " & Me.Controls("Text8" & DDD).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Space(33) & Me.Controls("Text8" & DDD).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next
        ' The "QTPRT" form stops here, after the shipping marks, and skips the totals, the amount
        ' in words and the trailing lines.
        If ExpTableStru.PRTFORM = "QTPRT" Then Exit Sub
        '--- Se debe rellenar el Record con el origen --- 
        II1 = Rs8.RecordCount
        ' Pads Rs8 with blank records until it holds at least 18, so the loop below fills at least
        ' 18 of the Text4 control pairs and overwrites any stale values.
        Do While II1 < 18
            Rs8.AddNew()
            For MYA = 0 To Rs8.Fields.Count - 1
                ' Each new record gets every field initialised, an empty string for type 202 and
                ' zero for all others, before the two fields below are set.
                If Rs8.Fields(MYA).Type = 202 Then Rs8.Fields(MYA).Value = "" Else Rs8.Fields(MYA).Value = 0
            Next
            ' ITMREC continues the existing numbering. For example, with 5 real records the
            ' padding gets 6 to 18. UNIT "ZZZZZ" puts padding rows after uppercase unit codes in
            ' UNIT order.
            Rs8.Fields("ITMREC").Value = II1 + 1
            Rs8.Fields("UNIT").Value = "ZZZZZ"
            Rs8.Update()
            II1 = II1 + 1
        Loop
        REC = 0
        ' The requery makes the added rows visible, and the cursor is ordered by UNIT before being
        ' read from the first record.
        Rs8.Requery()
        Rs8.Index = "UNIT"
        Rs8.MoveFirst()
        Do While Not Rs8.EOF
            ' REC advances on both branches, so each record, zero or not, uses the next Text4 slot
            ' (REC) and its text slot (REC + 30).
            If Rs8.Fields("UNITQ").Value > 0 Then
                Me.Controls.Item("Text4" & REC).Text = Rs8.Fields("UNITQ").Value
                If OptKind1.Checked Then
                    ' OptKind1 picks CUNIT instead of UNIT as the suffix. For example, UNITQ 120
                    ' with unit "CTNS" gives "120CTNS,".
                    Me.Controls.Item("Text4" & REC + 30).Text = Format(CDbl(Me.Controls.Item("Text4" & REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                Else
                    Me.Controls.Item("Text4" & REC + 30).Text = Format(CDbl(Me.Controls.Item("Text4" & REC).Text), "########") & Rs8.Fields("UNIT").Value & ","
                End If
                REC = REC + 1
            Else
                ' Records with a zero quantity, including every padding row, contribute only a
                ' single space to the text slot, which the Trim calls below drop.
                Me.Controls.Item("Text4" & REC).Text = 0
                Me.Controls.Item("Text4" & REC + 30).Text = Space(1)
                REC = REC + 1
            End If
            Rs8.MoveNext()
        Loop
        ' Text430 to Text446 are the REC + 30 slots for the first 17 records, joined without
        ' separators because each already ends in a comma.
        VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
        ' A TOTAL line over 100 characters is split: the first line keeps slots 430 to 438 and the
        ' second line gets 439 to 446.
        If Len(VOTP1) > 100 Then
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
            OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
        Else
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
            OMK = ""
        End If
        ' Three and a half line heights are required because this block can write up to three
        ' rows: a spacer, FASNME and OMK.
        If PAGEREST > LINH * 3.5 Then
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            ' An unmerged blank row of one line height separates the totals from what was printed
            ' above.
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH
            ' The second row is written only when the text had to be split, because OMK is empty
            ' otherwise.
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
        Else
            '--- Paga Pie --- 
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & Space(5)
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2" : ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5
            '--- Escribe el FAS antes de la Plantilla --- 
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '--- Para La Cantidad monetaria en letras --- 
        Dim VDA, VDB, VDC, VDD, VDE, VDF, VDG, VDH As Object
        ' Fixed layout of 8 integer digits, a point and 2 decimals. For example, 1234567.89
        ' becomes "01234567.89": positions 1-2 are millions, 3 hundred-thousands, 4-5 thousands, 6
        ' hundreds, 7-8 units, 10-11 cents. It assumes the total stays below 100,000,000.
        VDA = Format(TAMT + OTAMT, "00000000.00")
        VDB = Mid(VDA, 1, 2)
        ' Each two-digit group becomes a field name "M00" to "M99" in the word table. For example,
        ' "07" compares below 10, so it becomes "M0" and "7", giving "M07". "34" stays "M34".
        If VDB = "00" Then
            VDB = "M00"
        Else
            If VDB < 10 Then
                VDB = "M0" & Mid(VDB, 2, 1)
            Else
                VDB = "M" & VDB
            End If
        End If
        ' Single-digit groups (the hundreds positions) become "M0" plus the digit, for example "5"
        ' to "M05".
        VDC = Mid(VDA, 3, 1)
        If VDC = "0" Then
            VDC = "M00"
        Else
            VDC = "M0" + VDC
        End If
        VDD = Mid(VDA, 4, 2)
        If VDD = "00" Then
            VDD = "M00"
        Else
            If VDD < 10 Then
                VDD = "M0" & Mid(VDD, 2, 1)
            Else
                VDD = "M" & VDD
            End If
        End If
        VDF = Mid(VDA, 6, 1)
        If VDF = "0" Then
            VDF = "M00"
        Else
            VDF = "M0" & VDF
        End If
        VDG = Mid(VDA, 7, 2)
        If VDG = "00" Then
            VDG = "M00"
        Else
            If VDG < 10 Then
                VDG = "M0" & Mid(VDG, 2, 1)
            Else
                VDG = "M" & VDG
            End If
        End If
        ' Position 9 is the decimal point, so the cents are read from positions 10 and 11.
        VDH = Mid(VDA, 10, 2)
        If VDH = "00" Then
            VDH = "M00"
        Else
            If VDH < 10 Then
                VDH = "M0" & Mid(VDH, 2, 1)
            Else
                VDH = "M" & VDH
            End If
        End If
        ' All lookups read fields of the first record of UpLtrRs, indexed by the "Mnn" names built
        ' above.
        Call OpenUpLtrFile()
        UpLtrRs.MoveFirst()
        ' VDA is reused from here on: the formatted amount is replaced by the millions phrase, and
        ' VDB, VDC, VDD and VDF are likewise overwritten with phrases after their field names are
        ' used.
        VDA = Trim(UpLtrRs.Fields(VDB).Value)
        ' A blank field drops the group and its scale word, so a zero group adds nothing to the
        ' sentence, except that THOUSAND stays after a hundred-thousands word.
        If VDA <> "" Then
            VDA = " " & Trim(UpLtrRs.Fields(VDB).Value) & " MILLION"
        Else
            VDA = Space(0)
        End If
        VDE = Trim(UpLtrRs.Fields(VDC).Value)
        If VDE <> "" Then
            VDE = " " & Trim(UpLtrRs.Fields(VDC).Value) & " HUNDRED"
        Else
            VDE = Space(0)
        End If
        VDB = Trim(UpLtrRs.Fields(VDD).Value)
        If VDB <> "" Then
            VDB = " " & Trim(UpLtrRs.Fields(VDD).Value) & " THOUSAND"
        Else
            If VDE <> "" Then VDB = " THOUSAND" Else VDB = Space(0)
        End If
        VDC = Trim(UpLtrRs.Fields(VDF).Value)
        If VDC <> "" Then
            VDC = " " & Trim(UpLtrRs.Fields(VDF).Value) & " HUNDRED"
        Else
            VDC = Space(0)
        End If
        VDD = Trim(UpLtrRs.Fields(VDG).Value)
        If VDD <> "" Then
            VDD = " " & Trim(UpLtrRs.Fields(VDG).Value)
        Else
            VDD = Space(0)
        End If
        VDF = Trim(UpLtrRs.Fields(VDH).Value)
        If VDF <> "" Then
            ' Cents are appended as " AND ... CENTS" only when the cents field is non-blank.
            VDF = " AND " & Trim(UpLtrRs.Fields(VDH).Value) & " CENTS"
        Else
            VDF = Space(0)
        End If
        ' Both are closed here, so any further word lookup needs OpenUpLtrFile called again.
        UpLtrRs.Close() : UpLtrConn.Close()
        ' For 1234567.89 the pieces follow in order: MILLION, the hundred-thousands word with
        ' HUNDRED, THOUSAND, the hundreds word with HUNDRED, the units word, then AND ... CENTS,
        ' and finally " ONLY.".
        VOTP1 = "SAY TOTAL: " & Trim(Text875.Text) & VDA & VDE & VDB & VDC & VDD & VDF & " ONLY."
        ' Over 79 characters, the sentence is split after the hundreds phrase, and the units,
        ' cents and " ONLY." move to a second row.
        If Len(VOTP1) > 79 Then
            FASNME = "SAY TOTAL: " & Trim(Text875.Text) & VDA & VDE & VDB & VDC
            OMK = VDD & VDF & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & Trim(Text875.Text) & VDA & VDE & VDB & VDC & VDD & VDF & " ONLY."
            OMK = ""
        End If
        ' Same fit test and row layout as the TOTAL block, applied to the amount in words.
        If PAGEREST > LINH * 3.5 Then
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
        Else
            '--- Paga Pie --- 
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & Space(5)
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2" : ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
        End If
        ' Trailing free-text lines come from Text833 to Text872. Blank controls are skipped
        ' without using a row.
        For SSS = 33 To 72
            If Trim(Me.Controls("Text8" & SSS).Text) = "" Then Continue For
            ' Uses the same one-and-a-half-line test as the shipping marks, but these rows are
            ' merged from column A rather than B.
            If PAGEREST > LINH * 1.5 Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = Me.Controls("Text8" & SSS).Text
                PAGEREST = PAGEREST - LINH
            Else
                '--- Paga Pie --- 
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & Space(5)
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2" : ExcelTitle()
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = 5
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 5

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = Me.Controls("Text8" & SSS).Text
                PAGEREST = PAGEREST - LINH
            End If
        Next
        If Trim(Dir(DistDir & SignJpgName & ".JPG")) <> "" Then
        End If
    End Sub

End Class
