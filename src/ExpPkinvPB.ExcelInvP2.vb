' Writes the closing block of a paginated sheet through oXL, one row at a time: shipping-mark
' lines, a TOTAL line of quantities per unit, a SAY TOTAL line spelling out TAMT + OTAMT in words,
' remark lines, and a signature picture if a file for one is present. Every row first advances the
' shared RowTrn and takes its height from PAGEREST, so RowTrn and PAGEREST must already describe
' the sheet written so far. When PAGEREST is too small, the same page-break sequence runs each
' time: a footer row absorbs the leftover height, Pag, SignHeight and PAGEREST are reset, and
' ExcelTitle is called with MTIT = "2". The quantity text comes from the Text430..Text447 boxes,
' which are filled from the form's own quantity boxes or from Rs8, depending on
' ExpTableStru.PRTFORM.
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Partial Public Class ExpPkinvPB
    Inherits Form

    Public Sub ExcelInvP2()
        Dim I As Integer, J As Integer
        ' TMAT holds the formatted amount. Q1..Q6 first hold slices of it and then the M-prefixed
        ' column names used to read UpLtrRs.
        Dim TMAT, Q1, Q2, Q3, Q4, Q5, Q6 As Object
        ' Q11..Q16 hold the word phrase for each slice, or an empty string when the looked-up word
        ' is blank.
        Dim Q11, Q12, Q13, Q14, Q15, Q16 As Object
        XFont = New Font("TIMES NEW ROMAN", 10)
        ' Clears the picture state so a file found on an earlier run does not carry over. HavePic
        ' = "Y" is the only signal that sends control to LoadPic at the end.
        PicFileName = "" : HavePic = ""
        ' The extensions are tried in the order BMP, PNG, JPG, and the first file found wins, so
        ' if a BMP exists the PNG and JPG are never used.
        If Trim(Dir("C:\TOPEXP\PKINSIGN.BMP")) <> "" Then
            PicFileName = "C:\TOPEXP\PKINSIGN.BMP"
            HavePic = "Y"
        ElseIf Trim(Dir("C:\TOPEXP\PKINSIGN.PNG")) <> "" Then
            PicFileName = "C:\TOPEXP\PKINSIGN.PNG"
            HavePic = "Y"
        ElseIf Trim(Dir("C:\TOPEXP\PKINSIGN.JPG")) <> "" Then
            PicFileName = "C:\TOPEXP\PKINSIGN.JPG"
            HavePic = "Y"
        End If
        ' Text80..Text89 hold up to ten shipping-mark lines. A blank box is skipped, but the
        ' remaining boxes are still checked.
        For I = 0 To 9
            If Trim(Me.Controls("Text8" & I).Text) = "" Then GoTo LineBREAK1
            ' Each line is written only if more than one and a half line heights remain, which
            ' keeps a margin above the page bottom for the footer.
            If PAGEREST > LINH * 1.5 Then
                ' Only Text80 gets the "SHIPPING MARK: " label. Later lines are indented with 33
                ' spaces to sit under the label's text. If Text80 is blank, no line carries the
                ' label.
                If I = 0 Then
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn : Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = "SHIPPING MARK: " & Me.Controls("Text8" & I).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn : Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = Space(33) & Me.Controls("Text8" & I).Text
                    PAGEREST = PAGEREST - LINH
                End If
            Else
                ' Page break: a negative remainder is clamped to zero so the footer row height
                ' LINH + PAGEREST never falls below one line.
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                ' The footer row is stretched by the leftover page height, so the page number sits
                ' at the bottom and the next row starts a new page.
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                ' Each break advances the page counter, moves SignHeight down one full page, and
                ' restores PAGEREST to a full page before ExcelTitle draws the repeated header.
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                ' A thin 5-unit spacer row with a top border separates the new page's header from
                ' the body. Its height is charged to PAGEREST like any other row.
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = 5
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 5
                ' After the break, the pending shipping-mark line is written with the same
                ' label-or-indent rule, so no line is lost across the page boundary.
                If I = 0 Then
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn : Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = "SHIPPING MARK: " & Me.Controls("Text8" & I).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn : Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = Space(33) & Me.Controls("Text8" & I).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
LineBREAK1:
        Next
        ' For PRCEXCEL, both fill branches are skipped, and the TOTAL line uses whatever
        ' Text430..Text447 already contain.
        If ExpTableStru.PRTFORM = "PRCEXCEL" Then GoTo PRCEXCEL
        ' Mexican forms build each quantity text box Text43x from its source box Text4x. A zero
        ' quantity becomes one space, which Trim later removes, so that unit drops out of the
        ' TOTAL line entirely.
        If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
            ' The box text is compared with a Double, so VB converts the text to a number. The
            ' quantity boxes must therefore hold numeric text.
            If Not Text40.Text = 0.0 Then
                If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                    ' The "########" format prints the quantity with no decimal part. For example,
                    ' Text40 = "120" gives "120PZAS,". The trailing comma separates units once the
                    ' pieces are joined.
                    Text430.Text = Format(CDbl(Text40.Text), "########") & "PZAS,"
                Else
                    Text430.Text = Format(CDbl(Text40.Text), "########") & "PCS,"
                End If
            Else
                Text430.Text = Space(1)
            End If
            If Not Text41.Text = 0.0 Then
                If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                    Text431.Text = Format(CDbl(Text41.Text), "########") & "JGOS,"
                Else
                    Text431.Text = Format(CDbl(Text41.Text), "########") & "SETS,"
                End If
            Else
                Text431.Text = Space(1)
            End If
            If ExpTableStru.PRTFORM <> "RTMEXICO" And ExpTableStru.PRTFORM <> "MEXICOPI" Then
                If Not Text42.Text = 0.0 Then
                    Text432.Text = Format(CDbl(Text42.Text), "########") & "KITS,"
                Else
                    Text432.Text = Space(1)
                End If
            Else
                Text432.Text = Space(1)
            End If
            If Not Text43.Text = 0.0 Then
                ' This checks Text433's own current text before overwriting it, so a box preset to
                ' "UDS" keeps the UDS suffix and any other content gets UNITS.
                If Trim(Text433.Text) = "UDS" Then
                    Text433.Text = Format(CDbl(Text43.Text), "########") & "UDS,"
                Else
                    Text433.Text = Format(CDbl(Text43.Text), "########") & "UNITS,"
                End If
            Else
                Text433.Text = Space(1)
            End If
            If Not Text44.Text = 0.0 Then
                If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                    Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLO,"
                Else
                    Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLS,"
                End If
            Else
                Text434.Text = Space(1)
            End If
            If Not Text45.Text = 0.0 Then
                Text435.Text = Format(CDbl(Text45.Text), "########") & "METER,"
            Else
                Text435.Text = Space(1)
            End If
            If Not Text46.Text = 0.0 Then
                Text436.Text = Format(CDbl(Text46.Text), "########") & "KGS,"
            Else
                Text436.Text = Space(1)
            End If
            If Not Text47.Text = 0.0 Then
                Text437.Text = Format(CDbl(Text47.Text), "########") & "GROSS,"
            Else
                Text437.Text = Space(1)
            End If
            If Not Text48.Text = 0.0 Then
                Text438.Text = Format(CDbl(Text48.Text), "########") & "DOZEN,"
            Else
                Text438.Text = Space(1)
            End If
            If Not Text49.Text = 0.0 Then
                Text439.Text = Format(CDbl(Text49.Text), "########") & "BOXES,"
            Else
                Text439.Text = Space(1)
            End If
            If Not Text410.Text = 0.0 Then
                Text440.Text = Format(CDbl(Text410.Text), "########") & "BAGS,"
            Else
                Text440.Text = Space(1)
            End If
            If Not Text411.Text = 0.0 Then
                Text441.Text = Format(CDbl(Text411.Text), "########") & "PAIRS,"
            Else
                Text441.Text = Space(1)
            End If
            If Not Text412.Text = 0.0 Then
                Text442.Text = Format(CDbl(Text412.Text), "########") & "CARDS,"
            Else
                Text442.Text = Space(1)
            End If
            If Not Text413.Text = 0.0 Then
                Text443.Text = Format(CDbl(Text413.Text), "########") & "FEET,"
            Else
                Text443.Text = Space(1)
            End If
            If Not Text414.Text = 0.0 Then
                Text444.Text = Format(CDbl(Text414.Text), "########") & "POUND,"
            Else
                Text444.Text = Space(1)
            End If
            If Not Text415.Text = 0.0 Then
                Text445.Text = Format(CDbl(Text415.Text), "########") & "BOT,"
            Else
                Text445.Text = Space(1)
            End If
            If Not Text416.Text = 0.0 Then
                Text446.Text = Format(CDbl(Text416.Text), "########") & "NOS,"
            Else
                Text446.Text = Space(1)
            End If
            If Not Text417.Text = 0.0 Then
                ' The last piece has no trailing comma, unlike the others.
                Text447.Text = Format(CDbl(Text417.Text), "########") & "DRU"
            Else
                Text447.Text = Space(1)
            End If
        Else
            ' Rs8 is padded to at least 18 records so the record-by-record walk below reaches
            ' every box from Text40/Text430 through Text417/Text447 and resets them.
            II1 = Rs8.RecordCount
            Do While II1 < 18
                Rs8.AddNew()
                For I = 0 To Rs8.Fields.Count - 1
                    ' Padding fields whose ADO type code is 202 get an empty string, and all
                    ' others get 0, so a padding row always has a zero quantity and takes the "no
                    ' quantity" path below.
                    If Rs8.Fields(I).Type = 202 Then
                        Rs8.Fields(I).Value = ""
                    Else
                        Rs8.Fields(I).Value = 0
                    End If
                Next
                ' ITMREC continues the existing numbering (record count + 1). UNIT is set to
                ' "ZZZZZ" so padding rows carry a recognisable unit code.
                Rs8.Fields("ITMREC").Value = II1 + 1
                Rs8.Fields("UNIT").Value = "ZZZZZ"
                Rs8.Update()
                II1 = II1 + 1
            Loop
            REC = 0
            ' Requery reloads the recordset so it includes the rows just added. Setting Index to
            ' "UNIT" makes the walk follow that index's order.
            Rs8.Requery()
            Rs8.Index = "UNIT"
            Rs8.MoveFirst()
            Do Until Rs8.EOF = True
                ' REC advances once per record, whether or not the quantity is positive, so the
                ' Nth record visited always owns Text4<N> and Text4<N+30>.
                If Rs8.Fields("UNITQ").Value > 0 Then
                    Me.Controls("Text4" & REC).Text = Rs8.Fields("UNITQ").Value
                    ' Str of a whole number has no decimal point. A fractional quantity uses
                    ' "######.##" to keep up to two decimals, so 12.25 with UNIT "KGS" becomes
                    ' "12.25KGS,".
                    If InStr(1, Str(Rs8.Fields("UNITQ").Value), ".") <> 0 Then
                        ' The formatted text goes into Text4<REC+30>, which is the box the TOTAL
                        ' line reads. With OptKind1 checked it uses CUNIT, otherwise UNIT.
                        If OptKind1.Checked = True Then
                            Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "######.##") & Rs8.Fields("CUNIT").Value & ","
                        Else
                            Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "######.##") & Rs8.Fields("UNIT").Value & ","
                        End If
                        ' On Mexican forms, the UNIT code (never CUNIT) is matched against known
                        ' synonyms and the text is rebuilt with "########". For example, 12.25
                        ' with UNIT "PCS" becomes "12PZAS,". Units outside the three lists keep
                        ' the text set above.
                        If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                            If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" _
                            Or Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "PZAS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" _
                            Or Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" _
                            Or Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "JGOS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" _
                            Or Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "ROLLO,"
                            End If
                        End If
                    Else
                        ' Whole quantities use the integer format. For example, 40 with UNIT "SET"
                        ' gives "40SET,", or "40JGOS," on Mexican forms.
                        If OptKind1.Checked = True Then
                            Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                        Else
                            Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & Rs8.Fields("UNIT").Value & ","
                        End If
                        If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                            If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" _
                             Or Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "PZAS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" _
                            Or Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" _
                            Or Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "JGOS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" _
                            Or Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "ROLLO,"
                            End If
                        End If
                    End If
                    REC = REC + 1
                Else
                    ' A zero or negative quantity resets the source box to 0 and the TOTAL piece
                    ' to a single space, which disappears when the pieces are trimmed and joined.
                    Me.Controls("Text4" & REC).Text = 0
                    Me.Controls("Text4" & REC + 30).Text = Space(1)
                    REC = REC + 1
                End If
                Rs8.MoveNext()
