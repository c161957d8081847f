' Writes the current record of Rs1 into the Excel sheet as one outlined block of rows. Column A
' holds a record label, a chosen item number, the quantity, the unit price and the amount. Column
' B holds five to ten description lines, and column C holds a picture scaled to fit the first five
' rows. The values come from the form's option buttons and the current row of Rs1, and are written
' through oXL ranges. Cells of oSheet anchor the picture and the closing hyperlink. RowTrn must
' sit on the row just above the block when the method is called; on return it points at the shaded
' closing row, and PAGEREST has dropped by the height of every row written.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads FONTSZ, TtlLin, PictDir and ExpTableStru without setting them, so they must hold
    ''' values before the call. Each data row advances RowTrn by one and then fills A, B and C of
    ''' that row.
    ''' </summary>
    Sub PictureFldExcel()
        ' LINH is the row height given to each data row. LinhTwip / 20 works out to 17.6643, and
        ' five of those steps, 88.3215, form the box the picture is fitted into.
        LINH = 18
        LinhTwip = 353.286

        ' OptNbr10 blanks both fields. OptNbr1 to OptNbr3 put one number into FLD2, and OptNbr4 to
        ' OptNbr9 each put a pair into FLD2 and FLD3. If no button is checked, FLD2 falls back to
        ' PINBR. FLD2 is shown in column A of the second row.
        If OptNbr10.Checked = True Then
            FLD2 = ""
            FLD3 = ""
        Else
            If OptNbr1.Checked = True Then
                FLD2 = Rs1.Fields("NBR").Value
                FLD3 = ""
            Else
                If OptNbr2.Checked = True Then
                    FLD2 = Rs1.Fields("OURNBR").Value
                    FLD3 = ""
                Else
                    If OptNbr3.Checked = True Then
                        FLD2 = Rs1.Fields("FCTYNBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr4.Checked = True Then
                            FLD2 = Rs1.Fields("PINBR").Value
                            FLD3 = Rs1.Fields("NBR").Value
                        Else
                            If OptNbr5.Checked = True Then
                                FLD2 = Rs1.Fields("PINBR").Value
                                FLD3 = Rs1.Fields("OURNBR").Value
                            Else
                                If OptNbr6.Checked = True Then
                                    FLD2 = Rs1.Fields("PINBR").Value
                                    FLD3 = Rs1.Fields("FCTYNBR").Value
                                Else
                                    If OptNbr7.Checked = True Then
                                        FLD2 = Rs1.Fields("NBR").Value
                                        FLD3 = Rs1.Fields("OURNBR").Value
                                    Else
                                        If OptNbr8.Checked = True Then
                                            FLD2 = Rs1.Fields("NBR").Value
                                            FLD3 = Rs1.Fields("FCTYNBR").Value
                                        Else
                                            If OptNbr9.Checked = True Then
                                                FLD2 = Rs1.Fields("OURNBR").Value
                                                FLD3 = Rs1.Fields("FCTYNBR").Value
                                            Else
                                                FLD2 = Rs1.Fields("PINBR").Value
                                                FLD3 = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If


        RowTrn = RowTrn + 1

        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        ' Border indexes 10, 7 and 8 are the right, left and top edges, and 9 is the bottom. Line
        ' style 1 is a continuous line. The left edge of column A uses style 9 on every data row.
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = "Rec: " & Rs1.Fields("ITMREC").Value

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        ' OptWord1 picks the DES1 to DES10 set of description fields, and otherwise the DESP set
        ' is used. Each later row repeats this choice with its own index.
        If OptWord1.Checked = True Then
            oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DES1").Value)
        Else
            oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DESP1").Value)
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(8).LineStyle = 1

        ' RR is column C of the first row. The picture's Left and Top are offsets from this cell,
        ' so the picture starts at the top of the block and hangs down over the following rows.
        Dim RR As Excel.Range
        RR = oSheet.Cells(RowTrn, 3)
        Dim BmpPic, JpgPic, PngPic As System.Drawing.Bitmap
        ' A picture is tried only when ExpTableStru.MON is not blank. The file looked for is
        ' PictDir, then the trimmed name, then an extension.
        If Trim(CStr(ExpTableStru.MON)) <> "" And IsDBNull(ExpTableStru.MON) = False Then
            ' The picture box is centred within a block taller than five rows. For example, TtlLin
            ' = 7 gives ((2 * 353.286) / 2) / 20 = 17.6643, which is half the height of the two
            ' extra rows. TopLine keeps growing with TtlLin, but rows are only written up to
            ' description line ten.
            If TtlLin > 5 Then
                TopLine = ((TtlLin - 5) * LinhTwip / 2) / 20
            Else
                TopLine = 0
            End If

            ' Extensions are tried in the order BMP, JPG, PNG, and the first file that Dir finds
            ' is used. If none exists, no picture is placed, but every row is still written.
            If Dir(PictDir & Trim(CStr(ExpTableStru.MON)) & ".BMP") <> "" Then
                ' The bitmap is opened only to read its pixel size. It is disposed before
                ' AddPicture so that the file is no longer held open by System.Drawing when Excel
                ' reads it.
                BmpPic = New System.Drawing.Bitmap(PictDir & Trim(CStr(ExpTableStru.MON)) & ".BMP")
                PicHeight = BmpPic.Height * 0.75
                PicWidth = BmpPic.Width * 0.75
                BmpPic.Dispose()
                ' Each ratio says how many times the scaled picture exceeds the box, which is
                ' 88.3215 high and 179.55 wide. A value below 1 means the picture is smaller than
                ' the box in that direction.
                PicrateH = PicHeight / (LinhTwip * 5 / 20)
                PicRateW = PicWidth / 179.55

                ' Every case turns the ratios into scale factors equal to 1 divided by the larger
                ' ratio, so the side that overflows most, or fills least, ends up exactly at the
                ' box size. Example: a 200x100 pixel image gives 150 and 75. The ratios are then
                ' 0.8354 wide and 0.8492 high, so both factors become 1.1776 and the picture is
                ' drawn 176.64 by 88.32.
                If PicrateH < 1 And PicRateW < 1 Then
                    ' Order matters in each pair. The ratio used as the divisor must be
                    ' overwritten last, or the second assignment would divide by the new factor.
                    If PicRateW >= PicrateH Then
                        PicrateH = 1 / PicRateW
                        PicRateW = 1 / PicRateW
                    Else
                        PicRateW = 1 / PicrateH
                        PicrateH = 1 / PicrateH
                    End If
                Else
                    ' This case covers a picture that is wide but short. Example: 400x100 pixels
                    ' gives 300 and 75, with ratios 1.6708 and 0.8492. Height scales by 0.5985 to
                    ' 44.89, and width scales by 0.5985 * 0.95 to 170.6.
                    If PicrateH < 1 And PicRateW > 1 Then
                        PicrateH = 1 / PicRateW
                        PicRateW = (1 / PicRateW) * 0.95
                    Else
                        ' This case covers a picture that is tall but narrow. Both factors become
                        ' 1 divided by the height ratio, so the height fills 88.3215 exactly and
                        ' the proportions are kept.
                        If PicrateH > 1 And PicRateW < 1 Then
                            PicRateW = 1 / PicrateH
                            PicrateH = 1 / PicrateH
                        Else
                            ' Both sides overflow here, and so does any case where a ratio is
                            ' exactly 1. The limiting side takes an extra 0.95. Example: 600x300
                            ' pixels gives ratios 2.5063 wide and 2.5475 high, so width scales by
                            ' 0.3925 to 176.64 and height by 0.3729 to 83.90.
                            If PicRateW > PicrateH Then
                                PicrateH = 1 / PicRateW
                                PicRateW = (1 / PicRateW) * 0.95
                            Else
                                PicRateW = 1 / PicrateH
                                PicrateH = (1 / PicrateH) * 0.95
                            End If
                        End If
                    End If
                End If


                ' TopSpace centres the scaled height inside the five-row box, then adds TopLine.
                ' Any total under 5, including a negative one, snaps to 0 so the picture starts on
                ' the cell's top edge. In the wide example with TopLine 0, (88.3215 - 44.89) / 2
                ' gives 21.72.
                TopSpace = TopLine + (((LinhTwip * 5 / 20) - (PicHeight * PicrateH)) / 2)
                If TopSpace < 5 Then
                    TopSpace = 0
                End If

                ' The horizontal centring is measured against 169.55. A picture 176.64 wide gives
                ' -3.55, which the check below turns into 0.
                LeftSpace = (169.55 - (PicWidth * PicRateW)) / 2

                If LeftSpace < 5 Then
                    LeftSpace = 0
                End If

                ' Arguments are the file, link to file, save with document, then left, top, width
                ' and height measured from RR.
                oSheet.Shapes.AddPicture(PictDir & Trim(CStr(ExpTableStru.MON)) & ".BMP", Office.MsoTriState.msoCTrue, Office.MsoTriState.msoCTrue, RR.Left + LeftSpace, RR.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH)
            Else
                ' The JPG branch repeats the BMP sizing and placement step for step. Any change to
                ' the scaling rules has to be made in all three branches.
                If Dir(PictDir & Trim(CStr(ExpTableStru.MON)) & ".JPG") <> "" Then
                    JpgPic = New System.Drawing.Bitmap(PictDir & Trim(CStr(ExpTableStru.MON)) & ".JPG")
                    PicHeight = JpgPic.Height * 0.75
                    PicWidth = JpgPic.Width * 0.75
                    JpgPic.Dispose()
                    PicrateH = PicHeight / (LinhTwip * 5 / 20)
                    PicRateW = PicWidth / 179.55

                    If PicrateH < 1 And PicRateW < 1 Then
                        If PicRateW >= PicrateH Then
                            PicrateH = 1 / PicRateW
                            PicRateW = 1 / PicRateW
                        Else
                            PicRateW = 1 / PicrateH
                            PicrateH = 1 / PicrateH
                        End If
                    Else
                        If PicrateH < 1 And PicRateW > 1 Then
                            PicrateH = 1 / PicRateW
                            PicRateW = (1 / PicRateW) * 0.95
                        Else
                            If PicrateH > 1 And PicRateW < 1 Then
                                PicRateW = 1 / PicrateH
                                PicrateH = 1 / PicrateH
                            Else
                                If PicRateW > PicrateH Then
                                    PicrateH = 1 / PicRateW
                                    PicRateW = (1 / PicRateW) * 0.95
                                Else
                                    PicRateW = 1 / PicrateH
                                    PicrateH = (1 / PicrateH) * 0.95
                                End If
                            End If
                        End If
                    End If

                    TopSpace = TopLine + (((LinhTwip * 5 / 20) - (PicHeight * PicrateH)) / 2)
                    If TopSpace < 5 Then
                        TopSpace = 0
                    End If

                    LeftSpace = (169.55 - (PicWidth * PicRateW)) / 2

                    If LeftSpace < 5 Then
                        LeftSpace = 0
                    End If

                    oSheet.Shapes.AddPicture(PictDir & Trim(CStr(ExpTableStru.MON)) & ".JPG", Office.MsoTriState.msoCTrue, Office.MsoTriState.msoCTrue, RR.Left + LeftSpace, RR.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH)
                Else
                    ' PNG is the last extension tried and uses the same sizing and placement as
                    ' the other two.
                    If Dir(PictDir & Trim(CStr(ExpTableStru.MON)) & ".PNG") <> "" Then
                        PngPic = New System.Drawing.Bitmap(PictDir & Trim(CStr(ExpTableStru.MON)) & ".PNG")
                        PicHeight = PngPic.Height * 0.75
                        PicWidth = PngPic.Width * 0.75
                        PngPic.Dispose()
                        PicrateH = PicHeight / (LinhTwip * 5 / 20)
                        PicRateW = PicWidth / 179.55

                        If PicrateH < 1 And PicRateW < 1 Then
                            If PicRateW >= PicrateH Then
                                PicrateH = 1 / PicRateW
                                PicRateW = 1 / PicRateW
                            Else
                                PicRateW = 1 / PicrateH
                                PicrateH = 1 / PicrateH
                            End If
                        Else
                            If PicrateH < 1 And PicRateW > 1 Then
                                PicrateH = 1 / PicRateW
                                PicRateW = (1 / PicRateW) * 0.95
                            Else
                                If PicrateH > 1 And PicRateW < 1 Then
                                    PicRateW = 1 / PicrateH
                                    PicrateH = 1 / PicrateH
                                Else
                                    If PicRateW > PicrateH Then
                                        PicrateH = 1 / PicRateW
                                        PicRateW = (1 / PicRateW) * 0.95
                                    Else
                                        PicRateW = 1 / PicrateH
                                        PicrateH = (1 / PicrateH) * 0.95
                                    End If
                                End If
                            End If
                        End If

                        TopSpace = TopLine + (((LinhTwip * 5 / 20) - (PicHeight * PicrateH)) / 2)
                        If TopSpace < 5 Then
                            TopSpace = 0
                        End If

                        LeftSpace = (169.55 - (PicWidth * PicRateW)) / 2

                        If LeftSpace < 5 Then
                            LeftSpace = 0
                        End If

                        oSheet.Shapes.AddPicture(PictDir & Trim(CStr(ExpTableStru.MON)) & ".PNG", Office.MsoTriState.msoCTrue, Office.MsoTriState.msoCTrue, RR.Left + LeftSpace, RR.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH)
                    End If
                End If
            End If
        End If

        ' PAGEREST drops by the height of each row as it is written. A block of five data rows
        ' plus the closing row takes 5 * 18 + 20 = 110 away.
        PAGEREST = PAGEREST - LINH

        RowTrn = RowTrn + 1

        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        ' When OptNbr10 is checked, FLD2 is an empty string and this cell stays blank.
        oXL.Range(Range1).Characters.Caption = CStr(FLD2)

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        If OptWord1.Checked = True Then
            oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DES2").Value)
        Else
            oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DESP2").Value)
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        PAGEREST = PAGEREST - LINH

        RowTrn = RowTrn + 1

        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        ' With OptKind1 checked, the label is "MOQ: " when ExpTableStru.PIQT is "QT" and "QTY: "
        ' for any other value. Without OptKind1, the quantity and unit are written with no label.
        If OptKind1.Checked = True Then
            If ExpTableStru.PIQT = "QT" Then
                oXL.Range(Range1).Value = "MOQ: " & Rs1.Fields("QTY").Value & " " & Rs1.Fields("UNIT").Value
            Else
                oXL.Range(Range1).Value = "QTY: " & Rs1.Fields("QTY").Value & " " & Rs1.Fields("UNIT").Value
            End If
        Else

            oXL.Range(Range1).Value = Rs1.Fields("QTY").Value & " " & Rs1.Fields("UNIT").Value
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        If OptWord1.Checked = True Then
            oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DES3").Value)
        Else
            oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DESP3").Value)
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        PAGEREST = PAGEREST - LINH

        ' Row 4 holds the unit price. ExpTableStru.MDLR is followed by a space, and the price is
        ' shown with two decimals and no thousands separator, so 1234.5 becomes "1234.50".
        RowTrn = RowTrn + 1

        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = "U/Price: " & ExpTableStru.MDLR & " " & Format(Rs1.Fields("QUP").Value, "####0.00")
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        If OptWord1.Checked = True Then
            oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DES4").Value)
        Else
            oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DESP4").Value)
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        PAGEREST = PAGEREST - LINH

        ' Row 5 holds the amount. Columns A and B get side edges only when the block ends after
        ' this row (TtlLin of 5 or less). Column C gets only a right edge.
        RowTrn = RowTrn + 1

        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        If TtlLin <= 5 Then
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
        End If

        oXL.Range(Range1).RowHeight = LINH
        ' The price is first rounded to two decimals by Format, turned back into a Double and then
        ' multiplied by QTY, so the amount matches the shown unit price. Example: 2.346 becomes
        ' 2.35, and 2.35 * 100 gives "235.00". Large totals get separators, as in "1,234.50", and
        ' no space follows MDLR.
        oXL.Range(Range1).Value = "Amount: " & ExpTableStru.MDLR & Format((CDbl(Format(Rs1.Fields("QUP").Value, "####0.00")) * Rs1.Fields("QTY").Value), "#,###,##0.00")
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        If TtlLin <= 5 Then
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        End If

        oXL.Range(Range1).RowHeight = LINH
        If OptWord1.Checked = True Then
            oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DES5").Value)
        Else
            oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DESP5").Value)
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
        PAGEREST = PAGEREST - LINH

        Dim X As Object
        If TtlLin > 5 Then
            For X = 5 To TtlLin Step 1
                If X = 6 Then
                    RowTrn = RowTrn + 1

                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
                    ' The bottom edge closes columns A and B only when row 6 is the last
                    ' description row. In longer blocks, the closing row's top edge is what closes
                    ' them.
                    If TtlLin = 6 Then
                        oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                    End If
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
                    If TtlLin = 6 Then
                        oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                    End If
                    oXL.Range(Range1).RowHeight = LINH
                    If OptWord1.Checked = True Then
                        oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DES6").Value)
                    Else
                        oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DESP6").Value)
                    End If

                    ' Column C of row 6 keeps both side edges. Rows 7 to 10 give column C only a
                    ' right edge.
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
                    PAGEREST = PAGEREST - LINH
                End If

                ' Rows 7 to 10 repeat the row 6 layout: a blank A and the matching description
                ' line in B.
                If X = 7 Then
                    RowTrn = RowTrn + 1

                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    If OptWord1.Checked = True Then
                        oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DES7").Value)
                    Else
                        oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DESP7").Value)
                    End If

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    PAGEREST = PAGEREST - LINH
                End If

                If X = 8 Then
                    RowTrn = RowTrn + 1

                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    If OptWord1.Checked = True Then
                        oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DES8").Value)
                    Else
                        oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DESP8").Value)
                    End If

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    PAGEREST = PAGEREST - LINH
                End If

                If X = 9 Then
                    RowTrn = RowTrn + 1

                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    If OptWord1.Checked = True Then
                        oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DES9").Value)
                    Else
                        oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DESP9").Value)
                    End If

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    PAGEREST = PAGEREST - LINH
                End If

                If X = 10 Then
                    RowTrn = RowTrn + 1

                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    If OptWord1.Checked = True Then
                        oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DES10").Value)
                    Else
                        oXL.Range(Range1).Characters.Caption = CStr(Rs1.Fields("DESP10").Value)
                    End If

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                    PAGEREST = PAGEREST - LINH
                End If

            Next

            ' The closing row is 20 high and shaded with colour index 20. A and B get a top edge.
            ' C gets all four edges and top alignment so that a link, if any, sits at the top of
            ' the cell.
            RowTrn = RowTrn + 1

            oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
            oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
            oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).RowHeight = 20
            oXL.Range(Range1).Value = ""

            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).RowHeight = 20
            oXL.Range(Range1).Value = ""

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignTop

            oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).RowHeight = 20

            ' A link is added only when HPLINKADD is not blank. The arguments are anchor, address,
            ' sub-address, screen tip (the address again) and display text.
            If Trim(CStr(Rs1.Fields("HPLINKADD").Value)) <> "" Then
                R2 = oSheet.Cells(RowTrn, 3)
                oSheet.Hyperlinks.Add(R2, Trim(CStr(Rs1.Fields("HPLINKADD").Value)), "DEFAULT.ASPX", Trim(CStr(Rs1.Fields("HPLINKADD").Value)), "Click here watch Video")
                R2.Font.Bold = True
                R2.Font.Size = 12
                R2.Font.Name = "TIMES NEW ROMAN"
                R2.Font.Italic = True
                ' Setting the cell value after Hyperlinks.Add replaces the display text passed to
                ' Add, so this text is what the sheet shows.
                R2.Value = "Click here See More ..."
            Else
                oXL.Range(Range1).Value = ""

            End If

            ' The closing row's height of 20 is subtracted separately from the LINH steps of the
            ' data rows.
            PAGEREST = PAGEREST - 20
        Else

            ' With five or fewer description lines, the same shaded closing row follows row 5
            ' directly. Its font name, size and row-wide vertical alignment are not set here,
            ' unlike in the branch above.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).RowHeight = 20
            oXL.Range(Range1).Value = ""
            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).RowHeight = 20
            oXL.Range(Range1).Value = ""
            Range1 = "C" & RowTrn
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).RowHeight = 20

            If Trim(CStr(Rs1.Fields("HPLINKADD").Value)) <> "" Then
                R2 = oSheet.Cells(RowTrn, 3)
                ' The display text passed to Add is empty here, and the cell value set below
                ' supplies the text the sheet shows.
                oSheet.Hyperlinks.Add(R2, Trim(CStr(Rs1.Fields("HPLINKADD").Value)), "DEFAULT.ASPX", Trim(CStr(Rs1.Fields("HPLINKADD").Value)), "")
                R2.Font.Bold = True
                R2.Font.Size = 12
                R2.Font.Name = "TIMES NEW ROMAN"
                R2.Font.Italic = True
                R2.Value = "Click here See More ..."
            Else
                oXL.Range(Range1).Value = ""

            End If

            ' At this point a five-row block has reduced PAGEREST by 110 in total, the data rows
            ' at 18 each and this row at 20.
            PAGEREST = PAGEREST - 20

        End If

    End Sub

End Class
