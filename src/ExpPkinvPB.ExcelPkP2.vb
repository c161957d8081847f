' Writes the closing section of a packing document into the Excel sheet held in oXL, one row at a
' time, after the item rows that earlier code has already written. The section contains a totals
' line, the shipping-mark lines, a summary of quantities per unit, the TTPKG amount written out in
' words, free remark lines and, when a signature image file exists, the picture through
' CaculatePictureSize. Three shared counters drive the layout: RowTrn is the last used sheet row,
' PAGEREST is the height left on the current page, and Pag is the page number. Whenever a block
' would not fit, the method writes a page footer stretched over the remaining height and calls
' ExcelTitle to start the next page. The unit summary is built either from the Text40–Text417
' boxes (form MEXICOPK) or from the Rs8 recordset, and it always ends in Text430–Text447.
Imports Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every output row follows the same steps: advance RowTrn, build the addresses A{row} and
    ''' K{row} in Range1 and Range2, merge when the text should span the sheet, set the font and
    ''' alignment, set RowHeight, write the value, and subtract that height from PAGEREST. Apart
    ''' from the sheet, the method also changes RowTrn, PAGEREST, Pag, ProSinMdl01.SignHeight,
    ''' XFont, MTIT, FASNME, OMK, VOTP1, GG, CC, DD, ExpTableStru.REC and the Text4x text boxes.
    ''' </summary>
    Sub ExcelPkP2()
        ' FMT holds TTPKG in fixed digits; FMT1–FMT6 first hold slices of it and are then turned
        ' into field names of UpLtrRs; MON, HUD, UEN, HUD1, MEY1 and CEN hold the word groups,
        ' each starting with a space or being empty.
        Dim FMT, FMT1, FMT2, FMT3, FMT4, FMT5, FMT6, MON, HUD, UEN, HUD1, MEY1, CEN As Object
        Dim i, m As Integer
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
        ' Both picture flags are cleared before the probe, so a picture found on an earlier call
        ' does not carry over when the file has since been removed.
        ProSinMdl01.HavePic = ""
        ProSinMdl01.PicFileName = ""
        ' Dir returns an empty string when no file matches, so a non-empty result means the file
        ' exists. The probe order is BMP, then PNG, then JPG, and the first file found wins.
        If VB.Trim(VB.Dir("C:\JALMETRO\PKINSIGN.BMP")) <> "" Then
            ProSinMdl01.PicFileName = "C:\JALMETRO\PKINSIGN.BMP"
            ProSinMdl01.HavePic = "Y"
        Else
            If VB.Trim(VB.Dir("C:\JALMETRO\PKINSIGN.PNG")) <> "" Then
                ProSinMdl01.PicFileName = "C:\JALMETRO\PKINSIGN.PNG"
                ProSinMdl01.HavePic = "Y"
            Else
                If VB.Trim(VB.Dir("C:\JALMETRO\PKINSIGN.JPG")) <> "" Then
                    ProSinMdl01.PicFileName = "C:\JALMETRO\PKINSIGN.JPG"
                    ProSinMdl01.HavePic = "Y"
                End If
            End If
        End If
        ' More than 3.5 line heights must remain, because this block writes two rows (totals and a
        ' blank row); that leaves more than 1.5 LINH on the page afterwards. Otherwise the page is
        ' closed first and the totals go at the top of the next page.
        If PAGEREST > LINH * 3.5 Then
            ' A1:K1-style addresses are rebuilt from RowTrn for every row, so RowTrn must already
            ' point at the last written row when the method is entered.
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            ' There are three layouts: with OptKind2 checked, the measurement part is omitted;
            ' otherwise FRTCAC "2" prints the measurement in CBM and any other value prints it in
            ' CFT.
            If OptKind2.Checked = True Then
                ' Each number is right-aligned in a fixed-width field by prefixing Space(width -
                ' length). For example, TTPKG 120 formats as "120", so three spaces are added to
                ' fill six characters; TTNW 1234.5 formats as "1234.50" (7 characters), so three
                ' spaces fill ten. A value longer than its field gives Space a negative length,
                ' which raises an ArgumentException.
                oXL.Range(Range1).Text = "TOTAL:  " & VB.Space(6 - VB.Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & VB.Space(15 - VB.Len(Text51.Text)) & VB.Space(1) & VB.Space(10) & "N.W.:  " & VB.Space(10 - VB.Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & VB.Space(10) & "G.W.:  " & VB.Space(9 - VB.Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "######0.00") & Text52.Text & VB.Space(10) & VB.Space(9)
            Else
                If ExpTableStru.FRTCAC = "2" Then
                    oXL.Range(Range1).Text = "TOTAL:  " & VB.Space(6 - VB.Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & VB.Space(15 - VB.Len(Text51.Text)) & VB.Space(1) & VB.Space(10) & "N.W.:  " & VB.Space(10 - VB.Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "######0.00") & Text52.Text & VB.Space(10) & "G.W.:  " & VB.Space(10 - VB.Len(Format(TTGW, "######0.00"))) & Format(TTGW, "######0.00") & Text52.Text & VB.Space(10) & "MEA:  " & VB.Space(9 - VB.Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CBM"
                Else
                    oXL.Range(Range1).Text = "TOTAL:  " & VB.Space(6 - VB.Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & VB.Space(15 - VB.Len(Text51.Text)) & VB.Space(1) & VB.Space(10) & "N.W.:  " & VB.Space(10 - VB.Len(Format(TTNW, "######0.00"))) & Format(TTNW, "######0.00") & Text52.Text & VB.Space(10) & "G.W.:  " & VB.Space(10 - VB.Len(Format(TTGW, "######0.00"))) & Format(TTGW, "######0.00") & Text52.Text & VB.Space(10) & "MEA:  " & VB.Space(9 - VB.Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT"
                End If
            End If
            ' The height of the totals row and of the following blank row are each taken off
            ' PAGEREST, keeping it equal to the space still free on the page.
            PAGEREST = PAGEREST - LINH
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        Else
            ' Page break: PAGEREST is clamped at zero so that a slightly overfilled page does not
            ' make the footer row shorter than LINH. The footer row then absorbs all the remaining
            ' height, so the next row written lands on a new page.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' For example, with LINH 15 and 20 units left, the footer row is 35 high and fills the
            ' page exactly.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & VB.Format(Pag, "####") & "     "
            Pag = Pag + 1
            ' SignHeight grows by one full page per break, and PAGEREST is reset to a whole
            ' PAGEHIGH before ExcelTitle runs, with MTIT set to "2" for that call.
            ProSinMdl01.SignHeight += PAGEHIGH : PAGEREST = PAGEHIGH : MTIT = "2" : ExcelTitle()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' A 5-unit spacer row with a top border separates the new page heading from the
            ' content, and its height is deducted from PAGEREST like any other row.
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5
            RowTrn = RowTrn + 1
            Range1 = CStr("A") & CStr(RowTrn) : Range2 = CStr("K") & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            If OptKind2.Checked = True Then
                ' The same three totals layouts are written here as in the branch above, so that
                ' the totals appear in the same form on the new page; only some padding widths
                ' differ (9 instead of 10).
                oXL.Range(Range1).Text = "TOTAL:  " & VB.Space(6 - VB.Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & VB.Space(15 - VB.Len(Text51.Text)) & VB.Space(1) & VB.Space(10) & "N.W.:  " & VB.Space(9 - VB.Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & VB.Space(10) & "G.W.:  " & VB.Space(9 - VB.Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & VB.Space(10) & VB.Space(9)
            Else
                If ExpTableStru.FRTCAC = "2" Then
                    oXL.Range(Range1).Text = "TOTAL:  " & VB.Space(6 - VB.Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & VB.Space(15 - VB.Len(Text51.Text)) & VB.Space(1) & VB.Space(10) & "N.W.:  " & VB.Space(9 - VB.Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & VB.Space(10) & "G.W.:  " & VB.Space(9 - VB.Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & VB.Space(10) & "MEA:  " & VB.Space(9 - VB.Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CBM"
                Else
                    oXL.Range(Range1).Text = "TOTAL:  " & VB.Space(6 - VB.Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & VB.Space(15 - VB.Len(Text51.Text)) & VB.Space(1) & VB.Space(10) & "N.W.:  " & VB.Space(9 - VB.Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & VB.Space(10) & "G.W.:  " & VB.Space(9 - VB.Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & VB.Space(10) & "MEA:  " & VB.Space(9 - VB.Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT"
                End If
            End If
            ' Two rows are deducted again (totals and blank), leaving PAGEREST equal to the free
            ' height below the totals on the new page.
            PAGEREST = PAGEREST - LINH
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        End If
        ' Shipping marks come from the boxes Text80–Text89, in order. Empty boxes are skipped
        ' entirely, so they use no rows and no page height.
        For i = 0 To 9
            If VB.Trim(Me.Controls("Text8" & CStr(i)).Text) <> "" Then
                ' Each mark needs one LINH row. Requiring 1.5 LINH keeps at least half a line free
                ' after the row is written.
                If PAGEREST > LINH * 1.5 Then
                    If i = 0 Then
                        ' Marks start in column B. The first box gets the "SHIPPING MARK: " label;
                        ' if Text80 is empty, the later marks print without any label.
                        RowTrn += 1 : Range1 = "B" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = "SHIPPING MARK: " & Me.Controls("Text8" & CStr(i)).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        ' Continuation marks are indented by 33 spaces, with no label.
                        RowTrn += 1 : Range1 = "B" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = VB.Space(33) & Me.Controls("Text8" & CStr(i)).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                Else
                    ' The page break is the same as at the totals; the mark is then written as the
                    ' first content row of the new page, with the label applied by the same i = 0
                    ' test.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & VB.Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    ProSinMdl01.SignHeight += PAGEHIGH : PAGEREST = PAGEHIGH : MTIT = "2" : ExcelTitle()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
                    If i = 0 Then
                        RowTrn += 1 : Range1 = "B" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = "SHIPPING MARK: " & Me.Controls("Text8" & CStr(i)).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        RowTrn += 1 : Range1 = "B" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = VB.Space(33) & Me.Controls("Text8" & CStr(i)).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            End If
        Next i
        ' For form MEXICOPK, the per-unit quantities already in Text40–Text49 and Text410–Text417
        ' are turned into labelled strings in Text430–Text447, slot by slot.
        If ExpTableStru.PRTFORM = "MEXICOPK" Then
            ' Comparing the box text with 0 converts it to a number, so each of these boxes must
            ' hold numeric text. Format "########" rounds to a whole number: 12.6 becomes
            ' "13PZAS,". A zero quantity leaves a single space, which the later Trim removes from
            ' the summary.
            If Text40.Text <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then Text430.Text = Format(CDbl(Text40.Text), "########") & "PZAS," Else Text430.Text = Format(CDbl(Text40.Text), "########") & "PCS,"
            Else
                Text430.Text = VB.Space(1)
            End If
            If Text41.Text <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then Text431.Text = Format(CDbl(Text41.Text), "########") & "JGOS," Else Text431.Text = Format(CDbl(Text41.Text), "########") & "SETS,"
            Else
                Text431.Text = VB.Space(1)
            End If
            If Text42.Text <> 0 Then
                ' Under this form, the kits slot is always set to one space, so kits never appear
                ' in the summary line.
                If ExpTableStru.PRTFORM = "MEXICOPK" Then Text432.Text = VB.Space(1) Else Text432.Text = Format(CDbl(Text42.Text), "########") & "KITS,"
            Else
                Text432.Text = VB.Space(1)
            End If
            If Text43.Text <> 0 Then
                ' The choice between UDS and UNITS depends on what Text433 contains before it is
                ' overwritten. After this runs, the box holds the labelled text, so a later call
                ' sees that text instead of "UDS".
                If VB.Trim(Text433.Text) = "UDS" Then Text433.Text = Format(CDbl(Text43.Text), "########") & "UDS," Else Text433.Text = Format(CDbl(Text43.Text), "########") & "UNITS,"
            Else
                Text433.Text = VB.Space(1)
            End If
            If Text44.Text <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLO," Else Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLS,"
            Else
                Text434.Text = VB.Space(1)
            End If
            If Text45.Text <> 0 Then
                ' The remaining slots use fixed English unit words, each ending in a comma so that
                ' the trimmed slots join into one list.
                Text435.Text = Format(CDbl(Text45.Text), "########") & "METER,"
            Else
                Text435.Text = VB.Space(1)
            End If
            If Text46.Text <> 0 Then
                Text436.Text = Format(CDbl(Text46.Text), "########") & "KGS,"
            Else
                Text436.Text = VB.Space(1)
            End If
            If Text47.Text <> 0 Then
                Text437.Text = Format(CDbl(Text47.Text), "########") & "GROSS,"
            Else
                Text437.Text = VB.Space(1)
            End If
            If Text48.Text <> 0 Then
                Text438.Text = Format(CDbl(Text48.Text), "########") & "DOZEN,"
            Else
                Text438.Text = VB.Space(1)
            End If
            If Text49.Text <> 0 Then
                Text439.Text = Format(CDbl(Text49.Text), "########") & "BOXES,"
            Else
                Text439.Text = VB.Space(1)
            End If
            If Text410.Text <> 0 Then
                Text440.Text = Format(CDbl(Text410.Text), "########") & "BAGS,"
            Else
                Text440.Text = VB.Space(1)
            End If
            If Text411.Text <> 0 Then
                Text441.Text = Format(CDbl(Text411.Text), "########") & "PAIRS,"
            Else
                Text441.Text = VB.Space(1)
            End If
            If Text412.Text <> 0 Then
                Text442.Text = Format(CDbl(Text412.Text), "########") & "CARDS,"
            Else
                Text442.Text = VB.Space(1)
            End If
            If Text413.Text <> 0 Then
                Text443.Text = Format(CDbl(Text413.Text), "########") & "FEET,"
            Else
                Text443.Text = VB.Space(1)
            End If
            If Text414.Text <> 0 Then
                Text444.Text = Format(CDbl(Text414.Text), "########") & "POUND,"
            Else
                Text444.Text = VB.Space(1)
            End If
            If Text415.Text <> 0 Then
                Text445.Text = Format(CDbl(Text415.Text), "########") & "BOT,"
            Else
                Text445.Text = VB.Space(1)
            End If
            If Text416.Text <> 0 Then
                Text446.Text = Format(CDbl(Text416.Text), "########") & "NOS,"
            Else
                Text446.Text = VB.Space(1)
            End If
            If Text417.Text <> 0 Then
                ' The last slot has no trailing comma; whether the joined list ends with a comma
                ' therefore depends on which slot is the last non-zero one.
                Text447.Text = Format(CDbl(Text417.Text), "########") & "DRU"
            Else
                Text447.Text = VB.Space(1)
            End If
        Else
            ' Otherwise the summary is built from Rs8. The recordset is first padded with filler
            ' records until it holds 18, one for each slot Text40–Text417. For example, 3 existing
            ' records receive 15 filler records, with ITMREC 4 to 18.
            ProSinMdl01.II1 = Rs8.RecordCount
            Do Until ProSinMdl01.II1 >= 18
                Rs8.AddNew()
                For i = 0 To Rs8.Fields.Count - 1
                    ' Type 202 is ADO's variable-length Unicode string; these fields are set to an
                    ' empty string, and every other field gets 0, so the filler records count as
                    ' zero quantities.
                    If Rs8.Fields(i).Type = 202 Then
                        Rs8.Fields(i).Value = ""
                    Else
                        Rs8.Fields(i).Value = 0
                    End If
                Next i
                ' The filler records continue the ITMREC numbering, and UNIT "ZZZZZ" normally
                ' sorts after real unit codes under the UNIT index. Their UNITQ of 0 makes them
                ' blank slots.
                Rs8.Fields("ITMREC").Value = ProSinMdl01.II1 + 1
                Rs8.Fields("UNIT").Value = "ZZZZZ"
                Rs8.Update()
                ProSinMdl01.II1 = ProSinMdl01.II1 + 1
            Loop
            ' REC is the slot counter: REC 0–17 addresses Text40–Text49 and Text410–Text417, and
            ' REC + 30 addresses Text430–Text447. Requery makes the added records visible before
            ' the UNIT index sets the order in which the slots are filled.
            ExpTableStru.REC = 0
            Rs8.Requery()
            Rs8.Index = "UNIT"
            Rs8.MoveFirst()
            Do Until Rs8.EOF
                ' A positive quantity first goes into its Text4 box as it is; the summary text is
                ' then built by parsing that box again with CDbl.
                If Rs8.Fields("UNITQ").Value > 0 Then
                    Me.Controls("Text4" & ExpTableStru.REC).Text = Rs8.Fields("UNITQ").Value
                    'str() not allow ",", if amout in 10000  will show (10,000) 
                    'If there is decimal number then add decimal number 
                    If InStr(1, Str(Rs8.Fields("UNITQ").Value), ".") Then
                        ' Decimal quantities use "######.##", so 12.5 prints as "12.5" without a
                        ' trailing zero. When OptDes2 is checked, the label comes from CUNIT
                        ' instead of UNIT.
                        If OptDes2.Checked = True Then
                            Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "######.##") & Rs8.Fields("CUNIT").Value & ","
                        Else
                            Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "######.##") & Rs8.Fields("UNIT").Value & ","
                        End If
                        If ExpTableStru.PRTFORM = "MEXICOPK" Then
                            If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" Or Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "PZAS,"
                            If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" Or Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "JGOS,"
                            If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" Or Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "ROLLO,"
                        End If
                    Else
                        ' Whole quantities use "########"; for example, 300 with unit PCS gives
                        ' "300PCS,".
                        If OptDes2.Checked = True Then
                            Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                        Else
                            Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & Rs8.Fields("UNIT").Value & ","
                        End If
                        If ExpTableStru.PRTFORM = "MEXICOPK" Then
                            If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" Or Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "PZAS,"
                            If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" Or Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "JGOS,"
                            If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" Or Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "ROLLO,"
                        End If
                    End If
                    ExpTableStru.REC += 1
                Else
                    ' A zero or negative quantity, including every filler record, sets the box to
                    ' 0 and the summary slot to one space, which disappears when the slots are
                    ' joined.
                    Me.Controls("Text4" & ExpTableStru.REC).Text = 0
                    Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = VB.Space(1)
                    ExpTableStru.REC += 1
                End If
                Rs8.MoveNext()
            Loop
        End If
        ' The 18 slots are trimmed and joined in slot order, so blank slots vanish. For example,
        ' 120 PZAS and 5 JGOS give "TOTAL: 120PZAS,5JGOS,".
        VOTP1 = "TOTAL: " & VB.Trim(Text430.Text) & VB.Trim(Text431.Text) & VB.Trim(Text432.Text) & VB.Trim(Text433.Text) & VB.Trim(Text434.Text) & VB.Trim(Text435.Text) & VB.Trim(Text436.Text) & VB.Trim(Text437.Text) & VB.Trim(Text438.Text) & VB.Trim(Text439.Text) & VB.Trim(Text440.Text) & VB.Trim(Text441.Text) & VB.Trim(Text442.Text) & VB.Trim(Text443.Text) & VB.Trim(Text444.Text) & VB.Trim(Text445.Text) & VB.Trim(Text446.Text) & VB.Trim(Text447.Text)
        ' A line longer than 100 characters is split into two lines: slots Text430–Text438 stay
        ' after "TOTAL: " in FASNME, and slots Text439–Text447 move to OMK. Otherwise everything
        ' stays in FASNME and OMK is emptied.
        If VB.Len(VOTP1) > 100 Then
            FASNME = "TOTAL: " & VB.Trim(Text430.Text) & VB.Trim(Text431.Text) & VB.Trim(Text432.Text) & VB.Trim(Text433.Text) & VB.Trim(Text434.Text) & VB.Trim(Text435.Text) & VB.Trim(Text436.Text) & VB.Trim(Text437.Text) & VB.Trim(Text438.Text)
            OMK = VB.Trim(Text439.Text) & VB.Trim(Text440.Text) & VB.Trim(Text441.Text) & VB.Trim(Text442.Text) & VB.Trim(Text443.Text) & VB.Trim(Text444.Text) & VB.Trim(Text445.Text) & VB.Trim(Text446.Text) & VB.Trim(Text447.Text)
        Else
            FASNME = "TOTAL: " & VB.Trim(Text430.Text) & VB.Trim(Text431.Text) & VB.Trim(Text432.Text) & VB.Trim(Text433.Text) & VB.Trim(Text434.Text) & VB.Trim(Text435.Text) & VB.Trim(Text436.Text) & VB.Trim(Text437.Text) & VB.Trim(Text438.Text) & VB.Trim(Text439.Text) & VB.Trim(Text440.Text) & VB.Trim(Text441.Text) & VB.Trim(Text442.Text) & VB.Trim(Text443.Text) & VB.Trim(Text444.Text) & VB.Trim(Text445.Text) & VB.Trim(Text446.Text) & VB.Trim(Text447.Text)
            OMK = ""
        End If
        ' This block writes up to three rows: a blank row, FASNME and, if present, OMK. More than
        ' 3.5 LINH therefore leaves at least half a line free.
        If PAGEREST > LINH * 3.5 Then
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH

            ' The second row is written only when the summary was split, so a short summary uses
            ' one row less.
            If VB.Trim(OMK) <> "" Then
                RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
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
            ' After the page break, the blank separator row is written again, so the summary has
            ' the same spacing at the top of the new page.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & VB.Format(Pag, "####") & "     "
            Pag = Pag + 1
            ProSinMdl01.SignHeight += PAGEHIGH : PAGEREST = PAGEHIGH : MTIT = "2" : ExcelTitle()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5

            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            If VB.Trim(OMK) <> "" Then
                RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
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
        ' "00000000.00" always gives eight integer digits, a point and two decimals, so fixed
        ' character positions can be sliced: 1–2 are millions, 3 is hundred-thousands, 4–5 are
        ' thousands, 6 is hundreds, 7–8 are tens and units, and 10–11 are cents. TTPKG must be
        ' below 100,000,000, or the positions shift.
        FMT = VB.Format(TTPKG, "00000000.00")
        FMT1 = VB.Mid(FMT, 1, 2)
        ' Each slice becomes a field name "M" plus two digits; a single digit gets a leading 0.
        ' For example, 2050.75 formats as "00002050.75" and yields the field names M00, M00, M02,
        ' M00, M50 and M75.
        If FMT1 = "00" Then FMT1 = "M00" Else If CDbl(FMT1) < 10 Then FMT1 = "M0" & VB.Mid(FMT1, 2, 1) Else FMT1 = "M" & FMT1
        FMT2 = VB.Mid(FMT, 3, 1)
        If FMT2 = "0" Then FMT2 = "M00" Else FMT2 = "M0" + FMT2
        FMT3 = VB.Mid(FMT, 4, 2)
        If FMT3 = "00" Then FMT3 = "M00" Else If CDbl(FMT3) < 10 Then FMT3 = "M0" & VB.Mid(FMT3, 2, 1) Else FMT3 = "M" & FMT3
        FMT4 = VB.Mid(FMT, 6, 1)
        If FMT4 = "0" Then FMT4 = "M00" Else FMT4 = "M0" & FMT4
        FMT5 = VB.Mid(FMT, 7, 2)
        If FMT5 = "00" Then FMT5 = "M00" Else If CDbl(FMT5) < 10 Then FMT5 = "M0" & VB.Mid(FMT5, 2, 1) Else FMT5 = "M" & FMT5
        FMT6 = VB.Mid(FMT, 10, 2)
        If FMT6 = "00" Then FMT6 = "M00" Else If CDbl(FMT6) < 10 Then FMT6 = "M0" & VB.Mid(FMT6, 2, 1) Else FMT6 = "M" & FMT6

        ' OpenUpLtrFile opens the word table; all six fields are read from its first record, and
        ' then the recordset and the connection are both closed.
        OpenUpLtrFile()
        ExpOdrToHistory.UpLtrRs.MoveFirst()
        ' The words come from the first record of UpLtrRs only; the column is picked by the field
        ' name built above. If a field trims to empty, its whole group is dropped, scale word
        ' included, except that THOUSAND stays after a hundred-thousands word. That keeps zero
        ' groups out of the sentence.
        MON = VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT1).Value)
        If MON <> "" Then
            MON = " " & VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT1).Value) & " MILLION"
        Else
            MON = VB.Space(0)
        End If
        HUD = VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT2).Value)
        If HUD <> "" Then
            HUD = " " & VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT2).Value) & " HUNDRED"
        Else
            HUD = VB.Space(0)
        End If
        UEN = VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT3).Value)
        If UEN <> "" Then
            UEN = " " & VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT3).Value) & " THOUSAND"
        Else
            If HUD <> "" Then UEN = " THOUSAND" Else UEN = VB.Space(0)
        End If
        HUD1 = VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT4).Value)
        If HUD1 <> "" Then
            HUD1 = " " & VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT4).Value) & " HUNDRED"
        Else
            HUD1 = VB.Space(0)
        End If
        ' The tens-and-units group has no scale word, and the cents group becomes " AND … CENTS".
        ' Because every piece starts with its own space, the pieces can be concatenated directly.
        MEY1 = VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT5).Value)
        If MEY1 <> "" Then
            MEY1 = " " & VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT5).Value)
        Else
            MEY1 = VB.Space(0)
        End If
        CEN = VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT6).Value)
        If CEN <> "" Then
            CEN = " AND " & VB.Trim(ExpOdrToHistory.UpLtrRs.Fields(FMT6).Value) & " CENTS"
        Else
            CEN = VB.Space(0)
        End If
        ' The recordset and its connection are closed here, so any later use of the word table has
        ' to call OpenUpLtrFile again.
        ExpOdrToHistory.UpLtrRs.Close()
        ExpOdrToHistory.UpLtrConn.Close()
        ' For TTPKG 1234567 this reads "SAY TOTAL:" followed by the words in M01 with MILLION, M02
        ' with HUNDRED, M34 with THOUSAND, M05 with HUNDRED, then M67, and finally the Text51 unit
        ' and "ONLY.".
        VOTP1 = "SAY TOTAL: " & MON & HUD & UEN & HUD1 & MEY1 & CEN & " " & VB.Trim(Text51.Text) & " ONLY."
        ' A sentence longer than 78 characters is split into two lines after the hundreds group:
        ' FASNME keeps the part up to HUD1, and OMK starts with "-   " followed by the tens, the
        ' cents, the unit and "ONLY.".
        If VB.Len(VOTP1) > 78 Then
            FASNME = "SAY TOTAL: " & MON & HUD & UEN & HUD1
            OMK = "-   " & MEY1 & CEN & " " & VB.Trim(Text51.Text) & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & MON & HUD & UEN & HUD1 & MEY1 & CEN & " " & VB.Trim(Text51.Text) & " ONLY."
            OMK = ""
        End If
        ' This block writes up to four rows (blank, FASNME, optional OMK, and a trailing blank),
        ' so from just above 3.5 LINH it can leave PAGEREST at about -0.5 LINH. The next page
        ' break clamps that value to zero.
        If PAGEREST > LINH * 3.5 Then
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            If VB.Trim(OMK) <> "" Then
                RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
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
            ' The trailing blank row separates the amount in words from the remark lines that
            ' follow.
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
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
            ' After the page break, the leading blank row, the sentence rows and the trailing
            ' blank row are written in the same order as above.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & VB.Format(Pag, "####") & "     "
            Pag = Pag + 1
            ProSinMdl01.SignHeight += PAGEHIGH : PAGEREST = PAGEHIGH : MTIT = "2" : ExcelTitle()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5

            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FASNME
            PAGEREST = PAGEREST - LINH
            If VB.Trim(OMK) <> "" Then
                RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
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

            RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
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
        ' Remark lines come from the 40 boxes Text833–Text872. Each box is classified before the
        ' empty check; an empty box counts as "CHR" and is then skipped.
        For i = 33 To 72
            ' For numeric text, CC receives the 1-based position of the first non-blank character
            ' within the first 80, and DD is the trimmed length plus CC, which is one past the
            ' last character.
            If IsNumeric(Me.Controls("Text8" & CStr(i)).Text) Then
                GG = "NUM"
                ' Setting m to 80 makes Next step past the loop limit, so only the first non-blank
                ' position is kept.
                For m = 1 To 80
                    If VB.Trim(VB.Mid(Me.Controls("Text8" & CStr(i)).Text, m, 1)) <> "" Then
                        CC = m
                        m = 80
                    End If
                Next m
                ' For example, "  123" has CC 3 and trimmed length 3, so DD is 6.
                DD = VB.Len(VB.Trim(Me.Controls("Text8" & CStr(i)).Text)) + CC
            Else
                GG = "CHR"
            End If
            If VB.Trim(Me.Controls("Text8" & CStr(i)).Text) <> "" Then
                If PAGEREST > LINH * 1.5 Then
                    RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    If GG = "NUM" Then
                        ' The padding is 116 - DD spaces. When the text has no trailing blanks,
                        ' its length is DD - 1, so the period always lands at column 116 whatever
                        ' the indent: for "  123", 5 characters plus 110 spaces put the "." at
                        ' column 116.
                        oXL.Range(Range1).Value = Me.Controls("Text8" & CStr(i)).Text & VB.Space(80 - DD + 36) & "."
                    Else
                        oXL.Range(Range1).Value = Me.Controls("Text8" & CStr(i)).Text
                    End If
                    PAGEREST = PAGEREST - LINH
                Else
                    ' Page break, then the remark is written as the first content row of the new
                    ' page, with the same numeric padding; the font name set here differs from the
                    ' one used in the branch above.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & VB.Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    ProSinMdl01.SignHeight += PAGEHIGH : PAGEREST = PAGEHIGH : MTIT = "2" : ExcelTitle()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
                    RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "細明體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    If GG = "NUM" Then
                        oXL.Range(Range1).Value = Me.Controls("Text8" & CStr(i)).Text & VB.Space(80 - DD + 36) & "."
                    Else
                        oXL.Range(Range1).Value = Me.Controls("Text8" & CStr(i)).Text
                    End If
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next i
        ' The signature picture is placed only when one of the probed files was found at the
        ' start.
        If ProSinMdl01.HavePic = "Y" Then
            ' More than eight line heights must remain; otherwise the picture moves to a new page
            ' marked "To be Continued".
            If PAGEREST > LINH * 8 Then
                CaculatePictureSize()
            Else
                If PAGEREST < 0 Then PAGEREST = 0
                ' This footer absorbs the remaining height like the other page breaks, but its
                ' text adds "To be Continued" after the page number.
                RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & VB.Format(Pag, "####") & "   To be Continued "
                Pag = Pag + 1
                ' PAGEREST is reset to a full page and ExcelTitle is called with MTIT "2", as in
                ' the other page breaks.
                PAGEREST = PAGEHIGH : MTIT = "2" : ExcelTitle()
                ' The fixed label is measured with g in the new 11-point font, and the size is
                ' stored in the shared Xsz; the bold row below is written empty.
                XFont = New System.Drawing.Font("標楷體", 11) : Xsz = g.MeasureString("附註條款:", XFont)
                RowTrn += 1 : Range1 = "A" & CStr(RowTrn) : Range2 = "K" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = ""
                ' Three quarters of PicHeight is reserved from PAGEREST before CaculatePictureSize
                ' runs, so PAGEREST already accounts for the picture.
                PAGEREST = PAGEREST - ProSinMdl01.PicHeight * 3 / 4
                CaculatePictureSize()
            End If
        End If
    End Sub
End Class
