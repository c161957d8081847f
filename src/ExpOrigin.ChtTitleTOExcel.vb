' Writes the heading rows at the top of an Excel sheet through oXL. For each line of text it picks
' the largest font size whose width, measured on g, stays within 718.2. Each written row is placed
' at RowTrn + 1 after incrementing RowTrn, merged across columns A to E, and given a height
' derived from the measured text height. That same derived height is subtracted from the running
' PAGEREST budget. MTIT picks the layout: "0" writes company name, address, contact line and the
' S/O title and then sets LINH, while "1" and "2" write company name and an order title with
' PPINO, "2" also deducting LINH; any other MTIT value writes nothing.
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form
#Region "user define    "
    'user define 
    Public Sub ChtTitleTOExcel()
        ' Layout "0" stacks up to four rows, each shrinking its font step by step until the text
        ' fits; a row is skipped entirely, leaving RowTrn and PAGEREST untouched, when even the
        ' smallest size tried is still wider than 718.2.
        If MTIT = "0" Then '要預留標題格式
            ' This font is only used for measuring on g; the cell font is set separately through
            ' oXL with the same name and size, so both must change together or the fit test stops
            ' matching what Excel shows.
            XFont = New Font("標楷體", 20)
            ' The sizes are tried from largest to smallest and the first one that passes is used,
            ' so a short name always gets the largest size.
            If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                ' RowTrn is incremented before it is used, so after each written row it holds that
                ' row's number and the next row goes directly below.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                ' Merging A through E turns the five columns into one cell; the formatting and
                ' value that follow are applied through Range1, the merged cell's top-left
                ' address.
                oXL.Range(Range1, Range2).Merge
                ' Alignment code 3 is the value used for every heading row in this method.
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                ' The row height works out to the measured text height plus 150 / 19.627, about
                ' 7.64; for example a measured height of 20 gives (150 + 392.54) / 19.627 ≈ 27.64.
                oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                oXL.Range(Range1).Value = OURCO
                ' PAGEREST is lowered by the same formula as the row height, so it tracks how much
                ' page height remains after the headings.
                PAGEREST = PAGEREST - (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
            Else
                ' Only reached when the 20-point width exceeds 718.2; for example a name measuring
                ' 750 at 20 points scales to roughly 675 at 18 and is written here.
                XFont = New Font("標楷體", 18)
                If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "E" & RowTrn
                    oXL.Range(Range1, Range2).Merge
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                    oXL.Range(Range1).Value = OURCO
                    PAGEREST = PAGEREST - (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                Else
                    XFont = New Font("標楷體", 16)
                    If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "E" & RowTrn
                        oXL.Range(Range1, Range2).Merge
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).Font.Underline = True
                        oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                        oXL.Range(Range1).Value = OURCO
                        PAGEREST = PAGEREST - (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                    Else
                        ' 14 points is the last size tried for the company name in this layout;
                        ' there is no further fallback.
                        XFont = New Font("標楷體", 14)
                        If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "E" & RowTrn
                            oXL.Range(Range1, Range2).Merge
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).Font.Bold = True
                            oXL.Range(Range1).Font.Underline = True
                            oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                            oXL.Range(Range1).Value = OURCO
                            PAGEREST = PAGEREST - (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                        End If
                    End If
                End If
            End If

            ' The address uses a smaller ladder, 14 down to 11 points, and the fit test measures
            ' OURADD1 itself.
            XFont = New Font("標楷體", 14)
            If g.MeasureString(OURADD1, XFont).Width <= 718.2 Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 14
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                oXL.Range(Range1).Value = OURADD1
                PAGEREST = PAGEREST - (150 + g.MeasureString(OURADD1, XFont).Height * 19.627) / 19.627
            Else
                ' Reached only when OURADD1 is wider than 718.2 at 14 points; the steps are
                ' otherwise the same as the 14-point row.
                XFont = New Font("標楷體", 13)
                If g.MeasureString(OURADD1, XFont).Width <= 718.2 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "E" & RowTrn
                    oXL.Range(Range1, Range2).Merge
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 13
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                    oXL.Range(Range1).Value = OURADD1
                    PAGEREST = PAGEREST - (150 + g.MeasureString(OURADD1, XFont).Height * 19.627) / 19.627
                Else
                    XFont = New Font("標楷體", 12)
                    If g.MeasureString(OURADD1, XFont).Width <= 718.2 Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "E" & RowTrn
                        oXL.Range(Range1, Range2).Merge
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 12
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).Font.Underline = True
                        oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                        oXL.Range(Range1).Value = OURADD1
                        PAGEREST = PAGEREST - (150 + g.MeasureString(OURADD1, XFont).Height * 19.627) / 19.627
                    Else
                        ' 11 points is the smallest size for the address; a longer address
                        ' produces no address row at all.
                        XFont = New Font("標楷體", 11)
                        If g.MeasureString(OURADD1, XFont).Width <= 718.2 Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "E" & RowTrn
                            oXL.Range(Range1, Range2).Merge
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = True
                            oXL.Range(Range1).Font.Underline = True
                            oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                            oXL.Range(Range1).Value = OURADD1
                            PAGEREST = PAGEREST - (150 + g.MeasureString(OURADD1, XFont).Height * 19.627) / 19.627
                        End If
                    End If
                End If
            End If

            ' Every fit test measures the joined line in 標楷體, the font the cell is written in. The
            ' two spaces between each pair of parts count toward the width.
            XFont = New Font("標楷體", 12)
            ' The three contact values are tested as one joined string, so a long value in any of
            ' them pushes all three down to a smaller size together.
            If g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width <= 718.2 Then
                XFont = New Font("標楷體", 12)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = True
                ' Only the 12-point contact row turns underline off; the 11, 10 and 9 point
                ' fallbacks set it on.
                oXL.Range(Range1).Font.Underline = False
                oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                oXL.Range(Range1).Value = (OURTEL & "  " & OURFAX & "  " & OUREMAIL)
                ' PAGEREST here is reduced using the height of OURTEL alone in the current font,
                ' not the joined line written to the cell.
                PAGEREST = PAGEREST - (150 + g.MeasureString(OURTEL, XFont).Height * 19.627) / 19.627
            Else
                ' For example a joined contact line measuring 780 at 12 points scales to about 715
                ' at 11 points, which passes and is written here.
                XFont = New Font("標楷體", 11)
                If g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width <= 718.2 Then
                    XFont = New Font("標楷體", 11)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "E" & RowTrn
                    oXL.Range(Range1, Range2).Merge
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                    oXL.Range(Range1).Value = (OURTEL & "  " & OURFAX & "  " & OUREMAIL)
                    PAGEREST = PAGEREST - (150 + g.MeasureString(OURTEL, XFont).Height * 19.627) / 19.627
                Else
                    XFont = New Font("標楷體", 10)
                    If g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width <= 718.2 Then
                        XFont = New Font("標楷體", 10)
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "E" & RowTrn
                        oXL.Range(Range1, Range2).Merge
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).Font.Underline = True
                        oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                        oXL.Range(Range1).Value = (OURTEL & "  " & OURFAX & "  " & OUREMAIL)
                        PAGEREST = PAGEREST - (150 + g.MeasureString(OURTEL, XFont).Height * 19.627) / 19.627
                    Else
                        ' 9 points is the floor for the contact line; if the joined text is still
                        ' too wide, RowTrn and PAGEREST are left as they were.
                        XFont = New Font("標楷體", 9)
                        If g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont).Width <= 718.2 Then
                            XFont = New Font("標楷體", 9)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "E" & RowTrn
                            oXL.Range(Range1, Range2).Merge
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).Font.Bold = True
                            oXL.Range(Range1).Font.Underline = True
                            oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                            oXL.Range(Range1).Value = (OURTEL & "  " & OURFAX & "  " & OUREMAIL)
                            PAGEREST = PAGEREST - (150 + g.MeasureString(OURTEL, XFont).Height * 19.627) / 19.627
                        End If
                    End If
                End If
            End If

            ' The title text is fixed, and only one size, 17 points, is tried for it.
            PIQTTLE = "S/O 明 細 表"
            XFont = New Font("標楷體", 17)
            If g.MeasureString(PIQTTLE, XFont).Width <= 718.2 Then
                XFont = New Font("標楷體", 17)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 17
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                oXL.Range(Range1).Value = PIQTTLE
                PAGEREST = PAGEREST - (150 + g.MeasureString(PIQTTLE, XFont).Height * 19.627) / 19.627
                ' A further 8 is taken off PAGEREST only when the title row was written, using up
                ' more of the page budget below the title.
                PAGEREST = PAGEREST - 8
            End If
            ' LINH is set only in this layout and is set even if the title row was skipped; the
            ' MTIT "2" layout below reads LINH without assigning it, so there it uses whatever
            ' value LINH already holds.
            LINH = 300 '單號邊界
            End If

        '---------
        If MTIT = "1" Or MTIT = "2" Then
            ' Layouts "1" and "2" share this block; the company name uses the same 20 to 14 point
            ' ladder as layout "0", but no address or contact rows follow.
            XFont = New Font("標楷體", 20)
            If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                XFont = New Font("標楷體", 20)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                oXL.Range(Range1).Value = OURCO
                PAGEREST = PAGEREST - (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
            Else
                XFont = New Font("標楷體", 18)
                If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                    XFont = New Font("標楷體", 18)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "E" & RowTrn
                    oXL.Range(Range1, Range2).Merge
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                    oXL.Range(Range1).Value = OURCO
                    PAGEREST = PAGEREST - (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                Else
                    XFont = New Font("標楷體", 16)
                    If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                        XFont = New Font("標楷體", 16)
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "E" & RowTrn
                        oXL.Range(Range1, Range2).Merge
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).Font.Underline = True
                        oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                        oXL.Range(Range1).Value = OURCO
                        PAGEREST = PAGEREST - (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                    Else
                        XFont = New Font("標楷體", 14)
                        ' As in layout "0", a name wider than 718.2 even at 14 points writes no
                        ' row here.
                        If g.MeasureString(OURCO, XFont).Width <= 718.2 Then
                            XFont = New Font("標楷體", 14)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "E" & RowTrn
                            oXL.Range(Range1, Range2).Merge
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).Font.Bold = True
                            oXL.Range(Range1).Font.Underline = True
                            oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                            oXL.Range(Range1).Value = OURCO
                            PAGEREST = PAGEREST - (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                        End If
                    End If
                End If
            End If

            ' A fixed 100 is taken from PAGEREST whether or not a company-name row was written.
            PAGEREST = PAGEREST - 100

            ' The fit test below measures only PIQTTLE, while the cell receives PIQTTLE, the 訂單號碼
            ' label and PPINO joined; the PAGEREST deduction uses the joined text's height.
            PIQTTLE = "採 購 訂 單"
            XFont = New Font("標楷體", 17)
            ' If PIQTTLE is too wide at 17 points, no title row is written and RowTrn stays put,
            ' but the deductions after this block still apply.
            If g.MeasureString(PIQTTLE, XFont).Width <= 718.2 Then
                XFont = New Font("標楷體", 17)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 17
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = (150 + g.MeasureString(OURCO, XFont).Height * 19.627) / 19.627
                oXL.Range(Range1).Value = PIQTTLE & "訂單號碼:  " & PPINO
                PAGEREST = PAGEREST - (150 + g.MeasureString(PIQTTLE & "訂單號碼:  " & PPINO, XFont).Height * 19.627) / 19.627
            End If
            ' Another fixed 100 comes off PAGEREST and CY moves down by 100, both even when the
            ' title row was skipped.
            PAGEREST = PAGEREST - 100
            CY = CY + 100
            '單號邊界
            If MTIT = "2" Then
                ' Layout "2" also loses LINH and a further 100; with LINH at 300 that is 400 more,
                ' so layout "2" ends with PAGEREST 400 lower than layout "1" for the same text.
                PAGEREST = PAGEREST - LINH
                PAGEREST = PAGEREST - 100
            End If
        End If

    End Sub

#End Region
End Class
