' Writes one item of an Excel sheet as a bordered block of rows in columns A to C, filled from the
' current record of Rs1 and from the form's option buttons, and places an optional picture of the
' item in column C. The block always has five text rows, then up to five more description rows
' when TtlLin is above 5, then a thin shaded closing row. Every row first advances the shared row
' counter RowTrn and then subtracts its height from PAGEREST, so the caller must set RowTrn to the
' last row already written and can read both fields afterwards. The caller must also set oXL,
' oSheet, Rs1, FONTSZ, TtlLin, PictDir, ExpTableStru, PrintLang and Range2 before the call.
Imports System.Data.OleDb
Imports DevelopMaster
Imports Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Bitmap
Imports System.Drawing.Image
Imports ADODB

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the rows for the record Rs1 is on and does not move Rs1. The number fields it reads
    ''' are kept in FLD2 and FLD3, which are fields that live beyond this call.
    ''' </summary>
    Public Sub PictureFldExcel()
        ' LINH is the height in points given to each text row and taken from PAGEREST. LinhTwip is
        ' used only to work out the picture box, where it is divided by 20 to turn twips into
        ' points.
        LINH = 18.0
        LinhTwip = 353.286

        ' Picks the one or two number fields to show from whichever OptNbr button is checked.
        ' OptNbr10 shows none, and OptNbr1 to OptNbr3 show NBR, OURNBR or FCTYNBR alone. OptNbr4
        ' to OptNbr9 each pair two of PINBR, NBR, OURNBR and FCTYNBR.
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
                                                ' Reached when none of OptNbr1 to OptNbr10 is
                                                ' checked, so PINBR alone is the default.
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

        ' First row: the record number in A and the first description line in B. Only this row
        ' gets a top border on A, B and C, which opens the item's box.
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' Column A's left edge uses line style 9, while every other edge in the block uses 1. The
        ' same applies on all later rows of the block.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        ' The text "Rec: " comes first and ITMREC follows it. A record with ITMREC 1024 shows
        ' "Rec: 1024".
        oXL.Range(Range1).Value = "Rec: " & Rs1.Fields("ITMREC").Value

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        ' OptDes1 picks the DESP fields over the DES fields. The same test is made for every
        ' description line below, so all lines of one item come from the same set.
        If OptDes1.Checked = True Then
            oXL.Range(Range1).Caption = Rs1.Fields("DESP1").Value
        Else
            oXL.Range(Range1).Caption = Rs1.Fields("DES1").Value
        End If

        Range1 = "C" & RowTrn
        ' Column C gets borders but no text on every row, since it is the area where the picture
        ' is drawn.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1

        '   --------------- Receipt Image  -------------
        '   先判斷START
        Dim rangpic As Excel.Range = oSheet.Cells(RowTrn, 3)
        ' Places a picture only when MON is not blank. The picture's file name is MON with spaces
        ' trimmed, joined straight onto PictDir, so PictDir must already end with a path
        ' separator.
        If Trim(ExpTableStru.MON) <> "" And Not IsDBNull(ExpTableStru.MON) Then
            ' Centres the picture over all the item's rows when there are more than five. TopLine
            ' is half the height of the extra rows in points. With TtlLin 7 it is (2 * 353.286) /
            ' 2 / 20 = 17.66 points.
            If TtlLin > 5 Then TopLine = ((TtlLin - 5) * LinhTwip) / 2 / 20 Else TopLine = 0
            ' Looks for the file as .BMP first, then .JPG, then .PNG, and uses only the first one
            ' found. Dir returns an empty string when no file matches.
            If Dir(PictDir & Trim(ExpTableStru.MON) & ".BMP", FileAttribute.Normal) <> "" Then
                ' The Bitmap is opened only to read its pixel size. It is disposed at once because
                ' it holds the file open until then.
                Dim bm As New System.Drawing.Bitmap(PictDir & Trim(ExpTableStru.MON) & ".BMP")
                ' Multiplying by 0.75 turns pixels into points at 96 pixels per inch. A 120 by 60
                ' pixel image becomes 90 by 45 points.
                PicHeight = bm.Height * 0.75
                PicWidth = bm.Width * 0.75
                bm.Dispose()
                ' PicrateH compares the picture height with a box five rows tall, which is 353.286
                ' * 5 / 20 = 88.32 points. PicRateW compares the width with 179.55 points. A ratio
                ' below 1 means that side already fits.
                PicrateH = PicHeight / ((LinhTwip * 5) / 20)
                PicRateW = PicWidth / 179.55

                ' After these branches both ratios become scale factors. One side is made to fill
                ' its box, and the other side keeps the proportions. A ratio exactly equal to 1
                ' matches neither of the first three tests, so it falls through to the last two.
                If PicrateH < 1 And PicRateW < 1 Then
                    If PicRateW >= PicrateH Then
                        ' Both sides already fit, so both sides scale by 1 / the larger of the
                        ' two ratios and the proportions are kept. Example: a 90 by 44 point
                        ' picture gives PicRateW 0.501 and PicrateH 0.498, so both become
                        ' 1 / 0.501 and the picture is drawn about 179.6 by 87.8 points.
                        PicrateH = 1 / PicRateW
                        PicRateW = 1 / PicRateW
                    Else
                        PicRateW = 1 / PicrateH
                        PicrateH = 1 / PicrateH
                    End If
                ElseIf PicrateH < 1 And PicRateW > 1 Then
                    ' Only the width overflows, so both sides shrink by 1 / PicRateW, and the
                    ' width shrinks a further 5 percent. A 359.1 by 44 point picture gives ratios
                    ' 2 and 0.498, so it is drawn about 170.6 by 22 points.
                    PicrateH = 1 / PicRateW
                    PicRateW = (1 / PicRateW) * 0.95
                ElseIf PicrateH > 1 And PicRateW < 1 Then
                    ' Only the height overflows, so both sides shrink by the same 1 / PicrateH. A
                    ' 100 by 176.64 point picture gives PicrateH 2 and is drawn 50 by 88.32
                    ' points.
                    PicRateW = 1 / PicrateH
                    PicrateH = 1 / PicrateH
                ElseIf PicRateW > PicrateH Then
                    ' Both ratios are at least 1 and the width is the larger. Both sides scale by
                    ' 1 / PicRateW, and the width gets the extra 0.95.
                    PicrateH = 1 / PicRateW
                    PicRateW = (1 / PicRateW) * 0.95
                Else
                    ' All other cases, including equal ratios, scale by the height ratio. Here the
                    ' height gets the extra 0.95 instead of the width.
                    PicRateW = 1 / PicrateH
                    PicrateH = (1 / PicrateH) * 0.95
                End If

                ' The vertical offset centres the drawn height inside the 88.32 point box and adds
                ' TopLine. A drawn height of 22 points with TopLine 0 gives (88.32 - 22) / 2 =
                ' 33.16.
                TopSpace = TopLine + (((LinhTwip * 5) / 20 - PicHeight * PicrateH) / 2)
                ' Any offset under 5 points, negative ones included, becomes 0. The picture then
                ' starts at the top of the cell.
                If TopSpace < 5 Then TopSpace = 0
                ' The horizontal offset centres the drawn width in 169.55 points. The width ratio
                ' above uses 179.55, so a picture scaled to the full 179.55 gives a negative
                ' offset, which then becomes 0.
                LeftSpace = (169.55 - PicWidth * PicRateW) / 2
                If LeftSpace < 5 Then LeftSpace = 0
                ' The picture is positioned from the top-left corner of column C on this item's
                ' first row. Both tri-state flags are msoCTrue, so Excel links to the file and
                ' also saves the picture in the workbook.
                oSheet.Shapes.AddPicture(PictDir & Trim(ExpTableStru.MON) & ".BMP", Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, rangpic.Left + LeftSpace, rangpic.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH) 'Photo圖片插入在第“RowTrn”列，第3個欄位
            Else
                ' The same fitting and placing as the BMP branch, used only when no BMP file
                ' exists.
                If Dir(PictDir & Trim(ExpTableStru.MON) & ".JPG", FileAttribute.Normal) <> "" Then
                    Dim bm As New System.Drawing.Bitmap(PictDir & Trim(ExpTableStru.MON) & ".JPG")
                    PicHeight = bm.Height * 0.75
                    PicWidth = bm.Width * 0.75
                    bm.Dispose()
                    PicrateH = PicHeight / ((LinhTwip * 5) / 20)
                    PicRateW = PicWidth / 179.55

                    If PicrateH < 1 And PicRateW < 1 Then
                        If PicRateW >= PicrateH Then
                            PicrateH = 1 / PicRateW
                            PicRateW = 1 / PicRateW
                        Else
                            PicRateW = 1 / PicrateH
                            PicrateH = 1 / PicrateH
                        End If
                    ElseIf PicrateH < 1 And PicRateW > 1 Then
                        PicrateH = 1 / PicRateW
                        PicRateW = (1 / PicRateW) * 0.95
                    ElseIf PicrateH > 1 And PicRateW < 1 Then
                        PicRateW = 1 / PicrateH
                        PicrateH = 1 / PicrateH
                    ElseIf PicRateW > PicrateH Then
                        PicrateH = 1 / PicRateW
                        PicRateW = (1 / PicRateW) * 0.95
                    Else
                        PicRateW = 1 / PicrateH
                        PicrateH = (1 / PicrateH) * 0.95
                    End If

                    TopSpace = TopLine + (((LinhTwip * 5) / 20 - PicHeight * PicrateH) / 2)
                    If TopSpace < 5 Then TopSpace = 0
                    LeftSpace = (169.55 - PicWidth * PicRateW) / 2
                    If LeftSpace < 5 Then LeftSpace = 0
                    oSheet.Shapes.AddPicture(PictDir & Trim(ExpTableStru.MON) & ".JPG", Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, rangpic.Left + LeftSpace, rangpic.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH) 'Photo圖片插入在第“RowTrn”列，第3個欄位
                Else
                    ' The last format tried. When no BMP, JPG or PNG file exists, the row gets no
                    ' picture and no error is raised.
                    If Dir(PictDir & Trim(ExpTableStru.MON) & ".PNG", FileAttribute.Normal) <> "" Then
                        Dim bm As New System.Drawing.Bitmap(PictDir & Trim(ExpTableStru.MON) & ".PNG")
                        PicHeight = bm.Height * 0.75
                        PicWidth = bm.Width * 0.75
                        bm.Dispose()
                        PicrateH = PicHeight / ((LinhTwip * 5) / 20)
                        PicRateW = PicWidth / 179.55

                        If PicrateH < 1 And PicRateW < 1 Then
                            If PicRateW >= PicrateH Then
                                PicrateH = 1 / PicRateW
                                PicRateW = 1 / PicRateW
                            Else
                                PicRateW = 1 / PicrateH
                                PicrateH = 1 / PicrateH
                            End If
                        ElseIf PicrateH < 1 And PicRateW > 1 Then
                            PicrateH = 1 / PicRateW
                            PicRateW = (1 / PicRateW) * 0.95
                        ElseIf PicrateH > 1 And PicRateW < 1 Then
                            PicRateW = 1 / PicrateH
                            PicrateH = 1 / PicrateH
                        ElseIf PicRateW > PicrateH Then
                            PicrateH = 1 / PicRateW
                            PicRateW = (1 / PicRateW) * 0.95
                        Else
                            PicRateW = 1 / PicrateH
                            PicrateH = (1 / PicrateH) * 0.95
                        End If

                        TopSpace = TopLine + (((LinhTwip * 5) / 20 - PicHeight * PicrateH) / 2)
                        If TopSpace < 5 Then TopSpace = 0
                        LeftSpace = (169.55 - PicWidth * PicRateW) / 2
                        If LeftSpace < 5 Then LeftSpace = 0
                        oSheet.Shapes.AddPicture(PictDir & Trim(ExpTableStru.MON) & ".PNG", Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, rangpic.Left + LeftSpace, rangpic.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH) 'Photo圖片插入在第“RowTrn”列，第3個欄位
                    End If
                End If
            End If

        End If
        '   先判斷END
        ' ------------- Receipt Image  END -------------

        PAGEREST = PAGEREST - LINH

        ' Second row: the first chosen number field in A and the second description line in B.
        ' Unlike the first row, it has no top border, so the rows join into one box.
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        ' FLD2 is empty when OptNbr10 is checked, which leaves A blank on this row.
        oXL.Range(Range1).Caption = FLD2

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        If OptDes1.Checked = True Then
            oXL.Range(Range1).Caption = Rs1.Fields("DESP2").Value
        Else
            oXL.Range(Range1).Caption = Rs1.Fields("DES2").Value
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1

        ' After the second row, PAGEREST is 2 * 18 = 36 points lower than at the start of the
        ' call.
        PAGEREST = PAGEREST - LINH

        ' Third row: the quantity in A and the third description line in B.
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        ' TutorStatus "Y" or "X" shows the full QTY. Any other value shows QTY less TSHQTY. With
        ' QTY 120 and TSHQTY 20, A shows "100", a space and the UNIT value.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            ' The format "#######" has no decimal places, so fractions are rounded away. A
            ' quantity of 0 formats to an empty string, which leaves only a space and the unit.
            oXL.Range(Range1).Value = Format(Rs1.Fields("QTY").Value, "#######") & " " & Rs1.Fields("UNIT").Value
        Else
            oXL.Range(Range1).Value = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######") & " " & Rs1.Fields("UNIT").Value
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        If OptDes1.Checked = True Then
            oXL.Range(Range1).Caption = Rs1.Fields("DESP3").Value
        Else
            oXL.Range(Range1).Caption = Rs1.Fields("DES3").Value
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1

        PAGEREST = PAGEREST - LINH

        ' Fourth row: the unit price in A and the fourth description line in B.
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        ' Any PrintLang other than "EN" gets the Chinese label. The MDLR value sits between the
        ' label and the price, separated by a space.
        If PrintLang = "EN" Then
            ' The format "#####0.00" always gives two decimals and at least one digit before the
            ' point. A CST of 12.5 shows as "12.50".
            oXL.Range(Range1).Value = "U/price: " & ExpTableStru.MDLR & " " & Format(Rs1.Fields("CST").Value, "#####0.00")
        Else
            oXL.Range(Range1).Value = "單價: " & ExpTableStru.MDLR & " " & Format(Rs1.Fields("CST").Value, "#####0.00")
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        If OptDes1.Checked = True Then
            oXL.Range(Range1).Caption = Rs1.Fields("DESP4").Value
        Else
            oXL.Range(Range1).Caption = Rs1.Fields("DES4").Value
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1

        PAGEREST = PAGEREST - LINH

        ' Fifth row: the line subtotal in A and the fifth description line in B.
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).RowHeight = LINH
        ' The side borders of A and B on this row are drawn for every item.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The subtotal uses the same quantity rule as the third row. It therefore always matches
        ' the quantity shown there.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If PrintLang = "EN" Then
                ' CST is rounded to two decimals by Format and turned back into a number by CDbl
                ' before multiplying, so the subtotal matches the printed unit price. A CST of
                ' 1.234 with QTY 1000 gives 1.23 * 1000, shown as "1,230.00". Unlike the price
                ' row, no space follows MDLR here.
                oXL.Range(Range1).Value = "S/Total: " & ExpTableStru.MDLR & Format(CDbl(Format(Rs1.Fields("CST").Value, "#####0.00")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
            Else
                oXL.Range(Range1).Value = "小計: " & ExpTableStru.MDLR & Format(CDbl(Format(Rs1.Fields("CST").Value, "#####0.00")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
            End If
        Else
            If PrintLang = "EN" Then
                ' The same rounding applies here, but the product uses QTY less TSHQTY.
                oXL.Range(Range1).Value = "S/Total: " & ExpTableStru.MDLR & Format(CDbl(Format(Rs1.Fields("CST").Value, "#####0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value), "#,###,##0.00")
            Else
                oXL.Range(Range1).Value = "小計: " & ExpTableStru.MDLR & Format(CDbl(Format(Rs1.Fields("CST").Value, "#####0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value), "#,###,##0.00")
            End If
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        ' Follows the same border rule as column A above.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = LINH
        If OptDes1.Checked = True Then
            oXL.Range(Range1).Caption = Rs1.Fields("DESP5").Value
        Else
            oXL.Range(Range1).Caption = Rs1.Fields("DES5").Value
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1

        ' After five rows, PAGEREST is 5 * 18 = 90 points lower than at the start.
        PAGEREST = PAGEREST - LINH
        ' TtlLin is the number of description lines to show. When it is 5 or less, only the five
        ' fixed rows are written, and the block closes in the Else branch.
        If TtlLin > 5 Then
            ' ZZZ runs from 5 to TtlLin, and only the values 6 to 10 write a row. The pass for 5
            ' and any pass above 10 write nothing, so at most five extra rows are added. With
            ' TtlLin 7, the rows for DES6 and DES7 are written and PAGEREST drops by another 36
            ' points.
            For ZZZ As Object = 5 To TtlLin
                ' Each extra row leaves A empty and puts one description line in B. It keeps the
                ' same side borders as the fixed rows, so the box carries on down.
                If ZZZ = 6 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    If OptDes1.Checked = True Then
                        oXL.Range(Range1).Caption = Rs1.Fields("DESP6").Value
                    Else
                        oXL.Range(Range1).Caption = Rs1.Fields("DES6").Value
                    End If

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1

                    PAGEREST = PAGEREST - LINH
                End If
                ' Row for the seventh description line, written only when TtlLin is at least 7.
                If ZZZ = 7 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    If OptDes1.Checked = True Then
                        oXL.Range(Range1).Caption = Rs1.Fields("DESP7").Value
                    Else
                        oXL.Range(Range1).Caption = Rs1.Fields("DES7").Value
                    End If

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1

                    PAGEREST = PAGEREST - LINH
                End If
                ' Row for the eighth description line, written only when TtlLin is at least 8.
                If ZZZ = 8 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    If OptDes1.Checked = True Then
                        oXL.Range(Range1).Caption = Rs1.Fields("DESP8").Value
                    Else
                        oXL.Range(Range1).Caption = Rs1.Fields("DES8").Value
                    End If

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1

                    PAGEREST = PAGEREST - LINH
                End If
                ' Row for the ninth description line, written only when TtlLin is at least 9.
                If ZZZ = 9 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    If OptDes1.Checked = True Then
                        oXL.Range(Range1).Caption = Rs1.Fields("DESP9").Value
                    Else
                        oXL.Range(Range1).Caption = Rs1.Fields("DES9").Value
                    End If

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1

                    PAGEREST = PAGEREST - LINH
                End If
                ' Row for the tenth description line. It is the last description field read, so a
                ' TtlLin above 10 adds no further rows.
                If ZZZ = 10 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    If OptDes1.Checked = True Then
                        oXL.Range(Range1).Caption = Rs1.Fields("DESP10").Value
                    Else
                        oXL.Range(Range1).Caption = Rs1.Fields("DES10").Value
                    End If

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1

                    PAGEREST = PAGEREST - LINH
                End If
            Next
            '最後有框
            RowTrn = RowTrn + 1
            ' Closing row, 10 points high across A, B and C. Its top border closes the bottom of
            ' the item's box.
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            ' ColorIndex 20 is a colour from the workbook's palette. The same shading is used in
            ' both closing branches.
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            ' Range2 is a field that this method reads but never sets. The right and bottom
            ' borders therefore reach from C on this row to whatever cell Range2 names when the
            ' call is made.
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1 '為了右邊有框
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1 '為了下面有框，Excel中不作顯示
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            ' The closing row takes its own 10 points from PAGEREST, not LINH. A five-row item
            ' therefore uses 90 + 10 = 100 points in total.
            PAGEREST = PAGEREST - 10
        Else
            ' This closing row is the same as the one above. It is written when no extra
            ' description rows were added.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Interior.ColorIndex = 20
            ' As in the other branch, these borders depend on the value Range2 holds before the
            ' call.
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
            oXL.Range(Range1).RowHeight = 10
            oXL.Range(Range1).Value = ""

            ' Here too the closing row takes 10 points from PAGEREST, so the page budget matches
            ' the height of the rows actually written.
            PAGEREST = PAGEREST - 10
        End If

    End Sub

End Class
