' Writes the closing section of the second packing-list layout into the Excel sheet held in oXL: a
' totals line for packages, weights and measurement, up to ten shipping-mark lines, a summary of
' quantities per unit, the package total spelled out in words, up to forty footer lines and, when
' an image file is found, a signature picture. Every row is added by advancing RowTrn and is
' charged against PAGEREST, the height still free on the current page. Before each block PAGEREST
' is compared with a multiple of LINH; when it is too small, the page is filled with a page-number
' row, the counters are reset for a new page and ExcelTitle is called before the block is written.
' The unit summary comes from form text boxes in the MEXICOPK layout and from the Rs8 recordset
' otherwise, and the words for the spelled-out total are field values of the record set opened by
' OpenUpLtrFile. oXL, Rs8, RowTrn, PAGEREST, LINH, PAGEHIGH and Pag must hold usable values when
' the routine starts.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    '第二型裝箱單
    Sub ExcelPkP2()
        Dim II As Integer
        Dim HH As Integer
        Dim FR As Integer
        ' MSK2 keeps the package total formatted to fixed character positions; ms1 to ms6 become
        ' field names cut from it, and NM11 to NM66 the word segments built from the values of
        ' those fields.
        Dim MSK2, ms1, ms2, ms3, ms4, ms5, ms6 As Object
        Dim NM11, NM22, NM33, NM44, NM55, NM66 As Object

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
        ' HavePic and PicFileName are cleared first so a file found by an earlier call does not
        ' carry over; Dir returns an empty string when nothing matches, so the first file found in
        ' BMP, PNG, JPG order wins, and only HavePic = "Y" lets the signature step at the end run.
        HavePic = ""
        PicFileName = ""
        If Trim(Dir("C:\TOPEXP\PKINSIGN.BMP", vbNormal)) <> "" Then
            PicFileName = "C:\TOPEXP\PKINSIGN.BMP"
            HavePic = "Y"
        Else
            If Trim(Dir("C:\TOPEXP\PKINSIGN.PNG", vbNormal)) <> "" Then
                PicFileName = "C:\TOPEXP\PKINSIGN.PNG"
                HavePic = "Y"
            Else
                If Trim(Dir("C:\TOPEXP\PKINSIGN.JPG", vbNormal)) <> "" Then
                    PicFileName = "C:\TOPEXP\PKINSIGN.JPG"
                    HavePic = "Y"
                End If
            End If
        End If

        ' The totals block is written on this page only when more than three and a half line
        ' heights remain; with LINH 15 that means PAGEREST above 52.5, otherwise the Else branch
        ' closes the page first and writes the same block on the next one.
        If PAGEREST > LINH * 3.5 Then
            If OptKind2.Checked = True Then
            Else
            End If
            ' RowTrn always points at the last written row, so it is advanced before every write;
            ' columns A to K are merged so the text runs across the full sheet width.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' A merged area takes its formatting and value from its top-left cell, so setting
            ' these on Range1 alone formats the whole merged row.
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            If OptKind2.Checked = True Then
                ' Each number is right-aligned by prefixing Space(width - length): TTPKG 120
                ' formats as "120", gets three spaces and fills six characters, and Text51 is
                ' padded to fifteen characters. The padding expects every formatted value and
                ' Text51 to fit their widths, since Space does not accept a negative count. This
                ' variant, without measurement, is used when OptKind2 is checked.
                oXL.Range(Range1).Text = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(10 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "######0.00") & Text52.Text & Space(10) & Space(9)
            Else
                ' Measurement is added only when OptKind2 is unchecked; FRTCAC "2" labels TTMEA as
                ' CBM and any other value as CFT, with the same number format in both.
                If ExpTableStru.FRTCAC = "2" Then
                    oXL.Range(Range1).Text = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(10 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "######0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(10 - Len(Format(TTGW, "######0.00"))) & Format(TTGW, "######0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CBM"
                Else
                    oXL.Range(Range1).Text = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(10 - Len(Format(TTNW, "######0.00"))) & Format(TTNW, "######0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(10 - Len(Format(TTGW, "######0.00"))) & Format(TTGW, "######0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT"
                End If

            End If
            ' Every row written is subtracted from PAGEREST, so the totals line plus the blank row
            ' after it cost 2 * LINH of the page.
            PAGEREST = PAGEREST - LINH

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            ' The blank row after the totals is not merged; only its height and an empty value are
            ' set.
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        Else
            ' Page break: a negative remainder is set to zero so the page-number row below is
            ' never shorter than LINH.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            ' The page-number row takes its own line plus all height left on the page, e.g. LINH
            ' 15 and PAGEREST 9 give a 24-high row, so the next rows start only after the full
            ' page height has been used.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            ' Pag, SignHeight and PAGEREST are updated and MTIT is set to "2" before ExcelTitle
            ' runs, so the call sees the new page's counters; PAGEREST restarts at PAGEHIGH and
            ' every later row is charged from there.
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)

            ' A 5-high spacer row with the same border setting follows the title and is charged as
            ' 5 against PAGEREST.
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
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            ' Same totals text as the no-break path, but N.W. and G.W. are padded to nine
            ' characters, while the no-break path uses ten for N.W. (and for G.W. when MEA is
            ' shown), so column positions can differ by one between the two paths.
            If OptKind2.Checked = True Then
                oXL.Range(Range1).Text = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & Space(9)
            Else
                If ExpTableStru.FRTCAC = "2" Then
                    oXL.Range(Range1).Text = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CBM"
                Else
                    oXL.Range(Range1).Text = "TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT"
                End If
            End If
            PAGEREST = PAGEREST - LINH

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        End If
        ' Text80 to Text89 hold up to ten shipping-mark lines; blank boxes are skipped, and each
        ' remaining line is checked against the page on its own, so a page break can fall between
        ' two mark lines.
        For II = 0 To 9
            If Trim(Me.Controls("Text8" & II).Text) <> "" Then
                If PAGEREST > LINH * 1.5 Then
                    If II = 0 Then
                        RowTrn = RowTrn + 1
                        ' Mark rows are merged from column B, leaving column A outside the text,
                        ' unlike the totals row.
                        Range1 = "B" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        ' Only the Text80 line carries the SHIPPING MARK label; if Text80 is
                        ' blank, the other lines print without any label.
                        oXL.Range(Range1).Text = "SHIPPING MARK: " & Me.Controls("Text8" & II).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        ' Lines after the first are indented by 33 spaces in place of the label.
                        oXL.Range(Range1).Text = Space(33) & Me.Controls("Text8" & II).Text
                        PAGEREST = PAGEREST - LINH

                    End If
                Else
                    ' Same page close as for the totals, after which the pending mark line is
                    ' written on the new page so no line is dropped.
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn

                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
                    If II = 0 Then
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = "SHIPPING MARK: " & Me.Controls("Text8" & II).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = Space(33) & Me.Controls("Text8" & II).Text
                        PAGEREST = PAGEREST - LINH

                    End If

                End If
            End If
        Next II
        ' The MEXICOPK layout builds the 18 summary entries Text430 to Text447 directly from the
        ' quantity boxes Text40 to Text49 and Text410 to Text417; every box must hold text CDbl
        ' accepts, and a zero leaves a single space that Trim later removes from the summary.
        If ExpTableStru.PRTFORM = "MEXICOPK" Then
            If CDbl(Text40.Text) <> 0 Then
                ' PRTFORM is already MEXICOPK inside this branch, so this test and those for sets
                ' and rolls always pick the Spanish word, and Text432 always ends up as a single
                ' space.
                If ExpTableStru.PRTFORM = "MEXICOPK" Then
                    ' The "########" format prints no decimals and rounds, so Text40 "250" gives
                    ' "250PZAS," and 12.6 gives "13PZAS,".
                    Text430.Text = Format(CDbl(Text40.Text), "########") & "PZAS,"
                Else
                    Text430.Text = Format(CDbl(Text40.Text), "########") & "PCS,"
                End If
            Else
                Text430.Text = Space(1)
            End If
            If CDbl(Text41.Text) <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Text431.Text = Format(CDbl(Text41.Text), "########") & "JGOS,"
                Else
                    Text431.Text = Format(CDbl(Text41.Text), "########") & "SETS,"
                End If
            Else
                Text431.Text = Space(1)
            End If
            If CDbl(Text42.Text) <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Text432.Text = Space(1)
                Else
                    Text432.Text = Format(CDbl(Text42.Text), "########") & "KITS,"
                End If
            Else
                Text432.Text = Space(1)
            End If
            If CDbl(Text43.Text) <> 0 Then
                ' The choice between UDS and UNITS reads the current content of Text433, which
                ' this same statement then overwrites with the new entry.
                If Trim(Text433.Text) = "UDS" Then
                    Text433.Text = Format(CDbl(Text43.Text), "########") & "UDS,"
                Else
                    Text433.Text = Format(CDbl(Text43.Text), "########") & "UNITS,"
                End If
            Else
                Text433.Text = Space(1)
            End If
            If CDbl(Text44.Text) <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLO,"
                Else
                    Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLS,"
                End If
            Else
                Text434.Text = Space(1)
            End If
            If CDbl(Text45.Text) <> 0 Then
                ' From here on the unit words are fixed and do not depend on the form type.
                Text435.Text = Format(CDbl(Text45.Text), "########") & "METER,"
            Else
                Text435.Text = Space(1)
            End If
            If CDbl(Text46.Text) <> 0 Then
                Text436.Text = Format(CDbl(Text46.Text), "########") & "KGS,"
            Else
                Text436.Text = Space(1)
            End If
            If CDbl(Text47.Text) <> 0 Then
                Text437.Text = Format(CDbl(Text47.Text), "########") & "GROSS,"
            Else
                Text437.Text = Space(1)
            End If
            If CDbl(Text48.Text) <> 0 Then
                Text438.Text = Format(CDbl(Text48.Text), "########") & "DOZEN,"
            Else
                Text438.Text = Space(1)
            End If
            If CDbl(Text49.Text) <> 0 Then
                Text439.Text = Format(CDbl(Text49.Text), "########") & "BOXES,"
            Else
                Text439.Text = Space(1)
            End If
            If CDbl(Text410.Text) <> 0 Then
                Text440.Text = Format(CDbl(Text410.Text), "########") & "BAGS,"
            Else
                Text440.Text = Space(1)
            End If
            If CDbl(Text411.Text) <> 0 Then
                Text441.Text = Format(CDbl(Text411.Text), "########") & "PAIRS,"
            Else
                Text441.Text = Space(1)
            End If
            If CDbl(Text412.Text) <> 0 Then
                Text442.Text = Format(CDbl(Text412.Text), "########") & "CARDS,"
            Else
                Text442.Text = Space(1)
            End If
            If CDbl(Text413.Text) <> 0 Then
                Text443.Text = Format(CDbl(Text413.Text), "########") & "FEET,"
            Else
                Text443.Text = Space(1)
            End If
            If CDbl(Text414.Text) <> 0 Then
                Text444.Text = Format(CDbl(Text414.Text), "########") & "POUND,"
            Else
                Text444.Text = Space(1)
            End If
            If CDbl(Text415.Text) <> 0 Then
                Text445.Text = Format(CDbl(Text415.Text), "########") & "BOT,"
            Else
                Text445.Text = Space(1)
            End If
            If CDbl(Text416.Text) <> 0 Then
                Text446.Text = Format(CDbl(Text416.Text), "########") & "NOS,"
            Else
                Text446.Text = Space(1)
            End If

            If CDbl(Text417.Text) <> 0 Then
                ' This last entry has no trailing comma, so when it is present the summary ends
                ' without one.
                Text447.Text = Format(CDbl(Text417.Text), "########") & "DRU"
            Else
                Text447.Text = Space(1)
            End If
        Else
            ' Other layouts take the summary from Rs8: the recordset is first padded with filler
            ' records to at least 18, so the loop below rewrites every one of the 18 quantity and
            ' text box pairs.
            II1 = Rs8.RecordCount
            While II1 < 18
                Rs8.AddNew()
                For II = 0 To Rs8.Fields.Count - 1
                    ' Fields of ADO type 202 (variable-length Unicode string) get an empty string
                    ' and every other field gets 0, so a filler has no positive numeric UNITQ and
                    ' prints nothing.
                    If Rs8.Fields(II).Type = 202 Then
                        Rs8.Fields(II).Value = ""
                    Else
                        Rs8.Fields(II).Value = 0
                    End If
                Next II
                ' ITMREC continues the existing numbering, e.g. 5 real records give fillers 6 to
                ' 18, and ZZZZZ in UNIT marks each filler.
                Rs8.Fields("ITMREC").Value = II1 + 1
                Rs8.Fields("UNIT").Value = "ZZZZZ"
                Rs8.Update()
                II1 = II1 + 1
            End While
            ' REC counts the records read and selects the box pair each one fills.
            REC = 0
            ' After Requery the records are walked in the order of the UNIT index, so REC is the
            ' position in that order, not ITMREC.
            Rs8.Requery()
            Rs8.Index = "UNIT"
            Rs8.MoveFirst()
            While Not Rs8.EOF
                If Rs8.Fields("UNITQ").Value > 0 Then
                    ' Because & binds more loosely than +, "Text4" & REC + 30 names Text4 followed
                    ' by REC + 30: REC 0 fills Text40 and Text430, REC 10 fills Text410 and
                    ' Text440, matching the boxes read by the MEXICOPK branch.
                    Me.Controls("Text4" & REC).Text = Rs8.Fields("UNITQ").Value
                    ' Str always writes a period as decimal separator, so a fractional quantity is
                    ' detected here and kept with up to two decimals: UNITQ 12.5 with UNIT PCS
                    ' gives "12.5PCS,"; OptDes2 takes the unit text from CUNIT instead of UNIT.
                    If InStr(1, Str(Rs8.Fields("UNITQ").Value), ".") <> 0 Then
                        If OptDes2.Checked = True Then
                            Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "######.##") & Rs8.Fields("CUNIT").Value & ","
                        Else
                            Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "######.##") & Rs8.Fields("UNIT").Value & ","
                        End If
                        If ExpTableStru.PRTFORM = "MEXICOPK" Then
                            If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" Or Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "PZAS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" Or Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "JGOS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" Or Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "ROLLO,"
                            End If
                        End If
                    Else
                        ' Whole quantities print without decimals, e.g. 300 with unit SET gives
                        ' "300SET,".
                        If OptDes2.Checked = True Then
                            Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                        Else
                            Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & Rs8.Fields("UNIT").Value & ","
                        End If
                        If ExpTableStru.PRTFORM = "MEXICOPK" Then
                            If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" Or Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "PZAS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" Or Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "JGOS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" Or Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then
                                Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & "ROLLO,"
                            End If
                        End If
                    End If
                    REC = REC + 1
                Else
                    ' A quantity of zero or less, which every filler record has, stores 0 and a
                    ' single space, so the entry disappears after Trim.
                    Me.Controls("Text4" & REC).Text = 0
                    Me.Controls("Text4" & REC + 30).Text = Space(1)
                    REC = REC + 1
                End If
                Rs8.MoveNext()
            End While
        End If

        ' Joins the 18 entries after "TOTAL: "; blank entries trim to nothing, so "250PZAS," and
        ' "4JGOS," alone give "TOTAL: 250PZAS,4JGOS,".
        VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        ' A summary longer than 100 characters is split after the ninth entry: Text430 to Text438
        ' stay on the TOTAL line and Text439 to Text447 go to a second line in OMK; otherwise OMK
        ' is empty and no second row is written.
        If Len(VOTP1) > 100 Then
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
            OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        Else
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            OMK = ""
        End If
        ' Writes a blank row, the TOTAL line and, when OMK is not blank, its second line; the room
        ' check again asks for more than 3.5 line heights.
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
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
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
            ' On a page break the block is written after the spacer row plus one extra blank row.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)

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
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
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
        ' The package total is formatted to eight integer digits, a point and two decimals, e.g.
        ' TTPKG 1234567.5 gives "01234567.50"; the slices below rely on these fixed positions,
        ' which a total of 100000000 or more would shift.
        MSK2 = Format(TTPKG, "00000000.00")
        ' Characters 1-2 are the tens and units of millions: "01" in the example.
        ms1 = Mid(MSK2, 1, 2) '千位
        If ms1 = "00" Then
            ms1 = "M00"
        Else
            ' With Option Strict Off the string is compared as a number, so "01" to "09" are
            ' rebuilt as M plus both digits; every key ends up as M followed by two digits, M00 to
            ' M99.
            If ms1 < 10 Then
                ms1 = "M0" & Mid(ms1, 2, 1)
            Else
                ms1 = "M" & ms1
            End If
        End If

        ' Character 3 is the hundreds of thousands; a single digit d becomes M0d, e.g. "2" gives
        ' M02.
        ms2 = Mid(MSK2, 3, 1) '百位
        If ms2 = "0" Then
            ms2 = "M00"
        Else
            ms2 = "M0" & ms2

        End If
        ' Characters 4-5 are the tens and units of thousands, "34" giving M34 in the example.
        ms3 = Mid(MSK2, 4, 2) '十位
        If ms3 = "00" Then
            ms3 = "M00"
        Else
            If ms3 < 10 Then
                ms3 = "M0" & Mid(ms3, 2, 1)
            Else
                ms3 = "M" & ms3
            End If
        End If
        ' Character 6 is the hundreds digit, "5" giving M05.
        ms4 = Mid(MSK2, 6, 1) '百位
        If ms4 = "0" Then
            ms4 = "M00"
        Else
            ms4 = "M0" & ms4

        End If
        ' Characters 7-8 are the tens and units, "67" giving M67.
        ms5 = Mid(MSK2, 7, 2) '個位
        If ms5 = "00" Then
            ms5 = "M00"
        Else
            If ms5 < 10 Then
                ms5 = "M0" & Mid(ms5, 2, 1)
            Else
                ms5 = "M" & ms5
            End If
        End If

        ' Characters 10-11, after the point, are the two decimals, "50" giving M50.
        ms6 = Mid(MSK2, 10, 2) '角位
        If ms6 = "00" Then
            ms6 = "M00"
        Else
            If ms6 < 10 Then
                ms6 = "M0" & Mid(ms6, 2, 1)
            Else
                ms6 = "M" & ms6
            End If
        End If
        'FOR NEW GETUPLTR
        Call OpenUpLtrFile()
        ' Only the first record is read. Each key from ms1 to ms6 names a field of that record. A
        ' blank value leaves its segment, and its scale word, out of the sentence; THOUSAND stays
        ' after a non-blank hundred-thousands word.
        UpLtrRs.MoveFirst()
        ' For 1234567.50 the segments are the words stored in fields M01 plus MILLION, M02 plus
        ' HUNDRED, M34 plus THOUSAND, M05 plus HUNDRED, M67, and AND plus M50 plus CENTS, each
        ' starting with a space.
        NM11 = Trim(UpLtrRs.Fields(ms1).Value)
        If NM11 <> "" Then
            NM11 = " " & Trim(UpLtrRs.Fields(ms1).Value) & " MILLION"
        Else
            NM11 = Space(0)
        End If
        NM22 = Trim(UpLtrRs.Fields(ms2).Value)
        If NM22 <> "" Then
            NM22 = " " & Trim(UpLtrRs.Fields(ms2).Value) & " HUNDRED"
        Else
            NM22 = Space(0)
        End If
        NM33 = Trim(UpLtrRs.Fields(ms3).Value)
        If NM33 <> "" Then
            NM33 = " " & Trim(UpLtrRs.Fields(ms3).Value) & " THOUSAND"
        Else
            If NM22 <> "" Then NM33 = " THOUSAND" Else NM33 = Space(0)
        End If
        NM44 = Trim(UpLtrRs.Fields(ms4).Value)
        If NM44 <> "" Then
            NM44 = " " & Trim(UpLtrRs.Fields(ms4).Value) & " HUNDRED"
        Else
            NM44 = Space(0)
        End If
        NM55 = Trim(UpLtrRs.Fields(ms5).Value)
        If NM55 <> "" Then
            NM55 = " " & Trim(UpLtrRs.Fields(ms5).Value)
        Else
            NM55 = Space(0)
        End If
        NM66 = Trim(UpLtrRs.Fields(ms6).Value)
        If NM66 <> "" Then
            NM66 = " AND " & Trim(UpLtrRs.Fields(ms6).Value) & " CENTS"
        Else
            NM66 = Space(0)
        End If
        ' The recordset and its connection are closed right after the lookups, so OpenUpLtrFile
        ' has to run before every use of UpLtrRs, as it does above.
        UpLtrRs.Close()
        UpLtrConn.Close()
        ' The package unit from Text51 and ONLY close the sentence.
        VOTP1 = "SAY TOTAL: " & NM11 & NM22 & NM33 & NM44 & NM55 & NM66 & " " & Trim(Text51.Text) & " ONLY."
        ' A sentence over 78 characters is split after the hundreds segment: the first row keeps
        ' SAY TOTAL through NM44, and the second starts with a dash and three spaces, followed by
        ' units, cents, the unit word and ONLY.
        If Len(VOTP1) > 78 Then
            FASNME = "SAY TOTAL: " & NM11 & NM22 & NM33 & NM44
            OMK = "-   " & NM55 & NM66 & " " & Trim(Text51.Text) & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & NM11 & NM22 & NM33 & NM44 & NM55 & NM66 & " " & Trim(Text51.Text) & " ONLY."
            OMK = ""
        End If
        ' Writes a blank row, the sentence in one or two rows and another blank row, again only
        ' when more than 3.5 line heights remain.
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
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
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
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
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
            ' Page close as above; on the new page a blank row precedes the sentence, as in the
            ' no-break path.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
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
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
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
        ' Boxes Text833 to Text872, forty in all, hold footer lines printed in order; blank ones
        ' are skipped.
        For FR = 33 To 33 + 39
            ' GG, CC and DD are recomputed on every pass, before the blank test, so they always
            ' describe the current box.
            If IsNumeric(Me.Controls("Text8" & FR).Text) = True Then
                GG = "NUM"
                ' CC becomes the position of the first non-blank character within the first 80;
                ' setting HH to 80 ends the loop at the first hit.
                For HH = 1 To 80
                    If Trim(Mid(Me.Controls("Text8" & FR).Text, HH, 1)) <> "" Then
                        CC = HH
                        HH = 80
                    End If
                Next HH
                ' DD is that position plus the trimmed length, e.g. "  123" gives CC 3 and DD 6.
                DD = Len(Trim(Me.Controls("Text8" & FR).Text)) + CC
            Else
                GG = "CHR"
            End If
            If Trim(Me.Controls("Text8" & FR).Text) <> "" Then

                If PAGEREST > LINH * 1.5 Then

                    'SHOW FOOTER TEXT

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    ' The no-break and page-break paths set different font names for footer lines,
                    ' so a line printed right after a break uses the other font.
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    If GG = "NUM" Then
                        ' A numeric line is padded with 80 - DD + 36 spaces before a period; for
                        ' text without trailing spaces the result is always 116 characters, e.g. "
                        ' 123" (5) plus 110 spaces plus the period, so the period sits in the same
                        ' column on every numeric line.
                        oXL.Range(Range1).Value = Me.Controls("Text8" & FR).Text & Space(CInt(80 - DD + 36)) & "."
                    Else
                        oXL.Range(Range1).Value = Me.Controls("Text8" & FR).Text
                    End If
                    PAGEREST = PAGEREST - LINH
                Else
                    ' Same page close, after which the pending footer line is written on the new
                    ' page.
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn

                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5


                    'SHOW FOOTET TEXT

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "細明體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    If GG = "NUM" Then
                        oXL.Range(Range1).Value = Me.Controls("Text8" & FR).Text & Space(CInt(80 - DD + 36)) & "."
                    Else
                        oXL.Range(Range1).Value = Me.Controls("Text8" & FR).Text
                    End If
                    PAGEREST = PAGEREST - LINH

                End If

            End If
        Next FR

        'SIGNATURE
        'SHOW SIGN PIC
        If HavePic = "Y" Then
            ' The signature picture found at the start needs more than eight line heights;
            ' CaculatePictureSize is called directly when that much room is left.
            If PAGEREST > LINH * 8 Then
                CaculatePictureSize()
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                ' Otherwise the page is closed with a To be Continued footer that also absorbs the
                ' remaining height, and the next page's title is written before the picture.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                XFont = New System.Drawing.Font("標楷體", 11)
                Xsz = g.MeasureString("附註條款:", XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = ""
                ' Three quarters of PicHeight is charged against the fresh PAGEREST before
                ' CaculatePictureSize runs.
                PAGEREST = PAGEREST - PicHeight * 3 / 4
                CaculatePictureSize()
            End If


        End If

    End Sub

End Class
