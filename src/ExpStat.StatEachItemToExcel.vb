' Exports the records in the Rs3 recordset to an eight-column Excel sheet saved under
' C:\EXCEL-STAT. The routine first sizes the form and removes any earlier output file. It then
' measures every field with g.MeasureString, shrinking the font until all columns fit a fixed
' total width, and spreads the leftover space evenly as padding. A second pass over the recordset
' writes rows through PftTitleExcelB, PftClmTleExcelB and PftFldKindExcelB while tracking the
' remaining page height, then adds a totals row, saves the file, quits Excel and shows CmdEnd.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.Office.Interop
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    Public Sub StatEachItemToExcel()
        ControlHide()
        ControlHide2()
        Top = 0
        Left = ScrRate2 * 0
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600

        ' Creates the output folder on first use; Dir returns an empty string when the folder is
        ' absent.
        If Trim(Dir("C:\EXCEL-STAT", vbDirectory)) = "" Then
            MkDir("C:\EXCEL-STAT")
        End If

        ' ExcelVer above 10 selects the .XLSX name, otherwise .XLS; the save and the closing
        ' message repeat this test, so all three must stay in step. Any older file of that name is
        ' deleted before SaveAs writes a new one.
        If ExcelVer > 10 Then
            If Trim(Dir("C:\EXCEL-STAT\" & MCSTM & ExpOdrToHistory.CacPeriods & "Item.XLSX", vbNormal)) <> "" Then
                Kill("C:\EXCEL-STAT\" & MCSTM & ExpOdrToHistory.CacPeriods & "Item.XLSX")
            End If
        Else
            If Trim(Dir("C:\EXCEL-STAT\" & MCSTM & ExpOdrToHistory.CacPeriods & "Item.XLS", vbNormal)) <> "" Then
                Kill("C:\EXCEL-STAT\" & MCSTM & ExpOdrToHistory.CacPeriods & "Item.XLS")
            End If
        End If

        Trec = Rs3.RecordCount

        MQRAT = 0
        MFRT = 0
        OTEXPN = 0
        FONTNME = "TIMES NEW ROMAN"
        FONTSZ = 11

        DifLen = 0
        ' Each pass measures every record at the current FONTSZ and keeps the widest value per
        ' column. The font drops one point whenever the columns leave fewer than 24 units of slack
        ' out of 10773. DifLen starts at 0, so at least one pass always runs.
        Do While DifLen < 24
            XFont = New System.Drawing.Font(FONTNME, FONTSZ)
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
            ' Each pass rewinds because the previous pass ended at EOF.
            Rs3.MoveFirst()
            Do While Not Rs3.EOF
                Text61.Text = g.MeasureString(Rs3.Fields("NBR").Value, XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If

                Text62.Text = g.MeasureString(Rs3.Fields("DES1").Value, XFont).Width * 15
                If CDbl(Text62.Text) > FldLen2 Then
                    FldLen2 = CDbl(Text62.Text)
                End If

                Text63.Text = g.MeasureString(Rs3.Fields("TQTY").Value, XFont).Width * 15
                If CDbl(Text63.Text) > FldLen3 Then
                    FldLen3 = CDbl(Text63.Text)
                End If

                Text64.Text = g.MeasureString(Rs3.Fields("UNIT").Value, XFont).Width * 15
                If CDbl(Text64.Text) > FldLen4 Then
                    FldLen4 = CDbl(Text64.Text)
                End If

                ' The US$ and NT$ labels are constant, so their columns are sized to the label
                ' text alone.
                Text65.Text = g.MeasureString("US$", XFont).Width * 15
                If CDbl(Text65.Text) > FldLen5 Then
                    FldLen5 = CDbl(Text65.Text)
                End If

                Text66.Text = g.MeasureString(Rs3.Fields("TBUYAMT").Value, XFont).Width * 15
                If CDbl(Text66.Text) > FldLen6 Then
                    FldLen6 = CDbl(Text66.Text)
                End If

                Text67.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text67.Text) > FldLen7 Then
                    FldLen7 = CDbl(Text67.Text)
                End If

                Text68.Text = g.MeasureString(Rs3.Fields("TCOST").Value, XFont).Width * 15
                If CDbl(Text68.Text) > FldLen8 Then
                    FldLen8 = CDbl(Text68.Text)
                End If

                Rs3.MoveNext()
            Loop
            ' FldLen9 to FldLen13 stay 0, so only eight columns count. Example: widths totalling
            ' 10000 give DifLen = 10773 - 10000 - 30 = 743, which ends the loop. EaMLen = Int(743
            ' / 8) = 92 is then added to each column.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12 + FldLen13
            DifLen = 10773 - TtlWidth - 30
            If DifLen >= 24 Then
                EaMLen = Int(DifLen / 8)
            Else
                FONTSZ = FONTSZ - 1
            End If
        Loop

        ' Each padded width is divided by the same constant to get the column widths set on A to H
        ' below.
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
        ' PAGEHIGH is the page height budget, smaller for the CN version. LINH is one row height
        ' and matches the row heights set below.
        If Version = "CN" Then
            PAGEHIGH = 734.855
        Else
            PAGEHIGH = 805
        End If
        LINH = 15.2851
        PAGEREST = PAGEHIGH
        SignHeight = 0

        oXL = New Microsoft.Office.Interop.Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)
        oSheet.Range("A1").ColumnWidth = FldChr1
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        oSheet.Range("D1").ColumnWidth = FldChr4
        oSheet.Range("E1").ColumnWidth = FldChr5
        oSheet.Range("F1").ColumnWidth = FldChr6
        oSheet.Range("G1").ColumnWidth = FldChr7
        oSheet.Range("H1").ColumnWidth = FldChr8
        '-------------------------------------------------------------------
        RowTrn = 0
        Rect = 1
        Pag = 1
        REC = 1
        ' Rows are written in NBRPINO index order. The measuring pass ran before this index was
        ' set, but order does not change the widths.
        Rs3.Index = "NBRPINO"
        Rs3.MoveFirst()
        Do While Not Rs3.EOF
            Text = " 轉換 EXCEL 中 ....共 " & Trec & " 筆  !!  轉到 " & REC & " 筆 "
            TtlLin = 1
            BndLin = 0
            ' When Rect is 1, the titles and column titles are written before the record. MTIT is
            ' set to "1" before each helper call.
            If Rect = 1 Then
                If Pag = 1 Then
                    MTIT = "1"
                    PftTitleExcelB()
                Else
                    MTIT = "1"
                    PftTitleExcelB()
                End If
                PftClmTleExcelB()
                MTIT = "1"
                PftFldKindExcelB()
                Rs3.MoveNext()
                REC = REC + 1
            Else
                ' A record goes on the current page only while at least two row heights remain.
                ' Otherwise a page-number row closes the page first.
                If PAGEREST >= LINH * 2 Then
                    MTIT = "1"
                    PftFldKindExcelB()
                Else
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "H" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    ' The footer row takes one line plus all of the remaining PAGEREST, which
                    ' pushes the next title onto a fresh printed page. PAGEREST then resets to
                    ' PAGEHIGH.
                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "1"
                    PftTitleExcelB()
                    PAGTRN = "Y"

                    PftClmTleExcelB()
                    MTIT = "1"
                    PftFldKindExcelB()
                End If
                Rs3.MoveNext()
                REC = REC + 1
            End If
        Loop
        ' After the last record, a merged A:H row shows the TBAMT and TBCOST totals.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 12
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "TOTAL BUY: US$ " & Format(TBAMT, "##,###,##0.00") & "-----" & "  COST: NT$" & Format(TBCOST, "###,###,##0.0")

        Text = "EXCEL 現正與印表機溝通 !!   "

        oSheet.PageSetup.PaperSize = 9
        oSheet.DisplayPageBreaks = True
        oSheet.PageSetup.LeftMargin = 15
        oSheet.PageSetup.RightMargin = 1
        oSheet.PageSetup.TopMargin = 28.8
        oSheet.PageSetup.BottomMargin = 23.2
        If ExcelVer > 10 Then
            oSheet.SaveAs("C:\EXCEL-STAT\" & MCSTM & ExpOdrToHistory.CacPeriods & "Item.XLSX")
        Else
            oSheet.SaveAs("C:\EXCEL-STAT\" & MCSTM & ExpOdrToHistory.CacPeriods & "Item.XLS")
        End If

        ' Closing the book and quitting Excel ends the automation instance. CmdEnd then reports
        ' the saved name, using the same extension test as the save.
        oBook.Close()
        oXL.Quit()
        oXL = Nothing
        CmdEnd.Visible = True
        If ExcelVer > 10 Then
            CmdEnd.Text = "處理好了, 請點一下這裏 !! 統計表已被儲存到 C:\EXCEL-STAT 的資料夾中了 !!! 檔名: " & MCSTM & ExpOdrToHistory.CacPeriods & "Item.XLSX"
        Else
            CmdEnd.Text = "處理好了, 請點一下這裏 !! 統計表已被儲存到 C:\EXCEL-STAT 的資料夾中了 !!! 檔名: " & MCSTM & ExpOdrToHistory.CacPeriods & "Item.XLS"
        End If
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 500
        CmdEnd.Height = ScrRate * 900
        CmdEnd.Width = ScrRate2 * 8600

    End Sub

End Class
