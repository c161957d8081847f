' Builds the heading block of an order sheet in Excel, one worksheet row at a time. PicChtTitle
' advances the shared row counter RowTrn and points Range1 and Range2 at columns A to C of that
' row. It then merges the range, sets font and text, and sizes the row from a g.MeasureString
' result. Each height it sets is also subtracted from PAGEREST, so code that fills the page
' afterwards can tell how much room is left. MTIT selects the layout: "0" gives the full header
' with contact lines, order title, order, supplier and delivery details, while "1" and "2" give a
' short company name, title and order number header.
Imports stt = Microsoft.VisualBasic.Strings
Imports excel = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports ADODB
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects g and oXL to be ready and RowTrn to hold the last row already used; on return RowTrn
    ''' is the last row this block wrote, so the caller carries on below it. An MTIT value other
    ''' than "0", "1" or "2" only advances RowTrn by one and writes nothing.
    ''' </summary>
    Public Sub PicChtTitle()

        ' This first row is prepared before MTIT is tested and serves both layouts: the "0" branch
        ' writes the company name into it, and the "1"/"2" branch below reuses Range1 and Range2
        ' exactly as set here without moving RowTrn again.
        RowTrn += 1
        Range1 = "A" & RowTrn
        Range2 = "C" & RowTrn
        If MTIT = "0" Then
            XFont = New Font("標楷體", 20)
            ' The company name is fitted by trying 20, 18, 16 and 14 points and taking the first
            ' size whose measured width is at most 718.2; a name measuring 760 wide at 20 points
            ' but 690 at 18 is written at 18, with the row height taken from that 18 point
            ' measure. If even 14 points is too wide, the row stays unmerged and empty and
            ' PAGEREST is not reduced, though RowTrn has already moved past it.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= (718.2) Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The padding spaces on each side are written into the cell but are not part of
                ' the measured string, so they play no part in the 718.2 width test.
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST -= Xsz.Height
            Else
                XFont = New Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= (718.2) Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST -= Xsz.Height
                Else
                    XFont = New Font("標楷體", 16)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= (718.2) Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST -= Xsz.Height
                    Else
                        XFont = New Font("標楷體", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= (718.2) Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST -= Xsz.Height
                        End If
                    End If
                End If
            End If
            ' The address line follows the same fit-and-write pattern on OURADD1 and OURADD2
            ' joined with no separator; only a size that passes the width test merges the row,
            ' writes the text and charges the height to PAGEREST, otherwise the row is left empty.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("標楷體", 12)
            Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
            If Xsz.Width <= (718.2) Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                PAGEREST -= Xsz.Height
            Else
                XFont = New Font("標楷體", 13)
                Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                If Xsz.Width <= (718.2) Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 13
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                    PAGEREST -= Xsz.Height
                Else
                    XFont = New Font("標楷體", 12)
                    Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                    If Xsz.Width <= (718.2) Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 12
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                        PAGEREST -= Xsz.Height
                    Else
                        XFont = New Font("標楷體", 11)
                        Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                        If Xsz.Width <= (718.2) Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                            PAGEREST -= Xsz.Height
                        End If
                    End If
                End If
            End If
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("標楷體", 12)
            ' The telephone, fax and e-mail line is the three values joined by two spaces each,
            ' stepped through 12, 11, 10 and 9 points by the same width test before it is written.
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            '電話部門傳真電郵
            If Xsz.Width <= (718.2) Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST -= Xsz.Height
            Else
                XFont = New Font("標楷體", 11)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                If Xsz.Width <= (718.2) Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST -= Xsz.Height
                Else
                    XFont = New Font("標楷體", 10)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If Xsz.Width <= (718.2) Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST -= Xsz.Height
                    Else
                        XFont = New Font("標楷體", 9)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If Xsz.Width <= (718.2) Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST -= Xsz.Height
                        End If
                    End If
                End If
            End If
            '採購單號碼採購合同號碼
            If ProSinMdl01.Version = "TW" Then
                PIQTTLE = "採 購 訂 單"
            Else
                PIQTTLE = "採 購 合 同"
            End If
            ' The title row is 1.5 times the measured 17 point height, and the same amount leaves
            ' PAGEREST; a measured height of 24 gives a row 36 high and a deduction of 36.
            XFont = New Font("標楷體", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)

            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST -= Xsz.Height * 1.5
            'ADDRESS
            XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
            ' The MFA and MUNI values share one bold 11 point line, kept apart by 67 spaces; the
            ' measure includes those spaces, but no width test is made here, so a long line is
            ' written as it is.
            Xsz = g.MeasureString(ExpTableStru.MFA & Space(67) & MUNI, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.2
            ' For ELBEFEN the text is blanked, but the row height and PAGEREST deduction stay the
            ' same, so the rows below land in the same place.
            If ProSinMdl01.CaseType = "ELBEFEN" Then
                oXL.Range(Range1).Text = "    "
            Else
                oXL.Range(Range1).Text = ExpTableStru.MFA & Space(67) & MUNI
            End If
            PAGEREST -= Xsz.Height * 1.2
            ' An empty spacer row follows, sized from the same bold Times New Roman measure as the
            ' line above.
            RowTrn += 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("標楷體", 11)
            ' Order number and order date come from PPINO and the Text80 box, separated by 14
            ' spaces; like the other detail rows below, this row takes its height from a single
            ' measurement and has no smaller-font fallback.
            Xsz = g.MeasureString("訂單號碼:  " & PPINO & Space(14) & _
                        "訂貨日期:  " & Text80.Text, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "訂單號碼:  " & PPINO & Space(14) & _
                                    "訂貨日期:  " & Text80.Text
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The string "SHIPPING MARK" is measured only to get an 11 point Times New Roman line
            ' height for the empty spacer row; that text is never written to the sheet.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("標楷體", 11)
            ' Delivery date from the Text81 box and the payment term OURPTERM share one row, split
            ' by 16 spaces, with the same single-measure sizing.
            Xsz = g.MeasureString("交貨日期:  " & Text81.Text & Space(16) & _
                        "付款條件:  " & OURPTERM, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "交貨日期:  " & Text81.Text & Space(16) & _
                        "付款條件:  " & OURPTERM

            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("標楷體", 11)
            ' The supplier name row; the supplier address on the next row is indented by nine
            ' spaces, and those spaces are part of its measured string.
            Xsz = g.MeasureString("供應廠商:  " & ExpTableStru.CSTMNAME, XFont)

            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "供應廠商:  " & ExpTableStru.CSTMNAME
            PAGEREST -= Xsz.Height

            XFont = New Font("標楷體", 11)
            ' This measure is also what the first spacer row inside the ELLEVAN check uses,
            ' because Xsz is not recalculated before that spacer is sized.
            Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDA, XFont)

            '地址
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = Space(9) & ExpTableStru.MADDA
            PAGEREST -= Xsz.Height
            ' ELLEVAN orders leave out the delivery-place block entirely.
            If ProSinMdl01.CaseType <> "ELLEVAN" Then
                ' Spacer between the supplier address and the delivery place lines, charged to
                ' PAGEREST with the address row height.
                RowTrn += 1
                oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
                PAGEREST -= Xsz.Height
                XFont = New Font("標楷體", 11)
                Xsz = g.MeasureString("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知", XFont)

                '地址
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = "交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知"
                PAGEREST -= Xsz.Height


                XFont = New Font("標楷體", 11)
                ' The warehouse option row is sized from its own measure, but its height is
                ' charged to PAGEREST only at the end of the block, together with the one-high row
                ' that follows it.
                Xsz = g.MeasureString("         [    ] " & WAREHOUSE, XFont)

                '地址
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1, Range2).Cells.Borders(excel.XlBordersIndex.xlEdgeRight).LineStyle = 0
                oXL.Range(Range1, Range2).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = "         [    ] " & WAREHOUSE
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False

                ' A one-high empty merged row closes the block; the two deductions below take 1
                ' plus the warehouse row height from PAGEREST, matching the two rows just written.
                oXL.Range(Range1, Range2).RowHeight = 1
                oXL.Range(Range1).Value = ""

                PAGEREST -= 1
                PAGEREST -= Xsz.Height
            End If
        End If
        ' Short layout: the company name goes into the row prepared at the start, fitted by the
        ' same 20, 18, 16 and 14 point steps and the same 718.2 width limit as the full layout.
        If MTIT = "1" Or MTIT = "2" Then
            XFont = New Font("標楷體", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= (718.2) Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST -= Xsz.Height
            Else
                XFont = New Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= (718.2) Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST -= Xsz.Height
                Else
                    XFont = New Font("標楷體", 16)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= (718.2) Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST -= Xsz.Height
                    Else
                        XFont = New Font("標楷體", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= (718.2) Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST -= Xsz.Height
                        End If
                    End If
                End If
            End If
            ' The short layout always uses this title wording, whatever ProSinMdl01.Version holds.
            PIQTTLE = "採 購 訂 單"
            XFont = New Font("標楷體", 17)
            ' The height is taken by measuring the padded company name at 17 points and is then
            ' scaled by 1.5 for both the row and the PAGEREST deduction.
            Xsz = g.MeasureString(" " & OURCO & " ", XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST -= Xsz.Height * 1.5

            XFont = New Font("標楷體", 11)
            ' Order number row, also 1.5 times its measured height, with LineStyle 0 set on the
            ' right edge of the merged range.
            Xsz = g.MeasureString("訂單號碼:  " & PPINO, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn

            oXL.Range(Range1, Range2).Merge()

            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = "訂單號碼:  " & PPINO
            oXL.Range(Range1, Range2).Cells.Borders(excel.XlBordersIndex.xlEdgeRight).LineStyle = 0
            PAGEREST -= Xsz.Height * 1.5
            ' A 3-high empty row whose merged range gets bottom border LineStyle 9, drawing a line
            ' under the order number; its fixed height of 3 is the amount taken from PAGEREST.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1, Range2).Cells.Borders(excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1, Range2).RowHeight = 3
            oXL.Range(Range1).Value = ""
            PAGEREST -= 3
            ' MTIT "2" adds one more empty row below that line, sized from a single space measured
            ' in 標楷體 11 while the cell font is set to Times New Roman 8.
            If MTIT = "2" Then
                XFont = New Font("標楷體", 11)
                Xsz = g.MeasureString(" ", XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 8
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = ""
                PAGEREST -= Xsz.Height
            End If

        End If

    End Sub
End Class
