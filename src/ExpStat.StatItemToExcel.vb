' Exports the item records in Rs1 to an Excel workbook saved under C:\EXCEL-STAT. It first shrinks
' a Times New Roman font until the measured widths of eight columns fit a fixed total width, then
' turns those widths into Excel column widths. It then walks Rs1 in NBRCSTM order, calling
' PftTitleExcel, PftClmTleExcel and PftFldKindExcel, and adds a page footer row when the remaining
' page height is too small. These helpers take no arguments and share form-level fields such as
' RowTrn, PAGEREST, Pag and MTIT with this method. A totals row, A4 page setup, save, Excel
' shutdown and the CmdEnd message finish the export.
Imports ADODB
Imports Microsoft.Win32
Imports Microsoft.Office.Interop

Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    Sub StatItemToExcel()
        ControlHide()
        ControlHide2()

        Top = 0
        Left = 0 * ScrRate2
        Height = 7200 * ScrRate
        Width = 9600 * ScrRate2

        ' Dir returns an empty string when the folder is missing, so the folder is created only on
        ' the first export.
        If Trim(Dir("C:\EXCEL-STAT", vbDirectory)) = "" Then
            MkDir("C:\EXCEL-STAT")
        End If

        ' ExcelVer above 10 selects the .XLSX name and otherwise .XLS. The same choice is repeated
        ' at save time, so the file deleted here is the one about to be written.
        If ExcelVer > 10 Then
            If Trim(Dir("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Amt.XLSX", vbNormal)) <> "" Then
                Kill("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Amt.XLSX")
            End If
        Else
            If Trim(Dir("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Amt.XLS", vbNormal)) <> "" Then
                Kill("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Amt.XLS")
            End If
        End If

        MQRAT = 0
        MFRT = 0
        OTEXPN = 0
        FONTSZ = 11

        ' DifLen starts at 0 so the sizing loop runs at least once. Each pass that leaves less
        ' than 15 units of spare width retries one point smaller, starting from 11.
        DifLen = 0
        Do While DifLen < 15

            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldLen10 = 0
            FldLen11 = 0
            FldLen12 = 0
            FldLen13 = 0

            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0

            With Rs1
                .MoveFirst()
                Do Until .EOF
                    ' Text61 to Text68 only hold each measured width, which is read back with
                    ' CDbl. The factor 15 scales the measured width into the same units as the
                    ' 10773 limit below.
                    Text61.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)

                    Text62.Text = g.MeasureString(Rs1.Fields("DES1").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)

                    Text63.Text = g.MeasureString(Rs1.Fields("TQTY").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)

                    Text64.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)

                    ' US$ and NT$ are constant strings, so columns 5 and 7 are simply as wide as
                    ' those labels.
                    Text65.Text = g.MeasureString("US$", XFont).Width * 15
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)

                    Text66.Text = g.MeasureString(Rs1.Fields("TBUYAMT").Value, XFont).Width * 15
                    If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)

                    Text67.Text = g.MeasureString("NT$", XFont).Width * 15
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)

                    Text68.Text = g.MeasureString(Rs1.Fields("TCOST").Value, XFont).Width * 15
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                    .MoveNext()
                Loop
            End With

            ' FldLen9 to FldLen13 stay zero in this method, so only the eight measured columns
            ' count.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 _
            + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12 + FldLen13

            ' For a total of 9000, DifLen is 10773 - 9000 - 30 = 1743 and EaMLen = Int(1743 / 8) =
            ' 217 extra for each column. For a total of 10740, DifLen is 3 and the font shrinks.
            DifLen = (10773 - TtlWidth) - 30
            If DifLen >= 15 Then
                EaMLen = Int(DifLen / 8)
            Else
                ' The rejected font is released before the next pass creates a smaller one.
                XFont.Dispose()
                FONTSZ = FONTSZ - 1
            End If
        Loop

        ' Each padded width is divided by 129.17118 to get an Excel column width. For example,
        ' 1500 + 217 = 1717 gives about 13.29.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        FldChr3 = (FldLen3 + EaMLen) / 129.17118
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        FldChr5 = (FldLen5 + EaMLen) / 129.17118
        FldChr6 = (FldLen6 + EaMLen) / 129.17118
        FldChr7 = (FldLen7 + EaMLen) / 129.17118
        FldChr8 = (FldLen8 + EaMLen) / 129.17118
        FldChr9 = 0
        FldChr10 = 0
        FldChr11 = 0
        FldChr12 = 0
        FldChr13 = 0

        ' PAGEHIGH is the usable page height in points for the current Version, and LINH is the
        ' height of one printed line.
        If Version = "CN" Then
            PAGEHIGH = 734.855
        Else
            PAGEHIGH = 805
        End If

        LINH = 15.2851
        PAGEREST = PAGEHIGH

        SignHeight = 0

        oXL = New Excel.Application

        oBook = oXL.Workbooks.Add

        oSheet = oBook.Worksheets(1)  ' Get worksheet

        oSheet.Range("A1").ColumnWidth = FldChr1

        oSheet.Range("B1").ColumnWidth = FldChr2

        oSheet.Range("C1").ColumnWidth = FldChr3

        oSheet.Range("D1").ColumnWidth = FldChr4

        oSheet.Range("E1").ColumnWidth = FldChr5

        oSheet.Range("F1").ColumnWidth = FldChr6

        oSheet.Range("G1").ColumnWidth = FldChr7

        oSheet.Range("H1").ColumnWidth = FldChr8

        ' RowTrn is the last worksheet row written, and REC counts the records exported.
        RowTrn = 0
        Rect = 1
        Pag = 1
        REC = 1
        Rs1.Index = "NBRCSTM"

        Rs1.MoveFirst()
        Do Until Rs1.EOF
            Me.Text = " 轉換 EXCEL 中 ....共 " & Trec & " 筆  !!  轉到 " & REC & " 筆 "
            TtlLin = 1
            BndLin = 0

            ' On this path the page title and column headings are written before the record row.
            If Rect = 1 Then
                If Pag = 1 Then
                    MTIT = "1"
                    PftTitleExcel()
                Else
                    MTIT = "1"
                    PftTitleExcel()
                End If
                PftClmTleExcel()
                MTIT = "1"
                PftFldKindExcel()
                Rs1.MoveNext()
                REC = REC + 1
            Else
                ' While at least two line heights remain, the record is written on the current
                ' page. Otherwise a footer row closes the page first.
                If PAGEREST >= LINH * 2 Then
                    MTIT = "1"
                    PftFldKindExcel()
                Else
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "H" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    ' The footer row also absorbs the leftover height, pushing the next title onto
                    ' a new page. For example, 20 points left gives a row height of 35.2851.
                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                    ' After the footer the page count advances and the full height is restored
                    ' before the new title and headings.
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "1"
                    PftTitleExcel()
                    PAGTRN = "Y"
                    PftClmTleExcel()
                    MTIT = "1"
                    PftFldKindExcel()
                End If

                Rs1.MoveNext()
                REC = REC + 1
            End If
        Loop
        ' One merged row after the last record shows TBAMT with two decimals and TBCOST with one.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 12

        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "TOTAL BUY: US$ " & Format(TBAMT, "##,###,##0.00") & "-----  COST: NT$" & Format(TBCOST, "###,###,##0.0")

        Me.Text = "EXCEL 現正與印表機溝通 !!   "

        oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4

        oSheet.DisplayPageBreaks = True


        oSheet.PageSetup.LeftMargin = 15
        oSheet.PageSetup.RightMargin = 1
        oSheet.PageSetup.TopMargin = 28.8
        oSheet.PageSetup.BottomMargin = 23.2

        ' The extension is chosen by the same ExcelVer test used for the earlier deletion.
        If ExcelVer > 10 Then
            oSheet.SaveAs("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Amt.XLSX")
        Else
            oSheet.SaveAs("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Amt.XLS")
        End If

        ' The workbook is closed and Excel quit only after saving.
        oBook.Close()
        oXL.Quit()
        oXL = Nothing

        ' CmdEnd is enlarged across the form and shows the saved file name.
        CmdEnd.Visible = True

        If ExcelVer > 10 Then
            CmdEnd.Text = "處理好了, 請點一下這裏 !! 統計表已被儲存到 C:\EXCEL-STAT 的資料夾中了 !!! 檔名: " & MCSTM & CacPeriods & "Amt.XLSX"
        Else
            CmdEnd.Text = "處理好了, 請點一下這裏 !! 統計表已被儲存到 C:\EXCEL-STAT 的資料夾中了 !!! 檔名: " & MCSTM & CacPeriods & "Amt.XLS"
        End If
        CmdEnd.Top = 1750 * ScrRate
        CmdEnd.Left = 500 * ScrRate2
        CmdEnd.Height = 900 * ScrRate
        CmdEnd.Width = 8600 * ScrRate2
    End Sub
End Class
