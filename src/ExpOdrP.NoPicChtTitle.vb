' Builds the header block of a purchase-order sheet in Excel through oXL, one row at a time. Each
' row moves the shared RowTrn counter on by one, usually merges columns A to J, and sets the font,
' size, row height and text. The row height comes from g.MeasureString on the same text, and that
' height is also subtracted from the shared PAGEREST. MTIT chooses the layout: "0" writes the full
' header with contact, title, order, supplier and delivery lines, while "1" and "2" write only the
' company name, title and order number, and "2" adds one blank row. The first row written is the
' one just below RowTrn's value on entry.
Imports System.Data.OleDb
Imports System.Threading.Thread
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RowTrn always moves on by one before anything else. The Range1/Range2 set here are the
    ''' company-name row for both layouts, and the MTIT "1"/"2" branch uses them without
    ''' recomputing. When MTIT is none of "0", "1" or "2", only this increment happens, so one row
    ''' is skipped and PAGEREST is unchanged.
    ''' </summary>
    Sub NoPicChtTitle()
        RowTrn += 1
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn
        ' Full header layout. Each text row below takes its row number before its fit test, so a
        ' row whose text fits at no tried size stays empty but still uses its place in the sheet.
        If MTIT = "0" Then
            XFont = New System.Drawing.Font("標楷體", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            ' Shrink-to-fit: the company name is tried at 20, 18, 16 and 14 points and written at
            ' the first size whose measured width is within 718.2. For example, widths of 760 at
            ' 20 and 700 at 18 give an 18-point cell, and the row height and PAGEREST deduction
            ' come from the 18-point measurement. If even 14 is too wide, nothing is merged or
            ' written and PAGEREST keeps its value.
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The cell value gets one space on each side, but the width test above measured
                ' the name without them.
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else

                ' Each fallback level repeats the same steps. Only the measured font size and
                ' Font.Size change, so a new size must be changed in both places.
                XFont = New System.Drawing.Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else

                    XFont = New System.Drawing.Font("標楷體", 16)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else

                        XFont = New System.Drawing.Font("標楷體", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        Else

                        End If
                    End If
                End If
            End If

            ' The address row joins OURADD1 and OURADD2 with no separator into one cell and uses
            ' the same fit-or-skip rule, starting at 12 points and ending at 11.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New System.Drawing.Font("標楷體", 12)
            Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' Only a leading space is added here, unlike the company row.
                oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                PAGEREST = PAGEREST - Xsz.Height
            Else

                XFont = New System.Drawing.Font("標楷體", 13)
                Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 13
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New System.Drawing.Font("標楷體", 12)
                    Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 12
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New System.Drawing.Font("標楷體", 11)
                        Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                            PAGEREST = PAGEREST - Xsz.Height
                        Else

                        End If
                    End If
                End If
            End If

            ' The contact row joins OURTEL, OURFAX and OUREMAIL with two spaces between each and
            ' is tried at 12, 11, 10 and 9 points.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New System.Drawing.Font("標楷體", 12)
            ' Width is checked on the combined string, so one long field can push the whole line
            ' to a smaller size. A line still too wide at 9 points leaves this row empty.
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - Xsz.Height
            Else

                XFont = New System.Drawing.Font("標楷體", 11)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New System.Drawing.Font("標楷體", 10)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New System.Drawing.Font("標楷體", 9)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST = PAGEREST - Xsz.Height
                        Else

                        End If
                    End If
                End If
            End If

            ' Only an exact "TW" in Version gives 採 購 訂 單. Any other value gives 採 購 合 同.
            If Version = "TW" Then
                PIQTTLE = "採 購 訂 單"
            Else
                PIQTTLE = "採 購 合 同"
            End If
            ' The title is not fit-tested and always gets its own row at 17 points, bold and
            ' underlined, with 1.5 times the measured height. For example, a measured height of 24
            ' gives a row 36 high and takes 36 off PAGEREST.
            XFont = New System.Drawing.Font("標楷體", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height * 1.5

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
            ' The height comes from the full MFA, padding and MUNI string for every CaseType. So
            ' the ELBEFEN and ELLEVAN rows get the same 1.2 factor height as the default.
            Xsz = g.MeasureString(ExpTableStru.MFA & Space(67) & MUNI, XFont)
            ' This row merges only A to G, unlike the A to J rows around it. It uses alignment
            ' code 2, as the detail rows below do.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "G" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.2
            ' ELBEFEN leaves the line blank but keeps its height. ELLEVAN shows MFA alone. Every
            ' other case type puts MUNI 67 spaces to the right of MFA.
            If CaseType = "ELBEFEN" Then
                oXL.Range(Range1).Text = "    "
            ElseIf CaseType = "ELLEVAN" Then
                oXL.Range(Range1).Text = ExpTableStru.MFA
            Else
                oXL.Range(Range1).Text = ExpTableStru.MFA & Space(67) & MUNI
            End If
            ' PAGEREST drops by the same 1.2 factor given to the row height, so the two stay
            ' equal.
            PAGEREST = PAGEREST - Xsz.Height * 1.2

            ' Spacer row: only its height is set, with no merge or text. It reuses the bold Times
            ' New Roman measurement from the MFA row.
            RowTrn += 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New System.Drawing.Font("標楷體", 11)
            ' Order number and order date share one cell, separated by 14 spaces. The date is
            ' copied as text from Text80 and measured with it, so its format is whatever that box
            ' holds.
            Xsz = g.MeasureString("訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text
            PAGEREST = PAGEREST - Xsz.Height


            ' Spacer row whose height comes from measuring "SHIPPING MARK" in Times New Roman 11.
            ' That text only sets the height and is never written.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New System.Drawing.Font("標楷體", 11)
            ' Delivery date from Text81 and the payment term OURPTERM share one row, 16 spaces
            ' apart, measured as one string.
            Xsz = g.MeasureString("交貨日期:  " & Text81.Text & Space(16) & "付款條件:  " & OURPTERM, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "交貨日期:  " & Text81.Text & Space(16) & "付款條件:  " & OURPTERM
            PAGEREST = PAGEREST - Xsz.Height


            ' Second spacer, sized the same way as the one above.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height


            XFont = New System.Drawing.Font("標楷體", 11)
            ' Supplier name row. Like the other detail rows it is not fit-tested, so CSTMNAME is
            ' written at 11 points whatever its width.
            Xsz = g.MeasureString("供應廠商:  " & ExpTableStru.CSTMNAME, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "供應廠商:  " & ExpTableStru.CSTMNAME
            PAGEREST = PAGEREST - Xsz.Height


            XFont = New System.Drawing.Font("標楷體", 11)
            ' The supplier address is indented by nine spaces, and the measurement includes the
            ' indent.
            Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDA, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = Space(9) & ExpTableStru.MADDA
            PAGEREST = PAGEREST - Xsz.Height

            ' ELLEVAN ends the supplier block after the address line, with no gap row and no
            ' delivery-place lines.
            If CaseType <> "ELLEVAN" Then

                ' This gap row reuses Xsz from the address line, so its height follows the address
                ' measurement.
                RowTrn += 1
                oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
                PAGEREST = PAGEREST - Xsz.Height


                XFont = New System.Drawing.Font("標楷體", 11)
                ' Delivery-place line with two empty bracket boxes as fixed text. Nothing in this
                ' method fills them.
                Xsz = g.MeasureString("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知", XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = "交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知"
                PAGEREST = PAGEREST - Xsz.Height


                XFont = New System.Drawing.Font("標楷體", 11)
                ' Warehouse line: a third empty box followed by WAREHOUSE, written at 11 points
                ' without a width check.
                Xsz = g.MeasureString("         [    ] " & WAREHOUSE, XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = "         [    ] " & WAREHOUSE
                PAGEREST = PAGEREST - Xsz.Height
            End If
        End If

        ' Short header. The MTIT values are exclusive, so this block runs only when the "0" block
        ' did not. It writes the company name into the Range1/Range2 set at method entry, without
        ' a fresh increment.
        If MTIT = "1" Or MTIT = "2" Then

            XFont = New System.Drawing.Font("標楷體", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            ' Same 20-to-14-point shrink-to-fit as the full header. If no size fits, the entry row
            ' stays empty and PAGEREST is unchanged.
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else

                XFont = New System.Drawing.Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else

                    XFont = New System.Drawing.Font("標楷體", 16)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else

                        XFont = New System.Drawing.Font("標楷體", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        Else

                        End If
                    End If
                End If
            End If
            ' In this layout the title is always 採 購 訂 單, whatever Version holds.
            PIQTTLE = "採 購 訂 單"
            XFont = New System.Drawing.Font("標楷體", 17)
            ' The title row height is 1.5 times the height measured for the padded company name at
            ' 17 points, not for the title text.
            Xsz = g.MeasureString(" " & OURCO & " ", XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height * 1.5

            XFont = New System.Drawing.Font("標楷體", 11)
            ' Order number alone, with no date, at 1.5 times its measured height. Bold and
            ' Underline are set to False explicitly for this row.
            Xsz = g.MeasureString("訂單號碼:  " & PPINO, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = "訂單號碼:  " & PPINO
            PAGEREST = PAGEREST - Xsz.Height * 1.5

            ' MTIT "2" adds one empty merged row. Its height comes from measuring a single space
            ' in 標楷體 11, while the cell font is Times New Roman 8, so the row keeps the 11-point
            ' height.
            If MTIT = "2" Then

                XFont = New System.Drawing.Font("標楷體", 11)
                Xsz = g.MeasureString(" ", XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 8
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - Xsz.Height
            End If
        End If
    End Sub
End Class
