' Appends the closing rows of an invoice to the Excel sheet reached through oXL, one merged A-to-I
' row per line, and keeps a running page budget in PAGEREST. Each row is handled the same way. If
' PAGEREST still leaves room for about one and a half line heights, the row is written and its
' height is subtracted. Otherwise a page-number row fills out the rest of the page, Pag and
' PAGEREST are reset, ExcelTitle runs, and the row is then written on the new page. RowTrn, Pag,
' PAGEREST, XFont and OMK are form fields rather than locals, so their values at the end stay in
' place when ExcelJalrinexInvP2 runs.
Imports ADODB

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the closing block of the invoice in a fixed order: the goods total, up to six
    ''' surcharges, up to six deductions, then, if OTEXPN is "Y", a separator and the final total,
    ''' and finally the end marker. Before any line that does not fit, a page-number row and a new
    ''' header are written. After that the method hands over to ExcelJalrinexInvP2.
    ''' </summary>
    Public Sub ExcelJalrinexInvP3()
        ' ROW_WIDTH2 starts at zero and keeps the largest measured width, times 15, of the
        ' surcharge and deduction lines written below.
        Dim FontGrowth, ROW_WIDTH2
        ROW_WIDTH2 = 0
        ' FONTSZ itself is raised to at least 9, not a local copy, so every row height measured in
        ' this method uses a font of size 9 or more.
        If FONTSZ < 9 Then FONTSZ = 9
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontSize = FONTSZ
        ' This first check uses >=, while every later check uses >. With PAGEREST exactly equal to
        ' 1.5 * LINH, the total still goes on the current page, but any later row forces a break.
        If PAGEREST >= LINH * 1.5 Then
            ' OTEXPN "N" labels the total with MTERM and any other value with MPTERM. With TAMT =
            ' 1234.5, the amount part reads MDLR followed by "1,234.50".
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If
            ' RowTrn always points at the last row written, so each row is claimed by incrementing
            ' it first and then building its A-to-I range.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            ' Row height is the measured height of "W" in XFont scaled by 15 / (18.998 + 0.629),
            ' so a measured height of 19.627 gives exactly 15. The total row gets 5 extra, and the
            ' same 5 is taken off PAGEREST below so that the budget matches the sheet.
            oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629) + 5
            oXL.Range(Range1).Value = OMK
            ' PAGEREST must shrink by exactly what was added to the sheet, because every later
            ' break decision in this method compares against it.
            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)) - 5
        Else
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            ' XFont is replaced by a size-10 font for the page-break row and the header. It is set
            ' back to FONTSZ after ExcelTitle, so the row heights and PAGEREST that follow use the
            ' cell font size.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            ' The page-number row is made 15.2851 taller than the space left, so it takes up the
            ' rest of the page and the next row starts a new one. Its height is not subtracted
            ' from PAGEREST, since PAGEREST is reset to PAGEHIGH just after.
            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
            ' For Pag = 3 this writes "PAGE   3     ", and Pag is then advanced so the next break
            ' prints 4.
            oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
            ' MTIT is set to "2" before ExcelTitle runs, and every break in this method uses that
            ' same value.
            MTIT = "2"
            ExcelTitle()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)

            ' After the break, the total is written with no second fit check, relying on the fresh
            ' PAGEHIGH budget, and without the extra 5 that the non-break branch adds.
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629))
        End If

        ' Six surcharge pairs are read from controls looked up by name. For df = 1 these are
        ' description "Text881" and amount "Text882"; for df = 6 they are "Text891" and "Text892".
        ' A pair whose trimmed description is empty is skipped, and it produces no row and no page
        ' break.
        For df As Integer = 1 To 6
            If Not Trim(Me.Controls("Text8" & df * 2 - 1 + 80).Text) = "" Then
                ' For description "FREIGHT", the line starts "FREIGHT..... + ", followed by the
                ' trimmed MDLR and the formatted amount text.
                VOTP1 = Trim(Me.Controls("Text8" & df * 2 - 1 + 80).Text) + "..... + " + Trim(ExpTableStru.MDLR) + (Trim(Format(Me.Controls("Text8" & df * 2 - 1 + 81).Text, "##,###,##0.00")))
                ' The width is measured with XFont at FONTSZ before the fit check, so a page break
                ' taken below does not change it.
                If g.MeasureString(VOTP1, XFont).Width * 15 > ROW_WIDTH2 Then ROW_WIDTH2 = g.MeasureString(VOTP1, XFont).Width * 15
                ' Surcharge rows get no extra 5 in height, unlike the total rows.
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629))
                Else
                    ' The break sequence matches the one for the total. The surcharge that
                    ' triggered it is then written on the new page, so the entry is neither lost
                    ' nor written twice.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)
                    oXL.Range(Range1).Value = VOTP1
                    ' After a break, PAGEREST becomes PAGEHIGH minus this one line, so the next
                    ' entry is checked against an almost empty page.
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629))
                End If

            End If
        Next

        ' Deduction pairs follow the same scheme twelve controls further on. For df = 1 these are
        ' "Text893" and "Text894"; for df = 6 they are "Text8103" and "Text8104".
        For df As Integer = 1 To 6
            If Not Trim(Me.Controls("Text8" & df * 2 - 1 + 92).Text) = "" Then
                ' Here the sign is " - ", and MDLR is used as stored, without Trim.
                VOTP1 = Trim(Me.Controls("Text8" & df * 2 - 1 + 92).Text) & "..... - " & ExpTableStru.MDLR & Trim(Format(Me.Controls("Text8" & df * 2 - 1 + 93).Text, "##,###,##0.00"))
                If g.MeasureString(VOTP1, XFont).Width * 15 > ROW_WIDTH2 Then ROW_WIDTH2 = g.MeasureString(VOTP1, XFont).Width * 15
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629))
                Else
                    ' A deduction that does not fit gets the same page-number row and header as a
                    ' surcharge, and is then written as the first line of the new page.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629))
                End If
            End If
        Next

        ' The separator and final total are written only when OTEXPN is exactly "Y". For any other
        ' value, including "N", control goes straight to the end marker.
        If OTEXPN = "Y" Then
            If PAGEREST > LINH * 1.5 Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)
                ' The dashed separator counts against PAGEREST like any other row, so it can
                ' itself force a page break before the final total.
                oXL.Range(Range1).Value = "--------------------------------------------------"
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629))
            Else
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)
                oXL.Range(Range1).Value = "--------------------------------------------------"
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629))
            End If

            If PAGEREST > LINH * 1.5 Then
                ' The final total uses MTERM even though, with OTEXPN "Y", the first total used
                ' MPTERM, and it adds OTAMT to TAMT. For TAMT = 1000 and OTAMT = 250.5, this gives
                ' MDLR followed by "1,250.50".
                OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                ' As with the first total, the final total row gets 5 extra only when it fits on
                ' the current page.
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629) + 5
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)) - 5
            Else
                ' The label is built before the break, so the page-number row and header do not
                ' change OMK.
                OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629))
            End If
        End If

        ' The end marker row is written in every case after the surcharges, deductions and
        ' optional final total, so it is the last row this method adds.
        If PAGEREST > LINH * 1.5 Then
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629) + 5
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)) - 5
        Else
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)

            ' The end marker always lands on the sheet: if it does not fit, it becomes the first
            ' line after the new header.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629)
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / (18.998 + 0.629))
        End If
        ' ExcelJalrinexInvP2 runs only after the end marker, with RowTrn, Pag and PAGEREST as the
        ' last row above left them.
        ExcelJalrinexInvP2()
    End Sub
End Class
