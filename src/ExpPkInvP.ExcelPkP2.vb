' Writes the closing section of a packing list into the Excel sheet held in oXL, one merged A-to-K
' row at a time. It writes the package, weight and measurement totals, up to ten shipping-mark
' lines, a per-unit quantity summary, the package count in words, up to forty free-text lines and,
' when a signature image file exists, the picture. Every row advances RowTrn and subtracts its
' height from PAGEREST. Before each block the remaining height is checked, and when too little is
' left a footer row stretched over the rest of the page is written, Pag advances and ExcelTitle
' starts the next page. TTPKG, TTNW, TTGW, TTMEA, the Rs8 recordset and the form's text boxes must
' be filled before ExcelPkP2 runs.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs straight through in a fixed order, and each block reads PAGEREST as the block before it
    ''' left it, so moving blocks changes where page breaks fall. As side effects it rewrites the
    ''' quantity and label text boxes, and it opens and closes the number-word recordset through
    ''' OpenUpLtrFile.
    ''' </summary>
    Public Sub ExcelPkP2()
        XFont = New Font("TIMES NEW ROMAN", 10)
        ' HavePic and PicFileName are cleared first, so a picture found on an earlier run is not
        ' used when no file exists now.
        HavePic = ""
        PicFileName = ""
        ' The lookup tries BMP first, then PNG, then JPG, and only the first file found is used.
        ' Dir returns an empty string when nothing matches, so with no file HavePic stays empty
        ' and the picture step at the end is skipped.
        If Trim(Dir("C:\TOPEXP\PKINSIGN.BMP", FileAttribute.Normal)) <> "" Then
            PicFileName = "C:\TOPEXP\PKINSIGN.BMP" : HavePic = "Y"
        Else
            If Trim(Dir("C:\TOPEXP\PKINSIGN.PNG", FileAttribute.Normal)) <> "" Then
                PicFileName = "C:\TOPEXP\PKINSIGN.PNG" : HavePic = "Y"
            Else
                If Trim(Dir("C:\TOPEXP\PKINSIGN.JPG", FileAttribute.Normal)) <> "" Then
                    PicFileName = "C:\TOPEXP\PKINSIGN.JPG" : HavePic = "Y"
                End If
            End If
        End If
        ' The totals block writes two rows, the totals and a blank row, so it stays on this page
        ' only when more than three and a half line heights remain. With LINH = 15 this needs
        ' PAGEREST above 52.5; otherwise the Else branch breaks the page first.
        If PAGEREST > LINH * 3.5 Then
            If OptKind2.Checked = True Then
            Else
            End If
            ' RowTrn always holds the last written row, so it is incremented before each new row,
            ' and Range1 and Range2 then span columns A to K of that row.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            ' Merging A:K turns the totals into one long text cell, so positions inside it come
            ' only from the padding spaces built into the string.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            ' When OptKind2 is checked the measurement part is left out. Otherwise an FRTCAC value
            ' of "2" labels the measurement CBM and any other value labels it CFT.
            If OptKind2.Checked = True Then
                ' Each number is right-aligned in a fixed width by prefixing Space(width minus
                ' formatted length). For TTPKG = 125, Format gives "125", so three spaces make six
                ' characters. Text51 follows the count and is padded to 15 characters, and Text52
                ' follows both weights. The padding assumes the count fits in six characters and
                ' Text51 in fifteen.
                oXL.Range(Range1).Text = "TOTAL:" & "  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:" & "  " & Space(10 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:" & "  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "######0.00") & Text52.Text & Space(10) & Space(9)
            Else
                If ExpTableStru.FRTCAC = "2" Then
                    oXL.Range(Range1).Text = "TOTAL:" & "  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:" & "  " & Space(10 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "######0.00") & Text52.Text & Space(10) & "G.W.:" & "  " & Space(10 - Len(Format(TTGW, "######0.00"))) & Format(TTGW, "######0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CBM"
                Else
                    oXL.Range(Range1).Text = "TOTAL:" & "  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:" & "  " & Space(10 - Len(Format(TTNW, "######0.00"))) & Format(TTNW, "######0.00") & Text52.Text & Space(10) & "G.W.:" & "  " & Space(10 - Len(Format(TTGW, "######0.00"))) & Format(TTGW, "######0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT"
                End If
            End If
            ' PAGEREST holds the height left on the current page and is reduced by exactly the
            ' height given to each row.
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            ' This is an unmerged blank spacer row after the totals, and it also costs one line
            ' height.
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        Else
            ' A negative remainder is clamped to zero, so the footer height LINH + PAGEREST below
            ' is never less than one line.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' The footer row takes up the rest of the page. With LINH = 15 and PAGEREST = 30 it is
            ' 45 high, so the next row begins the following page.
            oXL.Range(Range1).RowHeight = (LINH + PAGEREST)
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            ' The bookkeeping for the new page happens before the title: the page counter moves
            ' on, ProSinMdl01.SignHeight grows by one full page height, PAGEREST is reset to
            ' PAGEHIGH and MTIT is set to "2" ahead of the ExcelTitle call.
            Pag = Pag + 1 : ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH : PAGEREST = PAGEHIGH : MTIT = "2"
            ' XFont is reset to FONTSZ here, whereas the other page-break paths in this method
            ' reset it to size 10.
            ExcelTitle() : XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            ' Under the new heading comes a 5-point row with a top border across A:K. Its 5 is
            ' subtracted from PAGEREST so the page budget stays exact.
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 5
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 5
            ' The totals row is then written as the first content of the new page, with the same
            ' layout choices as the in-place branch.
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
            If OptKind2.Checked = True Then
                ' In this branch every weight field is padded to nine characters, while the
                ' in-place branch above pads most of them to ten.
                oXL.Range(Range1).Text = "TOTAL:" & "  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:" & "  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:" & "  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & Space(9)
            Else
                If ExpTableStru.FRTCAC = "2" Then
                    oXL.Range(Range1).Text = "TOTAL:" & "  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:" & "  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:" & "  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CBM"
                Else
                    oXL.Range(Range1).Text = "TOTAL:" & "  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:" & "  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:" & "  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT"
                End If
            End If
            ' Two line heights are taken in total, one for the totals row and one for the blank
            ' row that follows.
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
        End If

        ' Shipping marks come from the boxes Text80 to Text89, and blank boxes are skipped. The
        ' "SHIPPING MARK: " prefix therefore appears only when Text80 itself has text. Each mark
        ' line starts at column B, not A.
        Dim IO As Integer
        For IO = 0 To 9
            If Trim(Me.Controls("Text8" & IO).Text) <> "" Then
                ' A single row needs only more than one and a half line heights to stay on this
                ' page.
                If PAGEREST > LINH * 1.5 Then
                    If IO = 0 Then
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
                        oXL.Range(Range1).Text = "SHIPPING MARK: " & Me.Controls("Text8" & IO).Text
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
                        oXL.Range(Range1).Text = Space(33) & Me.Controls("Text8" & IO).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                Else
                    ' When there is not enough room, the page is closed with a stretched footer
                    ' and a new title, and then this mark line is written as the first content of
                    ' the new page.
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    ' The footer height follows the same rule as above: one line plus whatever
                    ' height was left, clamped at zero.
                    oXL.Range(Range1).RowHeight = (LINH + PAGEREST)
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1 : ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH : PAGEREST = PAGEHIGH : MTIT = "2"
                    ExcelTitle() : XFont = New Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
                    ' After the break, the same IO = 0 test chooses between the prefix and the
                    ' indentation.
                    If IO = 0 Then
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
                        oXL.Range(Range1).Text = "SHIPPING MARK: " & Me.Controls("Text8" & IO).Text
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
                        oXL.Range(Range1).Text = Space(33) & Me.Controls("Text8" & IO).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            End If
        Next IO

        ' This block fills the summary labels Text430 to Text447 with one "count + unit," piece
        ' each, or with a single space, in the same order as the quantity boxes. Under MEXICOPK
        ' the counts are read from Text40 to Text417 and given fixed unit words. Otherwise the
        ' labels are rebuilt from the Rs8 records.
        If ExpTableStru.PRTFORM = "MEXICOPK" Then
            ' CDbl reads each quantity box, so each box must hold numeric text. A zero count gives
            ' Space(1), which the later Trim removes, so that unit disappears from the summary
            ' line.
            If CDbl(Text40.Text) <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then
                    ' The "########" pattern prints no decimals, so a count of 12.6 shows as 13 in
                    ' the label.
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
                ' The unit word depends on what Text433 held before this line overwrites it: the
                ' text "UDS" keeps UDS, and anything else becomes UNITS.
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
                ' From here on the unit words are the same for every print form. For example, a
                ' Text45 value of 40 gives "40METER,".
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
                Text447.Text = Format(CDbl(Text417.Text), "########") & "DRU"
            Else
                Text447.Text = Space(1)
            End If
        Else
            ' Rs8 is padded with filler records until it holds at least 18, so the loop below
            ' visits enough rows to reset all 18 label boxes. A recordset that already has 18 or
            ' more rows gets no filler.
            II1 = Rs8.RecordCount
            Do While II1 < 18
                Rs8.AddNew()
                Dim IOIO As Integer
                ' Each filler field gets a neutral value: fields of type 202 receive an empty
                ' string and all other fields receive 0. A numeric UNITQ is therefore 0, and the
                ' row later counts as empty.
                For IOIO = 0 To Rs8.Fields.Count - 1
                    If Rs8.Fields(IOIO).Type = 202 Then
                        Rs8.Fields(IOIO).Value = ""
                    Else
                        Rs8.Fields(IOIO).Value = 0
                    End If
                Next IOIO
                ' ITMREC continues the numbering after the existing records, and every filler row
                ' gets UNIT "ZZZZZ".
                Rs8.Fields("ITMREC").Value = II1 + 1
                Rs8.Fields("UNIT").Value = "ZZZZZ"
                Rs8.Update()
                II1 = II1 + 1
            Loop
            ' Requery makes the added rows visible, and Index = "UNIT" sets the order of
            ' traversal. REC counts the rows visited, so row n fills Text4n and Text4(n+30).
            REC = 0 : Rs8.Requery() : Rs8.Index = "UNIT" : Rs8.MoveFirst()
            Do While Not Rs8.EOF
                ' A positive quantity produces a label. A zero or negative quantity stores 0 and a
                ' single space, which drops out of the summary line.
                If Rs8.Fields("UNITQ").Value > 0 Then
                    Me.Controls("Text4" & REC).Text = Rs8.Fields("UNITQ").Value
                    ' If Str of the quantity contains a decimal point, the "######.##" pattern is
                    ' used, keeping up to two decimals, so 12.5 prints as "12.5". Whole numbers
                    ' use "########".
                    If InStr(1, Str(Rs8.Fields("UNITQ").Value), ".") <> 0 Then
                        If OptDes2.Checked = True Then
                            ' When OptDes2 is checked, the CUNIT field supplies the unit text
                            ' instead of UNIT.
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
                    ' REC advances for every record, labelled or not, so box positions stay
                    ' aligned with record order.
                    REC = REC + 1
                Else
                    Me.Controls("Text4" & REC).Text = 0
                    Me.Controls("Text4" & REC + 30).Text = Space(1)
                    REC = REC + 1
                End If
                Rs8.MoveNext()
            Loop
        End If

        ' All eighteen labels are trimmed and joined, and the blank ones vanish. With two units in
        ' use this gives something like "TOTAL: 100PCS,20SETS,".
        VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        ' Over 100 characters the summary is split into two rows. FASNME holds labels 430 to 438
        ' after the TOTAL prefix, and OMK holds labels 439 to 447. Otherwise OMK is empty and only
        ' one row is written.
        If Len(VOTP1) > 100 Then
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
            OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        Else
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            OMK = ""
        End If
        If PAGEREST > LINH * 3.5 Then
            ' The summary block writes a blank row, then FASNME, then OMK only when it has text.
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
            ' After a page break the summary rows come after the new title and spacer row, still
            ' preceded by a blank row.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = (LINH + PAGEREST)
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1 : ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH : PAGEREST = PAGEHIGH : MTIT = "2"
            ExcelTitle() : XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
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

        ' This block spells out the package count in words. Each digit group of TTPKG is turned
        ' into a field name that is looked up in UpLtrRs.
        Dim PPP, PPP1, PPPP, PPPP1, PPPP2, PPP5 As Object
        Dim DDDT As Object
        ' TTPKG is formatted to eleven characters: eight integer digits, a point and two decimals.
        ' The slices are millions (characters 1-2), hundred-thousands (3), thousands (4-5),
        ' hundreds (6), tens and units (7-8) and cents (10-11). For example, 1234 gives
        ' "00001234.00" and the names M00, M00, M01, M02, M34, M00. A count of 100 million or more
        ' lengthens the string and shifts these slices.
        DDDT = Format(TTPKG, "00000000.00")
        ' A two-digit group becomes "M" plus both digits: "00" gives M00, "07" gives M07 and "45"
        ' gives M45. The < 10 test compares the text as a number.
        PPP = Mid(DDDT, 1, 2) : If PPP = "00" Then
            PPP = "M00"
        Else
            If PPP < 10 Then
                PPP = "M0" & Mid(PPP, 2, 1)
            Else
                PPP = "M" & PPP
            End If
        End If
        ' A single-digit group becomes "M0" plus the digit, so "3" gives M03.
        PPP1 = Mid(DDDT, 3, 1) : If PPP1 = "0" Then
            PPP1 = "M00"
        Else
            PPP1 = "M0" + PPP1
        End If
        PPPP = Mid(DDDT, 4, 2) : If PPPP = "00" Then
            PPPP = "M00"
        Else
            If PPPP < 10 Then
                PPPP = "M0" & Mid(PPPP, 2, 1)
            Else
                PPPP = "M" & PPPP
            End If
        End If
        PPPP1 = Mid(DDDT, 6, 1) : If PPPP1 = "0" Then
            PPPP1 = "M00"
        Else
            PPPP1 = "M0" & PPPP1
        End If
        PPPP2 = Mid(DDDT, 7, 2) : If PPPP2 = "00" Then
            PPPP2 = "M00"
        Else
            If PPPP2 < 10 Then
                PPPP2 = "M0" & Mid(PPPP2, 2, 1)
            Else
                PPPP2 = "M" & PPPP2
            End If
        End If
        PPP5 = Mid(DDDT, 10, 2) : If PPP5 = "00" Then
            PPP5 = "M00"
        Else
            If PPP5 < 10 Then
                PPP5 = "M0" & Mid(PPP5, 2, 1)
            Else
                PPP5 = "M" & PPP5
            End If
        End If
        ' OpenUpLtrFile must leave UpLtrRs open with a column for every name built above. Only the
        ' first record is read.
        OpenUpLtrFile()
        Dim OOO, OOO1, OOO2, OOO3, OOO4, OOO5 As Object
        UpLtrRs.MoveFirst()
        OOO = Trim(UpLtrRs.Fields(PPP).Value)
        ' A group whose looked-up text is blank adds nothing. Otherwise its words get a leading
        ' space and their scale word.
        If OOO <> "" Then : OOO = " " & Trim(UpLtrRs.Fields(PPP).Value) & " MILLION" : Else : OOO = Space(0) : End If
        OOO1 = Trim(UpLtrRs.Fields(PPP1).Value)
        If OOO1 <> "" Then : OOO1 = " " & Trim(UpLtrRs.Fields(PPP1).Value) & " HUNDRED" : Else : OOO1 = Space(0) : End If
        OOO2 = Trim(UpLtrRs.Fields(PPPP).Value)
        ' If the thousands pair is blank but the hundred-thousands digit is not, " THOUSAND" is
        ' still added. For 300,000 this gives the word for 3 followed by " HUNDRED THOUSAND".
        If OOO2 <> "" Then : OOO2 = " " & Trim(UpLtrRs.Fields(PPPP).Value) & " THOUSAND" : ElseIf OOO1 <> "" Then : OOO2 = " THOUSAND" : Else : OOO2 = Space(0) : End If
        OOO3 = Trim(UpLtrRs.Fields(PPPP1).Value)
        If OOO3 <> "" Then : OOO3 = " " & Trim(UpLtrRs.Fields(PPPP1).Value) & " HUNDRED" : Else : OOO3 = Space(0) : End If
        OOO4 = Trim(UpLtrRs.Fields(PPPP2).Value)
        ' The tens-and-units group carries no scale word.
        If OOO4 <> "" Then : OOO4 = " " & Trim(UpLtrRs.Fields(PPPP2).Value) : Else : OOO4 = Space(0) : End If
        OOO5 = Trim(UpLtrRs.Fields(PPP5).Value)
        ' Cents are joined with " AND " and end in " CENTS".
        If OOO5 <> "" Then : OOO5 = " AND " & Trim(UpLtrRs.Fields(PPP5).Value) & " CENTS" : Else : OOO5 = Space(0) : End If
        ' Both the recordset and its connection are closed here, so every call must reopen them
        ' through OpenUpLtrFile.
        UpLtrRs.Close()
        UpLtrConn.Close()
        ' Text51, the same unit text used after the package count in the totals row, ends the
        ' sentence before " ONLY.".
        VOTP1 = "SAY TOTAL: " & OOO & OOO1 & OOO2 & OOO3 & OOO4 & OOO5 & " " & Trim(Text51.Text) & " ONLY."
        ' Over 78 characters the sentence is split after the hundreds group. The second row starts
        ' with "-   " and carries the tens and units, the cents, the unit and ONLY.
        If Len(VOTP1) > 78 Then
            FASNME = "SAY TOTAL: " & OOO & OOO1 & OOO2 & OOO3
            OMK = "-   " & OOO4 & OOO5 & " " & Trim(Text51.Text) & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & OOO & OOO1 & OOO2 & OOO3 & OOO4 & OOO5 & " " & Trim(Text51.Text) & " ONLY."
            OMK = ""
        End If
        ' This block writes up to four rows: a blank row, FASNME, OMK when it has text, and a
        ' closing blank row.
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
            ' The closing blank row is merged and formatted like the text rows, so it keeps a full
            ' line height.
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
            ' After a break the same four rows follow the new title and the 5-point spacer.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = (LINH + PAGEREST)
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            ' This page break also advances SignHeight by one page, like the breaks above.
            Pag = Pag + 1 : ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH : PAGEREST = PAGEHIGH : MTIT = "2"
            ExcelTitle() : XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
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

        ' Free-text lines come from the boxes Text833 to Text872, and blank boxes are skipped. GG
        ' records whether a box's text is numeric, which decides how the row is padded.
        Dim CCCCC, CCCCC1 As Integer
        For CCCCC = 33 To 72
            If IsNumeric(Me.Controls("Text8" & CCCCC).Text) Then
                GG = "NUM"
                ' The loop finds the position CC of the first non-blank character among the first
                ' 80. Setting the loop variable to 80 ends the loop right after the match.
                For CCCCC1 = 1 To 80
                    If Trim(Mid(Me.Controls("Text8" & CCCCC).Text, CCCCC1, 1)) <> "" Then
                        CC = CCCCC1 : CCCCC1 = 80
                    End If
                Next CCCCC1
                ' DD is the position just past the trimmed text. For "  123", CC is 3 and DD is 6,
                ' so the row is padded with (80 - 6) + 36 = 110 spaces before a final point.
                DD = Len(Trim(Me.Controls("Text8" & CCCCC).Text)) + CC
            Else
                GG = "CHR"
            End If
            If Trim(Me.Controls("Text8" & CCCCC).Text) <> "" Then
                ' Each line needs more than one and a half line heights. Otherwise the page is
                ' closed and the line is written first on the next page.
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    If GG = "NUM" Then
                        ' Numeric text gets the trailing spaces and point, while other text is
                        ' written unchanged.
                        oXL.Range(Range1).Value = Me.Controls("Text8" & CCCCC).Text & Space((80 - DD) + 36) & "."
                    Else
                        oXL.Range(Range1).Value = Me.Controls("Text8" & CCCCC).Text
                    End If
                    PAGEREST = PAGEREST - LINH
                Else
                    ' On a page break this line is written right after the new title and spacer
                    ' row.
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = (LINH + PAGEREST)
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1 : ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH : PAGEREST = PAGEHIGH : MTIT = "2"
                    ExcelTitle() : XFont = New Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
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
                        oXL.Range(Range1).Value = Me.Controls("Text8" & CCCCC).Text & Space((80 - DD) + 36) & "."
                    Else
                        oXL.Range(Range1).Value = Me.Controls("Text8" & CCCCC).Text
                    End If
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next CCCCC
        ' The signature picture is handled only when a file was found at the start. It goes on
        ' this page when more than eight line heights remain, and otherwise after a page break.
        If HavePic = "Y" Then
            If PAGEREST > LINH * 8 Then
                CaculatePictureSize()
            Else
                ' Here the footer is centred and reads "To be Continued". Unlike the other breaks,
                ' this one does not advance ProSinMdl01.SignHeight.
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = (LINH + PAGEREST)
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
                Pag = Pag + 1 : PAGEREST = PAGEHIGH : MTIT = "2"
                ' XFont switches to a size-11 font, and Xsz receives the drawn size of a label
                ' string measured with g. The row written next is left empty, bold and size 11,
                ' and it does not reduce PAGEREST.
                ExcelTitle() : XFont = New Font("標楷體", 11)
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
                ' Three quarters of PicHeight is taken from the new page's remaining height before
                ' CaculatePictureSize runs.
                PAGEREST = PAGEREST - ((PicHeight * 3) / 4)
                CaculatePictureSize()
            End If
        End If
    End Sub
End Class
