' Writes every record of Rs3 into a new Excel workbook as an item-by-item detail sheet and saves
' it in C:\EXCEL-STAT. A first pass over the recordset measures each field's text to find the
' widest value per column, lowering FONTSZ until the first thirteen columns fit a fixed total
' width, and spreads any spare width over the columns. A second pass, in NBRPINO index order,
' calls PftTitleExcelC, PftClmTleExcelC and PftFldKindExcelC through shared form state such as
' RowTrn, Rect, MTIT and oSheet. A merged total row, A4 page setup and the save follow, then Excel
' is closed.
Imports System
Imports System.IO
Imports System.Math
Imports ADODB
Imports ADOX
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form


    '逐項明細表
    Sub StatEachItemDetailToExcel()
        ControlHide()
        ControlHide2()
        Me.Top = 0 : Me.Left = ScrRate2 * 0 : Me.Height = ScrRate * 7200 : Me.Width = ScrRate2 * 9600

        ' Dir returns an empty string when the folder is missing, so the folder is created only
        ' once.
        If Trim(Dir("C:\EXCEL-STAT", FileAttribute.Directory)) = "" Then MkDir("C:\EXCEL-STAT")
        ' ExcelVer above 10 selects the XLSX name, otherwise XLS; the same choice is made again at
        ' save time, so any old file deleted here is the one the save rewrites.
        If ExcelVer > 10 Then
            If Trim(Dir("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Detail.XLSX", FileAttribute.Normal)) <> "" Then
                Kill("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Detail.XLSX")
            End If
        Else
            If Trim(Dir("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Detail.XLS", FileAttribute.Normal)) <> "" Then
                Kill("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Detail.XLS")
            End If
        End If

        Trec = Rs3.RecordCount : MQRAT = 0 : MFRT = 0 : OTEXPN = 0
        FONTNME = "TIMES NEW ROMAN" : FONTSZ = 11 : DifLen = 0

        ' DifLen starts at 0, so at least one full measuring pass runs; the loop repeats until the
        ' measured columns leave at least 15 units of spare width.
        While DifLen < 15
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0
            FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0
            FldLen11 = 0 : FldLen12 = 0 : FldLen13 = 0 : FldLen14 = 0 : FldLen15 = 0
            FldLen16 = 0 : FldLen17 = 0 : FldLen18 = 0 : FldLen19 = 0
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
            TAMT = 0
            ' Every pass restarts from the first record, so FldLen1 to FldLen19 hold the maxima
            ' over the whole recordset.
            Rs3.MoveFirst()
            While Rs3.EOF = False
                ' The measured width is scaled by 15 and stored in a Text6 box, and the box text
                ' is compared against the running maximum for that column.
                Text6(1).Text = g.MeasureString(Rs3.Fields("NBR").Value, XFont).Width * 15
                If Text6(1).Text > FldLen1 Then
                    FldLen1 = Text6(1).Text
                End If
                Text6(2).Text = g.MeasureString(Rs3.Fields("PINUMBER").Value, XFont).Width * 15
                If Text6(2).Text > FldLen2 Then
                    FldLen2 = Text6(2).Text
                End If
                Text6(3).Text = g.MeasureString(Rs3.Fields("CSTM").Value, XFont).Width * 15
                If Text6(3).Text > FldLen3 Then
                    FldLen3 = Text6(3).Text
                End If
                Text6(4).Text = g.MeasureString(Rs3.Fields("PINBR").Value, XFont).Width * 15
                If Text6(4).Text > FldLen4 Then
                    FldLen4 = Text6(4).Text
                End If
                Text6(5).Text = g.MeasureString(Rs3.Fields("DES1").Value, XFont).Width * 15
                If Text6(5).Text > FldLen5 Then
                    FldLen5 = Text6(5).Text
                End If
                ' Numeric fields are measured in the same format used for display and padded by
                ' 10% with the 1.1 factor.
                Text6(6).Text = g.MeasureString(Format(Rs3.Fields("QTY").Value, "#######0"), XFont).Width * 15 * 1.1
                If Text6(6).Text > FldLen6 Then
                    FldLen6 = Text6(6).Text
                End If
                Text6(7).Text = g.MeasureString(Rs3.Fields("UNIT").Value, XFont).Width * 15
                If Text6(7).Text > FldLen7 Then
                    FldLen7 = Text6(7).Text
                End If
                Text6(8).Text = g.MeasureString(Format(Rs3.Fields("QUP").Value, "####0.00##"), XFont).Width * 15 * 1.1
                If Text6(8).Text > FldLen8 Then
                    FldLen8 = Text6(8).Text
                End If
                Text6(9).Text = g.MeasureString(Rs3.Fields("FCTY").Value, XFont).Width * 15
                If Text6(9).Text > FldLen9 Then
                    FldLen9 = Text6(9).Text
                End If
                Text6(10).Text = g.MeasureString(Rs3.Fields("FCTYNBR").Value, XFont).Width * 15
                If Text6(10).Text > FldLen10 Then
                    FldLen10 = Text6(10).Text
                End If
                Text6(11).Text = g.MeasureString(Format(Rs3.Fields("CST").Value, "####0.0###"), XFont).Width * 15 * 1.1
                If Text6(11).Text > FldLen11 Then
                    FldLen11 = Text6(11).Text
                End If
                Text6(12).Text = g.MeasureString(Format(Rs3.Fields("QNTY").Value, "#####0"), XFont).Width * 15 * 1.1
                If Text6(12).Text > FldLen12 Then
                    FldLen12 = Text6(12).Text
                End If
                Text6(13).Text = g.MeasureString(Format(Rs3.Fields("PACK").Value, "##0.##"), XFont).Width * 15 * 1.1
                If Text6(13).Text > FldLen13 Then
                    FldLen13 = Text6(13).Text
                End If
                Text6(14).Text = g.MeasureString(Format(Rs3.Fields("NW").Value, "##0.##"), XFont).Width * 15 * 1.1
                If Text6(14).Text > FldLen14 Then
                    FldLen14 = Text6(14).Text
                End If
                Text6(15).Text = g.MeasureString(Format(Rs3.Fields("GW").Value, "##0.##"), XFont).Width * 15 * 1.1
                If Text6(15).Text > FldLen15 Then
                    FldLen15 = Text6(15).Text
                End If
                Text6(16).Text = g.MeasureString(Rs3.Fields("BRAND").Value, XFont).Width * 15
                If Text6(16).Text > FldLen16 Then
                    FldLen16 = Text6(16).Text
                End If
                Text6(17).Text = g.MeasureString(Rs3.Fields("MODELA").Value, XFont).Width * 15
                If Text6(17).Text > FldLen17 Then
                    FldLen17 = Text6(17).Text
                End If
                Text6(18).Text = g.MeasureString(Rs3.Fields("MODELB").Value, XFont).Width * 15
                If Text6(18).Text > FldLen18 Then
                    FldLen18 = Text6(18).Text
                End If
                Text6(19).Text = g.MeasureString(Rs3.Fields("YEA").Value, XFont).Width * 15
                If Text6(19).Text > FldLen19 Then
                    FldLen19 = Text6(19).Text
                End If
                Rs3.MoveNext()
            End While

            ' Only columns 1 to 13 count toward the fitted total; columns 14 to 19 are still sized
            ' below but never make the font shrink.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12 + FldLen13

            ' Example: TtlWidth 16000 gives DifLen 17000 - 16000 - 30 = 970, so EaMLen = Int(970 /
            ' 8) = 121.
            DifLen = 17000 - TtlWidth - 30
            If DifLen >= 15 Then
                EaMLen = Int(DifLen / 8)
            Else
                ' When the columns are too wide, FONTSZ drops by one and the whole measurement
                ' repeats.
                FONTSZ = FONTSZ - 1
            End If
        End While

        ' Each column gets its widest value plus EaMLen, divided by 129.17118 to give an Excel
        ' column width. Example: FldLen1 1000 plus 121 is 1121, about 8.68. EaMLen comes from the
        ' final pass, which is the one that exits the loop.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118 : FldChr2 = (FldLen2 + EaMLen) / 129.17118 : FldChr3 = (FldLen3 + EaMLen) / 129.17118
        FldChr4 = (FldLen4 + EaMLen) / 129.17118 : FldChr5 = (FldLen5 + EaMLen) / 129.17118 : FldChr6 = (FldLen6 + EaMLen) / 129.17118
        FldChr7 = (FldLen7 + EaMLen) / 129.17118 : FldChr8 = (FldLen8 + EaMLen) / 129.17118 : FldChr9 = (FldLen9 + EaMLen) / 129.17118
        FldChr10 = (FldLen10 + EaMLen) / 129.17118 : FldChr11 = (FldLen11 + EaMLen) / 129.17118 : FldChr12 = (FldLen12 + EaMLen) / 129.17118
        FldChr13 = (FldLen13 + EaMLen) / 129.17118 : FldChr14 = (FldLen14 + EaMLen) / 129.17118
        FldChr15 = (FldLen15 + EaMLen) / 129.17118 : FldChr16 = (FldLen16 + EaMLen) / 129.17118
        FldChr17 = (FldLen17 + EaMLen) / 129.17118 : FldChr18 = (FldLen18 + EaMLen) / 129.17118
        FldChr19 = (FldLen19 + EaMLen) / 129.17118
        ' Page height depends on Version. PAGEREST starts at a full page and SignHeight at zero
        ' before any row is written.
        If Version = "CN" Then
            PAGEHIGH = 734.855
        Else
            PAGEHIGH = 805
        End If
        LINH = 15.2851
        PAGEREST = PAGEHIGH : SignHeight = 0

        ' A fresh Excel instance and workbook are created, and all later writes go through oXL and
        ' oSheet.
        oXL = New Excel.Application : oBook = oXL.Workbooks.Add : oSheet = oBook.Worksheets(1)

        ' Setting ColumnWidth on a row 1 cell sizes the whole column, A to S matching fields 1 to
        ' 19.
        oSheet.Range("A1").ColumnWidth = FldChr1
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        oSheet.Range("D1").ColumnWidth = FldChr4
        oSheet.Range("E1").ColumnWidth = FldChr5
        oSheet.Range("F1").ColumnWidth = FldChr6
        oSheet.Range("G1").ColumnWidth = FldChr7
        oSheet.Range("H1").ColumnWidth = FldChr8
        oSheet.Range("I1").ColumnWidth = FldChr9
        oSheet.Range("J1").ColumnWidth = FldChr10
        oSheet.Range("K1").ColumnWidth = FldChr11
        oSheet.Range("L1").ColumnWidth = FldChr12
        oSheet.Range("M1").ColumnWidth = FldChr13
        oSheet.Range("N1").ColumnWidth = FldChr14
        oSheet.Range("O1").ColumnWidth = FldChr15
        oSheet.Range("P1").ColumnWidth = FldChr16
        oSheet.Range("Q1").ColumnWidth = FldChr17
        oSheet.Range("R1").ColumnWidth = FldChr18
        oSheet.Range("S1").ColumnWidth = FldChr19
        ' RowTrn starts at 0 before the first row is written. Rect = 1 marks the first record, and
        ' REC counts records for the progress caption.
        RowTrn = 0 : Rect = 1 : Pag = 1 : REC = 1

        ' Setting the index makes the rows come out in NBRPINO order, not the order used for
        ' measuring.
        Rs3.Index = "NBRPINO"
        Rs3.MoveFirst()
        While Rs3.EOF = False
            ' TtlLin and BndLin are reset for every record before the print routines run.
            Me.Text = " 轉換 EXCEL 中 ....共 " & Trec & " 筆  !!  轉到 " & REC & " 筆 " : TtlLin = 1 : BndLin = 0
            ' Only the first record gets the title and column headings before its row. Both Pag
            ' branches do the same thing, and Pag stays 1 in this loop. Rect then goes above 1, so
            ' every later record only writes its field row.
            If Rect = 1 Then
                If Pag = 1 Then
                    MTIT = "1"
                    PftTitleExcelC()
                Else
                    MTIT = "1"
                    PftTitleExcelC()
                End If
                PftClmTleExcelC() : MTIT = "1"
                PftFldKindExcelC()
                Rs3.MoveNext() : REC = REC + 1 : Rect = Rect + 1
            Else
                MTIT = "1"
                PftFldKindExcelC()
                Rs3.MoveNext() : REC = REC + 1
            End If
        End While

        ' The total row goes one row below the last row written and spans columns A to S as one
        ' merged cell with a top border.
        RowTrn = RowTrn + 1 : Range1 = "A" & RowTrn : Range2 = "S" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 12
        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).RowHeight = 15.2851
        ' TBAMT and TBCOST are used as they stand after the record loop, formatted with thousands
        ' separators.
        oXL.Range(Range1).Value = "TOTAL BUY: US$ " & Format(TBAMT, "##,###,##0.00") & "-----  COST: NT$" & Format(TBCOST, "###,###,##0.0")

        ' A4 paper, margins given in points, and horizontal centering are set before saving.
        Me.Text = "EXCEL 現正與印表機溝通 !!   " : oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
        oSheet.DisplayPageBreaks = True : oSheet.PageSetup.LeftMargin = 40 : oSheet.PageSetup.RightMargin = 1 : oSheet.PageSetup.TopMargin = 28.8 : oSheet.PageSetup.BottomMargin = 23.2
        oSheet.PageSetup.CenterHorizontally = True
        ' The extension follows the same ExcelVer test as the earlier delete, so the saved file
        ' replaces the one removed there.
        If ExcelVer > 10 Then oSheet.SaveAs("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Detail.XLSX") Else oSheet.SaveAs("C:\EXCEL-STAT\" & MCSTM & CacPeriods & "Detail.XLS")
        ' The workbook is closed and Excel quit before the reference is cleared, so the instance
        ' started above is shut down.
        oBook.Close() : oXL.Quit() : oXL = Nothing
        ' CmdEnd is shown with the saved file name as the completion message and is resized to
        ' show it.
        CmdEnd.Visible = True
        If ExcelVer > 10 Then
            CmdEnd.Text = "處理好了, 請點一下這裏 !! 統計表已被儲存到 C:\EXCEL-STAT 的資料夾中了 !!! 檔名: " & MCSTM & CacPeriods & "Detail.XLSX"
        Else
            CmdEnd.Text = "處理好了, 請點一下這裏 !! 統計表已被儲存到 C:\EXCEL-STAT 的資料夾中了 !!! 檔名: " & MCSTM & CacPeriods & "Detail.XLS"
        End If
        CmdEnd.Top = ScrRate * 1750 : CmdEnd.Left = ScrRate2 * 500 : CmdEnd.Height = ScrRate * 900 : CmdEnd.Width = ScrRate2 * 8600

    End Sub


End Class
