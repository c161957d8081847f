' Writes the header block at the top of an Excel sheet through Office interop, measuring each line
' with the GDI+ Graphics object g to choose its font size before anything is written. Each header
' line goes into its own new row: cells A to E are merged and centred, and every written row
' advances the shared row counter RowTrn and takes its height off the shared PAGEREST budget. The
' MTIT flag picks the layout. "0" writes the company name, the address, a joined
' telephone/fax/email line and a fixed title; "1" and "2" write the company name and a title
' joined with PPINO, and "2" also deducts LINH from the budget. Before the call, oXL must point at
' a worksheet, g must be ready for measuring, and RowTrn must hold the last row already used.
Imports Microsoft.Office.Interop

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any MTIT value other than "0", "1" or "2" leaves the sheet, RowTrn and PAGEREST untouched.
    ''' Inputs come from class state (OURCO, OURADD1, OURTEL, OURFAX, OUREMAIL, PPINO), and results
    ''' are left in RowTrn, PAGEREST, PIQTTLE, LINH, CY and XFont.
    ''' </summary>
    Sub ChtTitleTOExcel()
        ' Layout "0" builds the fullest header: company name, address, contact line and the fixed
        ' title, in that row order. It then sets LINH.
        If MTIT = "0" Then
            ' Every line below follows the same pattern: start at the largest size and step down,
            ' writing at the first size whose measured width is at most 718.2 in g's units. For
            ' the company name the steps are 20, 18, 16 and 14.
            XFont = New Drawing.Font("標楷體", 20)
            ' MeasureString reports width and height in g's current page unit, so the 718.2 limit
            ' and all row heights below depend on how the caller set up g.
            If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                ' RowTrn is incremented before use, so the new line lands on the row after the
                ' last one written. For example, with RowTrn = 0 on entry, the company name goes
                ' to A1:E1.
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                ' Merging A to E makes one wide cell so the centring applies across all five
                ' columns. The font settings and the value are then set on the top-left cell
                ' Range1, where a merged area keeps its content.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                ' The Excel font face and size are set to the same ones just measured with GDI+.
                ' Changing one side without the other makes the width test meaningless.
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                ' Row height is (150 + h × 19.627) / 19.627, which equals the measured text height
                ' h plus a fixed 150 / 19.627 ≈ 7.64. For h = 20: (150 + 392.54) / 19.627 = 542.54
                ' / 19.627 ≈ 27.64.
                oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                oXL.Range(Range1).Value = OURCO
                ' The same amount comes off PAGEREST, so the remaining budget falls by exactly the
                ' height given to the row. With h = 20 it drops by about 27.64.
                PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627)
            Else
                ' The 18 step is reached only when the text measured wider than 718.2 at 20. The
                ' writing block is identical apart from the size.
                XFont = New Drawing.Font("標楷體", 18)
                If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "E" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                    oXL.Range(Range1).Value = OURCO
                    PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627)
                Else
                    XFont = New Drawing.Font("標楷體", 16)
                    If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                        RowTrn += 1
                        Range1 = "A" & RowTrn
                        Range2 = "E" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).Font.Underline = True
                        oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                        oXL.Range(Range1).Value = OURCO
                        PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627)
                    Else
                        ' This is the last step of the company-name cascade. If the text is still
                        ' wider than 718.2 at 14, no row is written, RowTrn stays unchanged and
                        ' PAGEREST is not reduced, so the address lands directly on the next row.
                        XFont = New Drawing.Font("標楷體", 14)
                        If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                            RowTrn += 1
                            Range1 = "A" & RowTrn
                            Range2 = "E" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).Font.Bold = True
                            oXL.Range(Range1).Font.Underline = True
                            oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                            oXL.Range(Range1).Value = OURCO
                            PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627)
                        End If
                    End If
                End If
            End If

            ' The address line uses the same cascade at 14, 13, 12 and 11, always bold and
            ' underlined. If it fails even at 11, the address row is skipped with no change to
            ' RowTrn or PAGEREST.
            XFont = New Drawing.Font("標楷體", 14)
            If g.MeasureString(OURADD1, XFont).Width <= 718.2 Then
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 14
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                oXL.Range(Range1).Value = OURADD1
                PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURADD1, XFont).Height * 19.627)) / 19.627)
            Else
                XFont = New Drawing.Font("標楷體", 13)
                If g.MeasureString(OURADD1, XFont).Width <= 718.2 Then
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "E" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 13
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                    oXL.Range(Range1).Value = OURADD1
                    PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURADD1, XFont).Height * 19.627)) / 19.627)
                Else
                    XFont = New Drawing.Font("標楷體", 12)
                    If g.MeasureString(OURADD1, XFont).Width <= 718.2 Then
                        RowTrn += 1
                        Range1 = "A" & RowTrn
                        Range2 = "E" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 12
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).Font.Underline = True
                        oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                        oXL.Range(Range1).Value = OURADD1
                        PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURADD1, XFont).Height * 19.627)) / 19.627)
                    Else
                        ' This is the smallest address size. Below this there is no fallback, so a
                        ' very long OURADD1 produces no row at all.
                        XFont = New Drawing.Font("標楷體", 11)
                        If g.MeasureString(OURADD1, XFont).Width <= 718.2 Then
                            RowTrn += 1
                            Range1 = "A" & RowTrn
                            Range2 = "E" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = True
                            oXL.Range(Range1).Font.Underline = True
                            oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                            oXL.Range(Range1).Value = OURADD1
                            PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURADD1, XFont).Height * 19.627)) / 19.627)
                        End If
                    End If
                End If
            End If

            ' The contact line joins OURTEL, OURFAX and OUREMAIL with two spaces between each, and
            ' the joined string is measured and fitted at 12, 11, 10 and 9. Only the 12 size is
            ' written without underline.
            XFont = New Drawing.Font("標楷體", 12)
            If g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width <= 718.2 Then
                XFont = New Drawing.Font("標楷體", 12)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = False
                oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                ' The value written is the same joined string that was measured, so the fit test
                ' matches the cell content.
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURTEL, XFont).Height * 19.627)) / 19.627)
            Else
                XFont = New Drawing.Font("標楷體", 11)
                If g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width <= 718.2 Then
                    XFont = New Drawing.Font("標楷體", 11)
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "E" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                    oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURTEL, XFont).Height * 19.627)) / 19.627)
                Else
                    XFont = New Drawing.Font("標楷體", 10)
                    If g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width <= 718.2 Then
                        XFont = New Drawing.Font("標楷體", 10)
                        RowTrn += 1
                        Range1 = "A" & RowTrn
                        Range2 = "E" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).Font.Underline = True
                        oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                        oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURTEL, XFont).Height * 19.627)) / 19.627)
                    Else
                        ' At the final 9 step, if the joined contact string is still too wide, the
                        ' contact row is skipped entirely.
                        XFont = New Drawing.Font("標楷體", 9)
                        If g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width <= 718.2 Then
                            XFont = New Drawing.Font("標楷體", 9)
                            RowTrn += 1
                            Range1 = "A" & RowTrn
                            Range2 = "E" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).Font.Bold = True
                            oXL.Range(Range1).Font.Underline = True
                            oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                            oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURTEL, XFont).Height * 19.627)) / 19.627)
                        End If
                    End If
                End If
            End If

            ' PIQTTLE is class state, so after a layout "0" call it keeps this fixed title for
            ' other code to read. The title is tried only at 17, with no smaller fallback.
            PIQTTLE = "S/O 明 細 表"
            XFont = New Drawing.Font("標楷體", 17)
            ' If the title is wider than 718.2 at 17, neither the row nor the extra 8 below is
            ' applied.
            If g.MeasureString(PIQTTLE, XFont).Width <= 718.2 Then
                XFont = New Drawing.Font("標楷體", 17)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 17
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                oXL.Range(Range1).Value = PIQTTLE
                PAGEREST = PAGEREST - ((150 + (g.MeasureString(PIQTTLE, XFont).Height * 19.627)) / 19.627)
                ' An extra 8 comes off the budget after the title row, but only when that row was
                ' written.
                PAGEREST = PAGEREST - 8
            End If

            ' LINH is assigned only in layout "0". Layout "2" below subtracts LINH, so there it
            ' uses whatever value LINH held on entry, for example 300 left by an earlier call with
            ' MTIT "0".
            LINH = 300
        End If

        ' Layouts "1" and "2" share this block, which writes only the company name and one title
        ' row, with no address or contact lines.
        If MTIT = "1" Or MTIT = "2" Then
            ' The company name uses the same 20, 18, 16, 14 cascade as layout "0", and is skipped
            ' if it does not fit at 14.
            XFont = New Drawing.Font("標楷體", 20)
            If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                XFont = New Drawing.Font("標楷體", 20)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                oXL.Range(Range1).Value = OURCO
                PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627)
            Else
                XFont = New Drawing.Font("標楷體", 18)
                If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                    XFont = New Drawing.Font("標楷體", 18)
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "E" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                    oXL.Range(Range1).Value = OURCO
                    PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627)
                Else
                    XFont = New Drawing.Font("標楷體", 16)
                    If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                        XFont = New Drawing.Font("標楷體", 16)
                        RowTrn += 1
                        Range1 = "A" & RowTrn
                        Range2 = "E" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).Font.Underline = True
                        oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                        oXL.Range(Range1).Value = OURCO
                        PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627)
                    Else
                        XFont = New Drawing.Font("標楷體", 14)
                        If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                            XFont = New Drawing.Font("標楷體", 14)
                            RowTrn += 1
                            Range1 = "A" & RowTrn
                            Range2 = "E" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).Font.Bold = True
                            oXL.Range(Range1).Font.Underline = True
                            oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                            oXL.Range(Range1).Value = OURCO
                            PAGEREST = PAGEREST - ((150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627)
                        End If
                    End If
                End If
            End If

            ' A fixed 100 is deducted between the company name and the title whether or not the
            ' name row was written. No sheet row corresponds to this deduction.
            PAGEREST = PAGEREST - 100
            ' PIQTTLE is overwritten with this layout's title, so after the call it holds this
            ' string rather than the layout "0" title.
            PIQTTLE = "採 購 訂 單"
            XFont = New Drawing.Font("標楷體", 17)
            ' The width test measures only PIQTTLE, while the written value and the budget
            ' deduction below use the string joined with PPINO.
            If g.MeasureString(PIQTTLE, XFont).Width <= 718.2 Then
                XFont = New Drawing.Font("標楷體", 17)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 17
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = (150 + (g.MeasureString(OURCO, XFont).Height * 19.627)) / 19.627
                ' The row holds PIQTTLE followed directly by a label, two spaces and PPINO. PPINO
                ' is concatenated as it stands, so an empty value leaves the label with nothing
                ' after it.
                oXL.Range(Range1).Value = PIQTTLE & "訂單號碼:  " & PPINO
                ' The budget deduction measures the full joined string at 17 and uses the same
                ' height formula as the rows above.
                PAGEREST = PAGEREST - ((150 + (g.MeasureString(PIQTTLE & "訂單號碼:  " & PPINO, XFont).Height * 19.627)) / 19.627)
            End If

            ' Another fixed 100 comes off after the title, whether or not the title row was
            ' written, and CY grows by the same 100. CY is advanced only in layouts "1" and "2".
            PAGEREST = PAGEREST - 100
            CY = CY + 100

            ' Layout "2" reserves further space: LINH plus 100. With LINH = 300, PAGEREST falls
            ' here by 400, on top of the two fixed 100 deductions above, making 600 in fixed
            ' amounts plus the written row heights.
            If MTIT = "2" Then
                PAGEREST = PAGEREST - LINH
                PAGEREST = PAGEREST - 100
            End If
        End If
    End Sub
End Class