4:
            Loop
        End If
PRCEXCEL:
        ' The eighteen pieces are trimmed and concatenated. For example, "120PZAS," and "15JGOS,"
        ' with all others blank give "TOTAL: 120PZAS,15JGOS,".
        VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        If Len(VOTP1) > 100 Then
            ' When the text is too long for one row, the first nine pieces (Text430..Text438) go
            ' on the TOTAL row and the other nine go into OMK for a second row.
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
            OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        Else
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            OMK = ""
        End If
        ' This second pass rebuilds the same text and sets FASNME and OMK again, so its
        ' 110-character limit decides the split that is printed.
        VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        If Len(VOTP1) > 110 Then
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
            OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        Else
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            OMK = ""
        End If
        ' The TOTAL block needs up to three rows (a blank, the total and its continuation), so it
        ' is written in place only if more than three and a half line heights remain.
        If PAGEREST > LINH * 3.5 Then
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            ' A second row is written only when the split left text in OMK. Otherwise the block
            ' stays two rows.
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = OMK
                PAGEREST = PAGEREST - LINH
            End If
        Else
            ' Same page-break sequence as above, followed by the spacer, a blank row and the TOTAL
            ' rows at the top of the new page.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = OMK
                PAGEREST = PAGEREST - LINH
            End If
        End If
        ' The total is formatted as eight integer digits, a point and two decimals. For example,
        ' 1234567.89 gives "01234567.89". Amounts of 100,000,000 or more produce a longer string,
        ' which shifts every slice below.
        TMAT = Format(TAMT + OTAMT, "00000000.00")
        ' Slices of "01234567.89": chars 1-2 are the millions group, char 3 is the
        ' hundred-thousands digit, chars 4-5 are the thousands group, char 6 is the hundreds
        ' digit, chars 7-8 are the last two digits, and chars 10-11 are the cents. Each slice
        ' becomes a column name: 01, 2, 34, 5, 67, 89 map to M01, M02, M34, M05, M67, M89.
        Q1 = Mid(TMAT, 1, 2) : If Q1 = "00" Then Q1 = "M00" Else If Q1 < 10 Then Q1 = "M0" & Mid(Q1, 2, 1) Else Q1 = "M" & Q1
        ' Single-digit slices always become "M0" plus the digit, and "0" becomes M00, so every
        ' name has exactly two digits.
        Q2 = Mid(TMAT, 3, 1) : If Q2 = "0" Then Q2 = "M00" Else Q2 = "M0" & Q2
        ' The "< 10" test compares the text slice with a number after conversion, so "07" is
        ' treated as 7 and maps to M07, the same name "M" & Q3 would give.
        Q3 = Mid(TMAT, 4, 2) : If Q3 = "00" Then Q3 = "M00" Else If Q3 < 10 Then Q3 = "M0" & Mid(Q3, 2, 1) Else Q3 = "M" & Q3
        Q4 = Mid(TMAT, 6, 1) : If Q4 = "0" Then Q4 = "M00" Else Q4 = "M0" & Q4
        Q5 = Mid(TMAT, 7, 2) : If Q5 = "00" Then Q5 = "M00" Else If Q5 < 10 Then Q5 = "M0" & Mid(Q5, 2, 1) Else Q5 = "M" & Q5
        Q6 = Mid(TMAT, 10, 2) : If Q6 = "00" Then Q6 = "M00" Else If Q6 < 10 Then Q6 = "M0" & Mid(Q6, 2, 1) Else Q6 = "M" & Q6
        ' OpenUpLtrFile must leave UpLtrRs open on the word table before MoveFirst. Both the
        ' recordset and its connection are closed again once the six lookups are done.
        OpenUpLtrFile()
        UpLtrRs.MoveFirst()
        ' Only the first record of UpLtrRs is read, and its M00..M99 columns supply the word for
        ' each group. A group whose word field is blank is dropped together with its scale word,
        ' except that THOUSAND stays after a hundred-thousands word.
        Q11 = Trim(UpLtrRs.Fields(Q1).Value)
        ' With the example slices, the phrase becomes " <M01 word> MILLION <M02 word> HUNDRED <M34
        ' word> THOUSAND <M05 word> HUNDRED <M67 word> AND CENTS <M89 word>".
        If Q11 <> "" Then Q11 = " " & Trim(UpLtrRs.Fields(Q1).Value) & " MILLION" Else Q11 = Space(0)
        Q12 = Trim(UpLtrRs.Fields(Q2).Value)
        If Q12 <> "" Then Q12 = " " & Trim(UpLtrRs.Fields(Q2).Value) & " HUNDRED" Else Q12 = Space(0)
        Q13 = Trim(UpLtrRs.Fields(Q3).Value)
        ' For an amount like 300,000, the thousands group is blank but the hundreds part is not,
        ' so " THOUSAND" is still emitted after "<M03 word> HUNDRED".
        If Q13 <> "" Then Q13 = " " & Trim(UpLtrRs.Fields(Q3).Value) & " THOUSAND" Else If Q12 <> "" Then Q13 = " THOUSAND" Else Q13 = Space(0)
        Q14 = Trim(UpLtrRs.Fields(Q4).Value)
        If Q14 <> "" Then Q14 = " " & Trim(UpLtrRs.Fields(Q4).Value) & " HUNDRED" Else Q14 = Space(0)
        Q15 = Trim(UpLtrRs.Fields(Q5).Value)
        ' The last two integer digits get no scale word, and the cents phrase gets the " AND CENTS
        ' " prefix only when its word is non-blank.
        If Q15 <> "" Then Q15 = " " & Trim(UpLtrRs.Fields(Q5).Value) Else Q15 = Space(0)
        Q16 = Trim(UpLtrRs.Fields(Q6).Value)
        If Q16 <> "" Then Q16 = " AND CENTS " & Trim(UpLtrRs.Fields(Q6).Value) & " " Else Q16 = Space(0)
        UpLtrRs.Close()
        UpLtrConn.Close()
        ' Text875's trimmed text is placed between "SAY TOTAL:" and the spelled amount.
        VOTP1 = "SAY TOTAL: " & Trim(Text875.Text) & Q11 & Q12 & Q13 & Q14 & Q15 & Q16 & " ONLY."
        ' Past 110 characters, the sentence is split after the hundreds word. The last-two-digits
        ' word, the cents and " ONLY." move to a second row held in OMK.
        If Len(VOTP1) > 110 Then
            FASNME = "SAY TOTAL: " & Trim(Text875.Text) & Q11 & Q12 & Q13 & Q14
            OMK = Q15 & Q16 & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & Trim(Text875.Text) & Q11 & Q12 & Q13 & Q14 & Q15 & Q16 & " ONLY."
            OMK = ""
        End If
        ' The SAY TOTAL block is a blank row, one or two text rows and a trailing blank row, hence
        ' the same three-and-a-half-line threshold as the TOTAL block.
        If PAGEREST > LINH * 3.5 Then
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = OMK
                PAGEREST = PAGEREST - LINH
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        Else
            ' Page-break sequence again, after which the whole SAY TOTAL block, including both
            ' blank rows, is written at the top of the new page.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = OMK
                PAGEREST = PAGEREST - LINH
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        End If
        ' Remark lines come from Text833..Text872 (40 boxes), or from only Text833..Text862 (30
        ' boxes) when the form is NTURMK.
        If ExpTableStru.PRTFORM <> "NTURMK" Then
            For I = 33 To 72
                ' Numeric lines are padded so their closing period lands in a fixed column. CC is
                ' the position of the first non-blank character, and setting J to 80 ends the scan
                ' early.
                If IsNumeric(Me.Controls("Text8" & I).Text) = True Then
                    GG = "NUM"
                    For J = 1 To 80
                        If Trim(Mid(Me.Controls("Text8" & I).Text, J, 1)) <> "" Then
                            CC = J
                            J = 80
                        End If
                    Next
                    ' DD is one past the last non-blank character. For "  123", CC = 3 and DD = 6,
                    ' so 80 - 6 + 36 = 110 spaces follow and the period is always character 116
                    ' for text with no trailing spaces.
                    DD = Len(Trim(Me.Controls("Text8" & I).Text)) + CC
                Else
                    GG = "CHR"
                End If
                ' The numeric test runs before the blank test, but a blank box is never numeric,
                ' so it is marked CHR and then skipped here.
                If Trim(Me.Controls("Text8" & I).Text) = "" Then Continue For
                If PAGEREST > LINH * 1.5 Then
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    ' Remark rows use the 標楷體 font in the sheet, unlike the Times New Roman used
                    ' for the rows above.
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    If GG = "NUM" Then
                        oXL.Range(Range1).Value = Me.Controls("Text8" & I).Text & Space(80 - DD + 36) & "."
                    Else
                        oXL.Range(Range1).Value = Me.Controls("Text8" & I).Text
                    End If
                    PAGEREST = PAGEREST - LINH
                Else
                    ' Page-break sequence followed by the pending remark row, written with the
                    ' same NUM/CHR alignment rule, so no remark is dropped at a page boundary.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    If GG = "NUM" Then
                        oXL.Range(Range1).Value = Me.Controls("Text8" & I).Text & Space(80 - DD + 36) & "."
                    Else
                        oXL.Range(Range1).Value = Me.Controls("Text8" & I).Text
                    End If
                    PAGEREST = PAGEREST - LINH
                End If
            Next
        Else
            ' The NTURMK variant writes the same rows but reads ten fewer boxes, and it also sets
            ' XFont to 標楷體 for the remark rows.
            For I = 33 To 62
                If IsNumeric(Me.Controls("Text8" & I).Text) = True Then
                    GG = "NUM"
                    For J = 1 To 80
                        If Trim(Mid(Me.Controls("Text8" & I).Text, J, 1)) <> "" Then
                            CC = J
                            J = 80
                        End If
                    Next
                    DD = Len(Trim(Me.Controls("Text8" & I).Text)) + CC
                Else
                    GG = "CHR"
                End If
                If Trim(Me.Controls("Text8" & I).Text) = "" Then Continue For
                If PAGEREST > LINH * 1.5 Then
                    XFont = New Font("標楷體", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    If GG = "NUM" Then
                        oXL.Range(Range1).Value = Me.Controls("Text8" & I).Text & Space(80 - DD + 36) & "."
                    Else
                        oXL.Range(Range1).Value = Me.Controls("Text8" & I).Text
                    End If
                    PAGEREST = PAGEREST - LINH
                Else
                    ' Same page-break sequence. XFont is switched back to 標楷體 after ExcelTitle so
                    ' later measuring uses the remark font.
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New Font("標楷體", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    If GG = "NUM" Then
                        oXL.Range(Range1).Value = Me.Controls("Text8" & I).Text & Space(80 - DD + 36) & "."
                    Else
                        oXL.Range(Range1).Value = Me.Controls("Text8" & I).Text
                    End If
                    PAGEREST = PAGEREST - LINH
                End If
            Next
        End If
        ' The picture step runs only when one of the three signature files was found at the start.
        ' Otherwise control jumps straight to the end.
        If HavePic = "Y" Then GoTo LoadPic
        GoTo EndPage1
LoadPic:
        ' The signature area needs more than eight line heights. With that much room,
        ' CaculatePictureSize is called directly on the current page.
        If PAGEREST > LINH * 8 Then
            CaculatePictureSize()
        Else
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            ' This footer is centred and reads "To be Continued", unlike the right-aligned page
            ' footers used elsewhere in this method.
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            XFont = New Font("標楷體", 11)
            ' Xsz receives the measured size of "附註條款:" in the 11-point 標楷體 font through the
            ' shared graphics object g.
            Xsz = g.MeasureString("附註條款:", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            ' A bold 11-point empty row is placed at the top of the new page before the picture.
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = ""
            ' Before CaculatePictureSize runs, PAGEREST is reduced by three quarters of the
            ' current PicHeight.
            PAGEREST = PAGEREST - ((PicHeight * 3) / 4)
            CaculatePictureSize()
        End If
EndPage1:
    End Sub

End Class
