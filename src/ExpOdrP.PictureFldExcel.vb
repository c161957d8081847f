Imports ADODB
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

#Region "Excel Format Form"
    ''' <summary>
    ''' Each call adds between 6 and 11 rows. RowTrn must hold the last row already used, because
    ''' every row begins by incrementing it, and on return it points at the separator row. PAGEREST
    ''' drops by LINH for each text row and by 10 for the separator. For example, TtlLin = 8 costs 5
    ''' × 18 + 3 × 18 + 10 = 154, and TtlLin of 5 or less costs 100.
    ''' </summary>
    Public Sub PictureFldExcel()
        ' LINH is the 18-point height given to every text row, and LinhTwip / 20 ≈ 17.66 is the
        ' per-row height used when placing the picture. Both shared fields are reset on every
        ' call, so values left by other code do not carry into this layout.
        LINH = 18
        LinhTwip = 353.286
        ' FLD2 becomes the number shown in column A of the second row. OptNbr10 leaves it blank,
        ' and OptNbr1 to OptNbr9 each pick one of NBR, OURNBR, FCTYNBR or PINBR. With none of them
        ' checked, PINBR is used. FLD3 is filled alongside FLD2 for the options that pair two
        ' numbers.
        If OptNbr10.Checked = True Then
            FLD2 = ""
            FLD3 = ""
        Else
            If OptNbr1.Checked = True Then
                FLD2 = Rs1.Fields("NBR").Value
                FLD3 = ""
            ElseIf OptNbr2.Checked = True Then
                FLD2 = Rs1.Fields("OURNBR").Value
                FLD3 = ""
            ElseIf OptNbr3.Checked = True Then
                FLD2 = Rs1.Fields("FCTYNBR").Value
                FLD3 = ""
            ElseIf OptNbr4.Checked = True Then
                FLD2 = Rs1.Fields("PINBR").Value
                FLD3 = Rs1.Fields("NBR").Value
            ElseIf OptNbr5.Checked = True Then
                FLD2 = Rs1.Fields("PINBR").Value
                FLD3 = Rs1.Fields("OURNBR").Value
            ElseIf OptNbr6.Checked = True Then
                FLD2 = Rs1.Fields("PINBR").Value
                FLD3 = Rs1.Fields("FCTYNBR").Value
            ElseIf OptNbr7.Checked = True Then
                FLD2 = Rs1.Fields("NBR").Value
                FLD3 = Rs1.Fields("OURNBR").Value
            ElseIf OptNbr8.Checked = True Then
                FLD2 = Rs1.Fields("NBR").Value
                FLD3 = Rs1.Fields("FCTYNBR").Value
            ElseIf OptNbr9.Checked = True Then
                FLD2 = Rs1.Fields("OURNBR").Value
                FLD3 = Rs1.Fields("FCTYNBR").Value
            Else
                FLD2 = Rs1.Fields("PINBR").Value
                FLD3 = ""
            End If
        End If
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = "Rec: " & Rs1.Fields("ITMREC").Value

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = LINH
        ' OptDes1 selects the DESP1 to DESP10 description fields instead of DES1 to DES10. The
        ' same choice is repeated on every description row, so both sets must exist in Rs1.
        If OptDes1.Checked = True Then
            oXL.Range(Range1).Characters.Caption = Rs1.Fields("DESP1").Value
        Else
            oXL.Range(Range1).Characters.Caption = Rs1.Fields("DES1").Value
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous

        ' The picture is positioned from the top-left corner of column C in this first row. The
        ' TopSpace and LeftSpace offsets computed below are added to this cell's Left and Top,
        ' which Excel gives in points.
        Dim RG As Excel.Range = oSheet.Cells(RowTrn, 3)
        Dim BmpImg, JpgImg, PngImg As System.Drawing.Bitmap

        'TtlLin = 8, nu TtlLin < 5: TopLine Khong can tinh toan tru LINH !!
        If Not Trim(ExpTableStru.MON) = "" And Not IsDBNull(ExpTableStru.MON) Then
            ' When the block has more than five description rows, TopLine pushes the picture down
            ' by half of the extra height so it sits in the middle of all of them. For example,
            ' TtlLin = 8 gives (3 × 353.286) / 2 / 20 ≈ 26.50 points. Dividing by 20 brings
            ' LinhTwip to the same scale as LINH.
            If TtlLin > 5 Then
                TopLine = ((TtlLin - 5) * LinhTwip) / 2 / 20
            Else
                TopLine = 0
            End If
            ' The file is looked up in PictDir as MON plus .BMP, then .JPG, then .PNG, and only
            ' the first one found is placed. If none exists, the block gets no picture. PictDir is
            ' joined to the name directly, so it must already end with a path separator.
            If Dir(PictDir & Trim(ExpTableStru.MON) & ".BMP") <> "" Then
                ' The bitmap is opened only to read its pixel size. It is disposed before
                ' AddPicture, which releases the lock a file-backed Bitmap keeps on its file.
                BmpImg = New Bitmap(PictDir & Trim(ExpTableStru.MON) & ".BMP")
                ' Multiplying by 0.75 (72/96) turns pixels into points at 96 pixels per inch. The
                ' resolution stored in the image file is not used.
                PicHeight = BmpImg.Height * 0.75
                PicWidth = BmpImg.Width * 0.75
                BmpImg.Dispose()
                ' PicrateH compares the picture height with the five-row box (5 × 353.286 / 20 ≈
                ' 88.32 points), and PicRateW compares its width with 179.55. A ratio above 1
                ' means that side is too big. The branches below replace both ratios with the
                ' scale factors actually applied.
                PicrateH = PicHeight / ((LinhTwip * 5) / 20)
                PicRateW = PicWidth / 179.55
                ' When both sides fit, both factors take 1 / the larger of the two ratios, so width
                ' and height are scaled by the same amount.
                If PicrateH < 1 And PicRateW < 1 Then
                    ' Assignment order matters here and in every branch below: the variable still
                    ' holding the original ratio is read before it is overwritten, so swapping the
                    ' two statements would invert an already inverted value. Example: H = 0.5 and
                    ' W = 0.8 give both factors 1.25, enlarging the width to exactly 179.55.
                    If PicRateW >= PicrateH Then
                        PicrateH = 1 / PicRateW : PicRateW = 1 / PicRateW
                    Else
                        PicRateW = 1 / PicrateH : PicrateH = 1 / PicrateH
                    End If
                Else
                    ' Only the width is over its limit, so both sides shrink by 1/W. The width
                    ' factor alone also takes 0.95, giving a final width of 179.55 × 0.95 ≈ 170.57
                    ' points, while the height follows 1/W without that reduction.
                    If PicrateH < 1 And PicRateW > 1 Then
                        PicrateH = 1 / PicRateW : PicRateW = (1 / PicRateW) * 0.95
                    Else
                        ' Only the height is over its limit, so both sides shrink by 1/H with no
                        ' 0.95 margin, making the final height exactly 88.32 points.
                        If PicrateH > 1 And PicRateW < 1 Then
                            PicRateW = 1 / PicrateH : PicrateH = 1 / PicrateH
                        Else
                            ' Reached when both ratios are at least 1, or one of them equals
                            ' exactly 1. The larger ratio sets the scale, and the 0.95 is applied
                            ' to that side. Example: a 400 × 300 pixel image gives 300 × 225
                            ' points, so W ≈ 1.671 and H ≈ 2.548. That makes PicRateW ≈ 0.3925 and
                            ' PicrateH ≈ 0.3729, for a picture of about 117.8 × 83.9 points.
                            If PicRateW > PicrateH Then
                                PicrateH = 1 / PicRateW : PicRateW = (1 / PicRateW) * 0.95
                            Else
                                PicRateW = 1 / PicrateH : PicrateH = (1 / PicrateH) * 0.95
                            End If
                        End If
                    End If

                End If
                'Map Size, Left Align Space vs Right Space
                TopSpace = TopLine + ((LinhTwip * 5 / 20) - (PicHeight * PicrateH)) / 2
                ' Offsets below 5 points snap to 0, including negative ones when the scaled
                ' picture is larger than the box, so the picture never starts above or left of the
                ' cell corner. Continuing the 400 × 300 example with TtlLin ≤ 5: TopSpace = (88.32
                ' − 83.90) / 2 ≈ 2.21, which becomes 0.
                If TopSpace < 5 Then TopSpace = 0
                ' The picture is centred horizontally against 169.55, while the width ratio used
                ' 179.55. For the 117.76-point-wide example, this gives (169.55 − 117.76) / 2 ≈
                ' 25.90. A width of 170.57 from the 0.95 branch gives −0.51, which snaps to 0.
                LeftSpace = (169.55 - (PicWidth * PicRateW)) / 2
                If LeftSpace < 5 Then LeftSpace = 0
                ' The picture is inserted both linked to its file and saved with the workbook. It
                ' is placed at the cell corner plus the offsets, with the scaled width and height
                ' in points.
                oSheet.Shapes.AddPicture(PictDir & Trim(ExpTableStru.MON) & ".BMP", MsoTriState.msoCTrue, MsoTriState.msoCTrue, RG.Left + LeftSpace, RG.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH)
            Else
                ' This branch repeats the BMP sizing and placement for a .JPG file. Any change to
                ' the scaling rules has to be made identically in all three file-type branches.
                If Dir(PictDir & Trim(ExpTableStru.MON) & ".JPG") <> "" Then
                    JpgImg = New Bitmap(PictDir & Trim(ExpTableStru.MON) & ".JPG")
                    PicHeight = JpgImg.Height * 0.75
                    PicWidth = JpgImg.Width * 0.75
                    JpgImg.Dispose()
                    PicrateH = PicHeight / ((LinhTwip * 5) / 20)
                    PicRateW = PicWidth / 179.55
                    If PicrateH < 1 And PicRateW < 1 Then
                        If PicRateW >= PicrateH Then
                            PicrateH = 1 / PicRateW : PicRateW = 1 / PicRateW
                        Else
                            PicRateW = 1 / PicrateH : PicrateH = 1 / PicrateH
                        End If
                    Else
                        If PicrateH < 1 And PicRateW > 1 Then
                            PicrateH = 1 / PicRateW : PicRateW = (1 / PicRateW) * 0.95
                        Else
                            If PicrateH > 1 And PicRateW < 1 Then
                                PicRateW = 1 / PicrateH : PicrateH = 1 / PicrateH
                            Else
                                If PicRateW > PicrateH Then
                                    PicrateH = 1 / PicRateW : PicRateW = (1 / PicRateW) * 0.95
                                Else
                                    PicRateW = 1 / PicrateH : PicrateH = (1 / PicrateH) * 0.95
                                End If
                            End If
                        End If

                    End If
                    'Map Size, Left Align Space vs Right Space
                    TopSpace = TopLine + ((LinhTwip * 5 / 20) - (PicHeight * PicrateH)) / 2
                    If TopSpace < 5 Then TopSpace = 0
                    LeftSpace = (169.55 - (PicWidth * PicRateW)) / 2
                    If LeftSpace < 5 Then LeftSpace = 0
                    oSheet.Shapes.AddPicture(PictDir & Trim(ExpTableStru.MON) & ".JPG", MsoTriState.msoCTrue, MsoTriState.msoCTrue, RG.Left + LeftSpace, RG.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH)
                Else
                    ' This branch repeats the same sizing and placement for a .PNG file, the last
                    ' format tried before the block is left without a picture.
                    If Dir(PictDir & Trim(ExpTableStru.MON) & ".PNG") <> "" Then
                        PngImg = New Bitmap(PictDir & Trim(ExpTableStru.MON) & ".PNG")
                        PicHeight = PngImg.Height * 0.75
                        PicWidth = PngImg.Width * 0.75
                        PngImg.Dispose()
                        PicrateH = PicHeight / ((LinhTwip * 5) / 20)
                        PicRateW = PicWidth / 179.55
                        If PicrateH < 1 And PicRateW < 1 Then
                            If PicRateW >= PicrateH Then
                                PicrateH = 1 / PicRateW : PicRateW = 1 / PicRateW
                            Else
                                PicRateW = 1 / PicrateH : PicrateH = 1 / PicrateH
                            End If
                        Else
                            If PicrateH < 1 And PicRateW > 1 Then
                                PicrateH = 1 / PicRateW : PicRateW = (1 / PicRateW) * 0.95
                            Else
                                If PicrateH > 1 And PicRateW < 1 Then
                                    PicRateW = 1 / PicrateH : PicrateH = 1 / PicrateH
                                Else
                                    If PicRateW > PicrateH Then
                                        PicrateH = 1 / PicRateW : PicRateW = (1 / PicRateW) * 0.95
                                    Else
                                        PicRateW = 1 / PicrateH : PicrateH = (1 / PicrateH) * 0.95
                                    End If
                                End If
                            End If

                        End If
                        'Map Size, Left Align Space vs Right Space
                        TopSpace = TopLine + ((LinhTwip * 5 / 20) - (PicHeight * PicrateH)) / 2
                        If TopSpace < 5 Then TopSpace = 0
                        LeftSpace = (169.55 - (PicWidth * PicRateW)) / 2
                        If LeftSpace < 5 Then LeftSpace = 0
                        oSheet.Shapes.AddPicture(PictDir & Trim(ExpTableStru.MON) & ".PNG", MsoTriState.msoCTrue, MsoTriState.msoCTrue, RG.Left + LeftSpace, RG.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH)
                    Else
                        'Picture not found.
                    End If
                End If
            End If
        End If
        ' Each text row subtracts LINH from PAGEREST right after it is written, keeping the
        ' remaining-space count in step with RowTrn.
        PAGEREST = PAGEREST - LINH
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Characters.Caption = FLD2

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = LINH
        If OptDes1.Checked = True Then
            oXL.Range(Range1).Characters.Caption = Rs1.Fields("DESP2").Value
        Else
            oXL.Range(Range1).Characters.Caption = Rs1.Fields("DES2").Value
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous

        PAGEREST = PAGEREST - LINH
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        ' A TutorStatus of "Y" or "X" shows the full QTY, and any other status shows QTY less
        ' TSHQTY. The "#######" format prints whole digits only, so a result of zero appears as an
        ' empty string before the unit. For example, QTY 120 and TSHQTY 20 give "100 " followed by
        ' UNIT.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            oXL.Range(Range1).Value = (Format(Rs1.Fields("QTY").Value, "#######") & " ") & Rs1.Fields("UNIT").Value
        Else
            oXL.Range(Range1).Value = (Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######") & " ") & Rs1.Fields("UNIT").Value
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = LINH
        If OptDes1.Checked = True Then
            oXL.Range(Range1).Characters.Caption = Rs1.Fields("DESP3").Value
        Else
            oXL.Range(Range1).Characters.Caption = Rs1.Fields("DES3").Value
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous

        PAGEREST = PAGEREST - LINH
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        ' A PrintLang of "EN" selects the English label, and every other value uses the
        ' other-language label. Both versions show the currency code MDLR, a space, and CST
        ' formatted to two decimals, so CST 2.456 prints as "2.46".
        If PrintLang = "EN" Then
            oXL.Range(Range1).Value = "U/price: " & ExpTableStru.MDLR & " " & Format(Rs1.Fields("CST").Value, "#####0.00")
        Else
            oXL.Range(Range1).Value = "單價: " & ExpTableStru.MDLR & " " & Format(Rs1.Fields("CST").Value, "#####0.00")
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = LINH
        If OptDes1.Checked = True Then
            oXL.Range(Range1).Characters.Caption = Rs1.Fields("DESP4").Value
        Else
            oXL.Range(Range1).Characters.Caption = Rs1.Fields("DES4").Value
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous

        PAGEREST = PAGEREST - LINH
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The subtotal multiplies the price after it has been rounded to two decimals through
        ' Format and CDbl, so it matches the printed unit price. CST 2.456 with a quantity of 100
        ' gives 2.46 × 100 = "246.00", not 245.60. The same TutorStatus rule as the quantity row
        ' decides whether TSHQTY is subtracted. Here MDLR is joined to the amount without a space.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If PrintLang = "EN" Then
                oXL.Range(Range1).Value = "S/Total: " & ExpTableStru.MDLR & Format(CDbl(Format(Rs1.Fields("CST").Value, "#####0.00")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
            Else
                oXL.Range(Range1).Value = "小計: " & ExpTableStru.MDLR & Format(CDbl(Format(Rs1.Fields("CST").Value, "#####0.00")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
            End If
        Else
            If PrintLang = "EN" Then
                oXL.Range(Range1).Value = "S/Total: " & ExpTableStru.MDLR & Format(CDbl(Format(Rs1.Fields("CST").Value, "#####0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value), "#,###,##0.00")
            Else
                oXL.Range(Range1).Value = "小計: " & ExpTableStru.MDLR & Format(CDbl(Format(Rs1.Fields("CST").Value, "#####0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value), "#,###,##0.00")
            End If
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = LINH
        If OptDes1.Checked = True Then
            oXL.Range(Range1).Characters.Caption = Rs1.Fields("DESP5").Value
        Else
            oXL.Range(Range1).Characters.Caption = Rs1.Fields("DES5").Value
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous

        PAGEREST = PAGEREST - LINH
        Dim i
        If TtlLin > 5 Then
            For i = 5 To TtlLin
                ' Rows 6 to 10 share one layout: an empty A, description line i in B, and side
                ' borders on C so the picture column stays framed down to the last description
                ' row.
                If i = 6 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3

                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).RowHeight = LINH
                    If OptDes1.Checked = True Then
                        oXL.Range(Range1).Characters.Caption = Rs1.Fields("DESP6").Value
                    Else
                        oXL.Range(Range1).Characters.Caption = Rs1.Fields("DES6").Value
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                If i = 7 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3

                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).RowHeight = LINH
                    If OptDes1.Checked = True Then
                        oXL.Range(Range1).Characters.Caption = Rs1.Fields("DESP7").Value
                    Else
                        oXL.Range(Range1).Characters.Caption = Rs1.Fields("DES7").Value
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                If i = 8 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3

                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).RowHeight = LINH
                    If OptDes1.Checked = True Then
                        oXL.Range(Range1).Characters.Caption = Rs1.Fields("DESP8").Value
                    Else
                        oXL.Range(Range1).Characters.Caption = Rs1.Fields("DES8").Value
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                If i = 9 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3

                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).RowHeight = LINH
                    If OptDes1.Checked = True Then
                        oXL.Range(Range1).Characters.Caption = Rs1.Fields("DESP9").Value
                    Else
                        oXL.Range(Range1).Characters.Caption = Rs1.Fields("DES9").Value
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                If i = 10 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3

                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).RowHeight = LINH
                    If OptDes1.Checked = True Then
                        oXL.Range(Range1).Characters.Caption = Rs1.Fields("DESP10").Value
                    Else
                        oXL.Range(Range1).Characters.Caption = Rs1.Fields("DES10").Value
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
            Next
            ' Closing separator: a 10-point row shaded with ColorIndex 20 and top-bordered across
            ' A to C, which also closes the bottom of the last text row above it.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            ' The right and bottom borders are drawn on the range from C of this row to Range2.
            ' Range2 is not assigned in this method, so it must already hold a valid cell address
            ' when the call is made.
            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            ' The separator row is 10 points high, so PAGEREST drops by 10 rather than by LINH.
            PAGEREST = PAGEREST - 10
        Else '1st page
            ' With TtlLin of 5 or less, no extra description rows are added and the same separator
            ' directly follows the fifth row. TopLine is then 0, and the picture's five-row box
            ' matches the block's text rows exactly.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            ' This uses the same Range2 requirement as the separator in the longer-block branch
            ' above.
            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            PAGEREST = PAGEREST - 10
        End If
    End Sub
#End Region
End Class
