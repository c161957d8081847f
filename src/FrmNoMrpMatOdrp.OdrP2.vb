' Writes the closing block of a sales order into the worksheet held in oXL, one merged row at a
' time, starting at the row after RowTrn. It writes a total row, then discount and net-total rows
' if Text7(1) has text, then a row of V marks, then remark rows taken from the Text7 and Text8
' controls. The rows share RowTrn (last row written) and PAGEREST (height left on the current
' page). Before each row, PAGEREST is checked. If there is not enough room, a "continued on next
' page" row fills the rest of the page, the page counters are advanced, and EngTitle is called
' before the row is written. Text is measured with the Graphics object g, and the result sets row
' heights.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.word
Imports System.Drawing.Printing


Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the sales-order footer. It must run after the body rows, because it continues from
    ''' the current RowTrn, PAGEREST and Pag. Each block below follows one pattern: check the space
    ''' left, or else break the page, then write a label in A:F (or A:H) and a value in G:J (or
    ''' I:J), then subtract the row height from PAGEREST. When CaseType is "MEGA", each amount is
    ''' left off and only the dotted leader or the label is printed.
    ''' </summary>
    Sub OdrP2() 'SALES
        Dim LININ As Object
        ' TrmHd is a local Boolean, so it starts False on each call. It becomes True once the
        ' remarks heading has been written, so the heading appears at most once per footer.
        Dim LINH As Double, TrmHd As Boolean

        ' LINH is the standard row height used for the total rows. For FONTSZ 11 it is 60 * 0.254
        ' = 15.24. For any other FONTSZ it is 45 * 0.254 = 11.43.
        If FONTSZ = 11 Then
            LININ = 60
            LINH = LININ * 0.254
        Else
            LININ = 45
            LINH = LININ * 0.254
        End If

        Dim TIT1WIDTH, TIT2WIDTH, TIT1, TIT2 As Object

        ' The first total row needs one and a half lines of space. With FONTSZ 11 the limit is
        ' 15.24 * 1.5 = 22.86, so a PAGEREST of 20 takes the page-break branch instead.
        If PAGEREST > LINH * 1.5 Then
            ' Text in Text7(1) means a discount applies. The first amount is then labelled 折扣前
            ' ("before discount") instead of 總金額 ("total amount"), and the net total is written
            ' further down.
            If Trim(Text7(1).Text) <> "" Then
                XFont = New System.Drawing.Font("標楷體", 11)
                TIT1WIDTH = g.MeasureString("折扣前", XFont).Width * 15
                TIT2WIDTH = g.MeasureString(" :............... " & MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15

                ' For the MEGA case the value cell shows only the dotted leader, with no currency
                ' prefix or amount. Every other case appends MDLR and TAMT formatted with
                ' thousands separators, e.g. 12345.6 becomes "12,345.60".
                If QuareTecMdl01.CaseType = "MEGA" Then
                    TIT1 = "折扣前"
                    TIT2 = " :............... "
                Else
                    TIT1 = "折扣前"
                    TIT2 = " :............... " & MDLR & Format(TAMT, "##,###,##0.00")
                End If
            Else
                TIT1WIDTH = g.MeasureString("總金額", XFont).Width * 15
                TIT2WIDTH = g.MeasureString(" :............... " & MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15

                If QuareTecMdl01.CaseType = "MEGA" Then
                    TIT1 = "總金額"
                    TIT2 = " :............... "
                Else
                    TIT1 = "總金額"
                    TIT2 = " :............... " & MDLR & Format(TAMT, "##,###,##0.00")
                End If
            End If

            '總金額
            RowTrn = RowTrn + 1
            ' The label goes in A:F and the value in G:J on the same row. Both merged cells
            ' receive the same font settings and RowHeight LINH, so the row ends up exactly LINH
            ' tall. That matches the amount taken from PAGEREST after the row is written.
            Range1 = "A" & CStr(RowTrn)
            Range2 = "F" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3

            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TIT1
            Range1 = "G" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TIT2


            ' PAGEREST goes down by the height just used, so the next check sees the space
            ' actually left on the page.
            PAGEREST = PAGEREST - LINH
        Else
            ' Not enough room: this branch closes the page with a continuation row across A:J and
            ' then writes the same total row on the new page.
            RowTrn = RowTrn + 1

            Range1 = "A" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            ' Sets the line style of the top edge (Borders index 8) of the merged row, separating
            ' the page-number row from the rows above it.
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            ' The continuation row takes all the remaining space plus a fixed 15.2851. With
            ' PAGEREST at 20, for example, the row is 35.2851 tall, which pushes the next row to
            ' the following page.
            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
            ' "PAGE" is followed by the current page number, formatted with "####" so that page 3
            ' prints as "3", and then 接 下 頁 ("continued on next page").
            oXL.Range(Range1).Value = _
                    "PAGE   " + Format(Pag, "####") + "     " + "接 下 頁"
            ' Every page break in this method does the same four steps in the same order. Pag
            ' moves to the next page, SignHeight grows by one full PAGEHIGH, PAGEREST is reset to
            ' a full page, and MTIT is set to "2" before EngTitle is called.
            Pag = Pag + 1
            QuareTecMdl01.SignHeight = QuareTecMdl01.SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            EngTitle()

            If Trim(Text7(1).Text) <> "" Then
                XFont = New System.Drawing.Font("標楷體", 11)
                TIT1WIDTH = g.MeasureString("折扣前", XFont).Width * 15
                ' On the continued page, the leader string has no leading space, unlike the same
                ' row on the original page. The row content otherwise matches the non-break
                ' branch.
                TIT2WIDTH = g.MeasureString(":..............." & MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15

                If QuareTecMdl01.CaseType = "MEGA" Then
                    TIT1 = "折扣前"
                    TIT2 = ":..............."
                Else
                    TIT1 = "折扣前"
                    TIT2 = ":..............." & MDLR & Format(TAMT, "##,###,##0.00")
                End If
            Else
                TIT1WIDTH = g.MeasureString("總金額", XFont).Width * 15
                TIT2WIDTH = g.MeasureString(":..............." & MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15

                If QuareTecMdl01.CaseType = "MEGA" Then
                    TIT1 = "總金額"
                    TIT2 = ":..............."
                Else
                    TIT1 = "總金額"
                    TIT2 = ":..............." & MDLR & Format(TAMT, "##,###,##0.00")
                End If

            End If

            '總金額
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "F" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TIT1
            Range1 = "G" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TIT2
            PAGEREST = PAGEREST - LINH


        End If

        ' The discount block runs only when Text7(1) has text. It writes two rows: the discount
        ' itself and then the net total after the discount.
        If Trim(Text7(1).Text) <> "" Then
            ' The discount row uses the same one-and-a-half-line threshold as the first total row.
            If PAGEREST > LINH * 1.5 Then
                XFont = New System.Drawing.Font("標楷體", 11)
                TIT1WIDTH = g.MeasureString("折扣 : ", XFont).Width * 15
                TIT2WIDTH = g.MeasureString(Text7(0).Text + "  -  " & MDLR & Text7(1).Text, XFont).Width * 15

                If QuareTecMdl01.CaseType = "MEGA" Then
                    TIT1 = "折扣 : "
                    TIT2 = ""
                Else
                    TIT1 = "折扣 : "
                    ' The discount text is Text7(0), then "  -  ", then MDLR and Text7(1). For
                    ' example, Text7(0) "5%" and Text7(1) "50" give "5%  -  " & MDLR & "50". The
                    ' MEGA case leaves the value cell empty and keeps only the label.
                    TIT2 = Text7(0).Text + "  -  " & MDLR & Text7(1).Text
                End If

                RowTrn = RowTrn + 1
                Range1 = "A" & CStr(RowTrn)
                Range2 = "F" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TIT1
                Range1 = "G" & CStr(RowTrn)
                Range2 = "J" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TIT2
                PAGEREST = PAGEREST - LINH
            Else
                ' Page-break branch for the discount row. It closes the page exactly as the first
                ' block does, then writes the discount label and value at the top of the new page.
                RowTrn = RowTrn + 1

                Range1 = "A" & CStr(RowTrn)
                Range2 = "J" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                oXL.Range(Range1).Value = _
                        "PAGE   " + Format(Pag, "####") + "     " + "接 下 頁"
                Pag = Pag + 1
                QuareTecMdl01.SignHeight = QuareTecMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                EngTitle()

                XFont = New System.Drawing.Font("標楷體", 11)
                TIT1WIDTH = g.MeasureString("折扣 : ", XFont).Width * 15
                TIT2WIDTH = g.MeasureString(Text7(0).Text + "  -  " & MDLR & Text7(1).Text, XFont).Width * 15

                If QuareTecMdl01.CaseType = "MEGA" Then
                    TIT1 = "折扣 : "
                    TIT2 = ""
                Else
                    TIT1 = "折扣 : "
                    TIT2 = Text7(0).Text + "  -  " & MDLR & Text7(1).Text
                End If

                RowTrn = RowTrn + 1
                Range1 = "A" & CStr(RowTrn)
                Range2 = "F" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TIT1
                Range1 = "G" & CStr(RowTrn)
                Range2 = "J" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TIT2
                PAGEREST = PAGEREST - LINH

            End If

            ' The net-total row needs only one line of space, not one and a half.
            If PAGEREST > LINH * 1 Then
                XFont = New System.Drawing.Font("標楷體", 11)
                TIT1WIDTH = g.MeasureString("總金額", XFont).Width * 15
                ' The net amount is TAMT minus OTAMT. With TAMT 1000 and OTAMT 50, the value cell
                ' reads the leader followed by MDLR and "950.00".
                TIT2WIDTH = g.MeasureString(" :............... " & MDLR & Format(TAMT - OTAMT, "##,###,##0.00"), XFont).Width * 15


                If QuareTecMdl01.CaseType = "MEGA" Then
                    TIT1 = "總金額"
                    TIT2 = " :............... "
                Else
                    TIT1 = "總金額"
                    TIT2 = " :............... " & MDLR & Format(TAMT - OTAMT, "##,###,##0.00")
                End If

                RowTrn = RowTrn + 1
                Range1 = "A" & CStr(RowTrn)
                Range2 = "F" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3

                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TIT1
                Range1 = "G" & CStr(RowTrn)
                Range2 = "J" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TIT2
                PAGEREST = PAGEREST - LINH
            Else
                ' Page-break branch for the net-total row. The measured leader string here
                ' contains an extra space after the colon, but the text written to the cell is the
                ' same as in the other branch.
                RowTrn = RowTrn + 1

                Range1 = "A" & CStr(RowTrn)
                Range2 = "J" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                oXL.Range(Range1).Value = _
                        "PAGE   " + Format(Pag, "####") + "     " + "接 下 頁"
                Pag = Pag + 1
                QuareTecMdl01.SignHeight = QuareTecMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                EngTitle()

                XFont = New System.Drawing.Font("標楷體", 11)
                TIT1WIDTH = g.MeasureString("總金額", XFont).Width * 15
                TIT2WIDTH = g.MeasureString(" : ............... " & MDLR & Format(TAMT - OTAMT, "##,###,##0.00"), XFont).Width * 15


                If QuareTecMdl01.CaseType = "MEGA" Then
                    TIT1 = "總金額"
                    TIT2 = " :............... "
                Else
                    TIT1 = "總金額"
                    TIT2 = " :............... " & MDLR & Format(TAMT - OTAMT, "##,###,##0.00")
                End If

                RowTrn = RowTrn + 1
                Range1 = "A" & CStr(RowTrn)
                Range2 = "F" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TIT1
                Range1 = "G" & CStr(RowTrn)
                Range2 = "J" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TIT2
                PAGEREST = PAGEREST - LINH


            End If
        End If

        ' After the totals, a row of V characters is written in G:J only, with A:F left empty. It
        ' needs one line of space, like the net total.
        If PAGEREST > LINH * 1 Then
            OMK = "VVVVVVVVVVVVVVVV"

            RowTrn = RowTrn + 1
            Range1 = "G" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = OMK
            PAGEREST = PAGEREST - LINH
        Else
            ' Not enough room for the V row: close the page, start a new one, and write the V row
            ' there.
            RowTrn = RowTrn + 1

            Range1 = "A" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
            oXL.Range(Range1).Value = _
                    "PAGE   " + Format(Pag, "####") + "     " + "接 下 頁"
            Pag = Pag + 1
            QuareTecMdl01.SignHeight = QuareTecMdl01.SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            EngTitle()

            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "G" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = OMK
            PAGEREST = PAGEREST - LINH
        End If

        ' A blank spacer row is reserved with no space check. PAGEREST can therefore drop below
        ' one line, and the first remark row then takes a page break.
        RowTrn = RowTrn + 1

        PAGEREST = PAGEREST - LINH

        ' Each dr from 2 to 11 pairs a remark Text7(dr + 1) with a side-mark Text8(dr + 10). So dr
        ' 2 reads Text7(3) and Text8(12), and dr 11 reads Text7(12) and Text8(21).
        For dr As Integer = 2 To 11 '附註

            ' A pair is written if either side has text after trimming. A pair where both sides
            ' are empty writes no row and uses no space.
            If Trim(Text7(dr + 1).Text) <> "" Or _
               Trim(Text8(dr + 10).Text) <> "" Then

                ' The 附註條款: / 側嘜: heading row is written with the first pair that has
                ' content.
                If Not TrmHd Then
                    ' The flag is set before the space check, so the heading is written exactly
                    ' once whichever branch runs.
                    TrmHd = True
                    If PAGEREST > LINH * 1 Then
                        ' Here XFont is built with FONTSZ for measuring, while the cells
                        ' themselves are set to 10 points. Row height follows the measured size,
                        ' not the cell font size.
                        XFont = New System.Drawing.Font("標楷體", FONTSZ)
                        RowTrn = RowTrn + 1
                        Range1 = "A" & CStr(RowTrn)
                        Range2 = "H" & CStr(RowTrn)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = True
                        ' Row heights for the remark rows are the measured text height divided by
                        ' the fixed 19.627. The same expression is subtracted from PAGEREST, which
                        ' keeps the page bookkeeping equal to the height actually set.
                        oXL.Range(Range1).RowHeight = (g.MeasureString("附註條款:", XFont).Height) / 19.627
                        oXL.Range(Range1).Text = "附註條款:"
                        Range1 = "I" & CStr(RowTrn)
                        Range2 = "J" & CStr(RowTrn)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        ' The I:J cell on the same row sets RowHeight again from " 側嘜:" ("side
                        ' mark"). That value is the final height of the row and the one taken from
                        ' PAGEREST below.
                        oXL.Range(Range1).RowHeight = (g.MeasureString(" 側嘜:", XFont).Height) / 19.627
                        oXL.Range(Range1).Value = " 側嘜:"
                        PAGEREST = PAGEREST - ((g.MeasureString(" 側嘜:", XFont).Height) / 19.627)
                    Else
                        ' Not enough room for the heading: close the page, run the new-page steps,
                        ' then write the heading on the new page.
                        RowTrn = RowTrn + 1
                        Range1 = "A" & CStr(RowTrn)
                        Range2 = "J" & CStr(RowTrn)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                        oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                        oXL.Range(Range1).Value = _
                                "PAGE   " + Format(Pag, "####") + "     " + "接 下 頁"
                        Pag = Pag + 1
                        QuareTecMdl01.SignHeight = QuareTecMdl01.SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        EngTitle()

                        ' After a page break the heading is measured and written at 11 points, not
                        ' at FONTSZ for measuring and 10 points for the cells as on the non-break
                        ' path.
                        XFont = New System.Drawing.Font("標楷體", 11)
                        RowTrn = RowTrn + 1
                        Range1 = "A" & CStr(RowTrn)
                        Range2 = "H" & CStr(RowTrn)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體 "
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).RowHeight = (g.MeasureString("附註條款:", XFont).Height) / 19.627
                        oXL.Range(Range1).Text = "附註條款:"
                        Range1 = "I" & CStr(RowTrn)
                        Range2 = "J" & CStr(RowTrn)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = (g.MeasureString(" 側嘜:", XFont).Height) / 19.627
                        oXL.Range(Range1).Value = " 側嘜:"
                        PAGEREST = PAGEREST - ((g.MeasureString(" 側嘜:", XFont).Height) / 19.627)
                    End If

                End If

                ' One row per pair: the remark in A:H in bold, and the side-mark in I:J. The
                ' remark row needs one LINH of space, but what it removes from PAGEREST is its
                ' measured height.
                If PAGEREST > LINH Then
                    ' Both cells are measured with 10-point XFont, so each remark row is the
                    ' height of 10-point text whatever FONTSZ is.
                    XFont = New System.Drawing.Font("標楷體", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "H" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = (g.MeasureString("附註條款:", XFont).Height) / 19.627
                    ' The A:H cell takes the remark text straight from the control, with no
                    ' trimming, so leading spaces in the input appear in the sheet.
                    oXL.Range(Range1).Text = Text7(dr + 1).Text
                    Range1 = "I" & CStr(RowTrn)
                    Range2 = "J" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = (g.MeasureString(" 側嘜:", XFont).Height) / 19.627
                    oXL.Range(Range1).Value = Text8(dr + 10).Text
                    PAGEREST = PAGEREST - ((g.MeasureString(" 側嘜:", XFont).Height) / 19.627)
                Else
                    ' Page-break branch for a remark pair. It closes the page, runs the new-page
                    ' steps, and writes the same two cells at the top of the new page.
                    RowTrn = RowTrn + 1

                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "J" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL.Range(Range1).Value = _
                            "PAGE   " + Format(Pag, "####") + "     " + "接 下 頁"
                    Pag = Pag + 1
                    QuareTecMdl01.SignHeight = QuareTecMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    EngTitle()

                    XFont = New System.Drawing.Font("標楷體", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "H" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = (g.MeasureString("附註條款:", XFont).Height) / 19.627
                    oXL.Range(Range1).Text = Text7(dr + 1).Text
                    Range1 = "I" & CStr(RowTrn)
                    Range2 = "J" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    ' XFont is switched to Times New Roman before measuring " 側嘜:". On this path
                    ' the final row height, and the amount taken from PAGEREST, therefore come
                    ' from that font, not from the font used for the A:H cell.
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = (g.MeasureString(" 側嘜:", XFont).Height) / 19.627
                    oXL.Range(Range1).Value = Text8(dr + 10).Text
                    PAGEREST = PAGEREST - ((g.MeasureString(" 側嘜:", XFont).Height) / 19.627)
                End If
            End If

        Next

        ' The second remark run covers dw 12 to 21, which reads Text7(13) through Text7(22). These
        ' rows have no side-mark column and no heading of their own. If only these controls have
        ' text, no 附註條款 heading appears above them.
        For dw As Integer = 12 To 21

            ' Empty or blank controls are skipped, so the remarks written have no gaps even if the
            ' filled controls are not next to each other.
            If Trim(Text7(dw + 1).Text) <> "" Then
                ' Same one-line threshold as the paired remarks. The row is sized and charged to
                ' PAGEREST by the measured height of "附註條款:" at 10 points.
                If PAGEREST > LINH Then
                    XFont = New System.Drawing.Font("標楷體", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "H" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = (g.MeasureString("附註條款:", XFont).Height) / 19.627
                    oXL.Range(Range1).Text = Text7(dw + 1).Text
                    ' Only the A:H cell is written for these rows, so the amount taken from
                    ' PAGEREST comes from the heading text measure, not from a side-mark measure.
                    PAGEREST = PAGEREST - ((g.MeasureString("附註條款:", XFont).Height) / 19.627)
                Else
                    ' Page-break branch for a single remark. It closes the page and starts a new
                    ' one as elsewhere, then writes the remark alone in A:H on the new page.
                    RowTrn = RowTrn + 1

                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "J" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL.Range(Range1).Value = _
                            "PAGE   " + Format(Pag, "####") + "     " + "接 下 頁"
                    Pag = Pag + 1
                    QuareTecMdl01.SignHeight = QuareTecMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    EngTitle()

                    XFont = New System.Drawing.Font("標楷體", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "H" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = (g.MeasureString("附註條款:", XFont).Height) / 19.627
                    oXL.Range(Range1).Text = Text7(dw + 1).Text
                    PAGEREST = PAGEREST - ((g.MeasureString("附註條款:", XFont).Height) / 19.627)
                End If
            End If
        Next

        If Trim(Dir(DistDir & "ORDERSIGN.JPG")) <> "" Then

        End If

    End Sub



End Class
