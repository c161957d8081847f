' Exports the Rs1 records as a seven-column Excel sheet sized and paged for A4 printing.
' StatItemToExcelVelnetro first finds the largest font size, counting down from 11, at which the
' widest text of every column fits a fixed width budget, and turns those widths into Excel column
' widths. It then walks Rs1 in NBRCSTM order and calls PftFldKindExcelVelnetro once per record.
' PAGEREST tracks the page height still free, and whenever a page fills, a page-number row and
' fresh headings are inserted. It ends with a total row, A4 page setup and a save under
' C:\EXCEL-STAT.
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Data.SqlClient
Imports System.Object
Imports Microsoft.Office.Interop


Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Trec is only shown in the progress text, and TBAMT and TBCOST feed the closing total row.
    ''' </summary>
    Dim Trec, TBAMT, TBCOST As Double
    Dim TSHAMT, TSHCOST, ShowColum As Double
    Dim FldLen14, FldLen15, FldLen16, FldLen17, FldLen18, FldLen19 As Object
    Dim FldChr14, FldChr15, FldChr16, FldChr17, FldChr18, FldChr19 As Object
    Dim FLD14, FLD15, FLD16, FLD17, FLD18, FLD19 As Object
    ''' <summary>
    ''' PAGEHIGH is the usable height of one printed page in points and PAGEREST the part of it not
    ''' yet filled; MTIT is set to "1" before each PftFldKindExcelVelnetro call because that method
    ''' writes nothing otherwise.
    ''' </summary>
    Dim TAMT, OTEXPN, PAGEREST, PAGEHIGH, TtlLin, MTIT As Object
    ''' <summary>
    ''' Height of one data row in points, the same value given as RowHeight to each written row.
    ''' </summary>
    Dim LINH As Single
    ''' <summary>
    ''' Pag is the current page number; Rect is one more than the count of written records, so it
    ''' equals 1 only before the first record.
    ''' </summary>
    Dim Pag, Rect As Integer
    Dim PAGTRN As Object
    ''' <summary>
    ''' FldLen1 to FldLen7 hold the widest measured text of each column at the current font size;
    ''' FldLen8 to FldLen13 stay 0 and add nothing to the total.
    ''' </summary>
    Dim FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8, FldLen9, FldLen10, FldLen11, FldLen12, FldLen13 As Object
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9, FldChr10, FldChr11, FldChr12, FldChr13 As Object
    Dim BndLin As Integer
    ''' <summary>
    ''' TtlWidth is the summed column width, DifLen the slack left in the width budget and EaMLen
    ''' the share of that slack added to each column.
    ''' </summary>
    Dim TtlWidth, DifLen, EaMLen As Object
    Dim FONTSZ As Double
    Dim oBook As Excel.Workbook
    Dim oSheet As Excel.Worksheet
    ''' <summary>
    ''' Rs1 must be open, since it is walked twice: once to measure and once to write.
    ''' </summary>
    Sub StatItemToExcelVelnetro()

        Call ControlHide()
        Call ControlHide2()
        Top = 0
        Left = ProSinMdl01.ScrRate2 * 0
        Height = ProSinMdl01.ScrRate * 7200
        Width = ProSinMdl01.ScrRate2 * 9600
        ' Dir returns an empty string when the folder is missing, so the folder is created on
        ' first use.
        If Trim(Dir("C:\EXCEL-STAT", vbDirectory)) = "" Then
            MkDir("C:\EXCEL-STAT")
        End If
        ' The old output is deleted first so the SaveAs at the end does not meet an existing file;
        ' Excel versions above 10 use the .XLSX name, others .XLS.
        If ProSinMdl01.ExcelVer > 10 Then
            If Trim(Dir("C:\EXCEL-STAT\" & ExpTableStru.MCSTM & ExpOdrToHistory.CacPeriods & "Amt.XLSX", vbNormal)) <> "" Then
                Kill("C:\EXCEL-STAT\" & ExpTableStru.MCSTM & ExpOdrToHistory.CacPeriods & "Amt.XLSX")
            End If
        Else
            If Trim(Dir("C:\EXCEL-STAT\" & ExpTableStru.MCSTM & ExpOdrToHistory.CacPeriods & "Amt.XLS", vbNormal)) <> "" Then
                Kill("C:\EXCEL-STAT\" & ExpTableStru.MCSTM & ExpOdrToHistory.CacPeriods & "Amt.XLS")
            End If
        End If
        ExpTableStru.MQRAT = 0
        ExpTableStru.MFRT = 0
        OTEXPN = 0
        FONTSZ = 11
        DifLen = 0
        ' Each pass measures all rows at FONTSZ and retries one point smaller if less than 15
        ' units are spare. For example, a summed width of 9000 gives DifLen = 10773 - 9000 - 30 =
        ' 1743, which ends the loop with EaMLen = Int(1743 / 8) = 217.
        While DifLen < 15
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0 : FldLen11 = 0 : FldLen12 = 0 : FldLen13 = 0
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
            TAMT = 0
            Rs1.MoveFirst()
            While Not Rs1.EOF
                ' Text61 to Text67 only carry each measured width, scaled by 15, back through
                ' CDbl; the largest value over all rows is kept per column.
                Text61.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If
                Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15
                If CDbl(Text62.Text) > FldLen2 Then
                    FldLen2 = CDbl(Text62.Text)
                End If
                Text63.Text = g.MeasureString(Rs1.Fields("DES1").Value, XFont).Width * 15
                If CDbl(Text63.Text) > FldLen3 Then
                    FldLen3 = CDbl(Text63.Text)
                End If
                Text64.Text = g.MeasureString(Rs1.Fields("TQTY").Value, XFont).Width * 15
                If CDbl(Text64.Text) > FldLen4 Then
                    FldLen4 = CDbl(Text64.Text)
                End If
                Text65.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15
                If CDbl(Text65.Text) > FldLen5 Then
                    FldLen5 = CDbl(Text65.Text)
                End If
                ' Column F always shows the literal "US$", so its width is the same for every
                ' record.
                Text66.Text = g.MeasureString("US$", XFont).Width * 15
                If CDbl(Text66.Text) > FldLen6 Then
                    FldLen6 = CDbl(Text66.Text)
                End If
                Text67.Text = g.MeasureString(Rs1.Fields("TBUYAMT").Value, XFont).Width * 15
                If CDbl(Text67.Text) > FldLen7 Then
                    FldLen7 = CDbl(Text67.Text)
                End If
                Rs1.MoveNext()
            End While
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12 + FldLen13
            DifLen = 10773 - TtlWidth - 30
            If DifLen >= 15 Then
                EaMLen = Int(DifLen / 8)
            Else
                FONTSZ = FONTSZ - 1
            End If
        End While
        ' Adding EaMLen spreads the slack over the columns, and dividing by 129.17118 turns
        ' measured units into Excel column widths; for example, (1200 + 217) / 129.17118 is about
        ' 10.97.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        FldChr3 = (FldLen3 + EaMLen) / 129.17118
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        FldChr5 = (FldLen5 + EaMLen) / 129.17118
        FldChr6 = (FldLen6 + EaMLen) / 129.17118
        FldChr7 = (FldLen7 + EaMLen) / 129.17118
        FldChr8 = 0
        FldChr9 = 0
        FldChr10 = 0
        FldChr11 = 0
        FldChr12 = 0
        FldChr13 = 0

        ' The page height depends on Version, so a "CN" build fits fewer rows per page.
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
        oSheet = oBook.Worksheets(1)
        oSheet.Range("A1").ColumnWidth = FldChr1
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        oSheet.Range("D1").ColumnWidth = FldChr4
        oSheet.Range("E1").ColumnWidth = FldChr5
        oSheet.Range("F1").ColumnWidth = FldChr6
        oSheet.Range("G1").ColumnWidth = FldChr7
        ' RowTrn is the last written sheet row, and every writer increments it before writing.
        RowTrn = 0 : Rect = 1 : Pag = 1
        ExpTableStru.REC = 1
        Rs1.Index = "NBRCSTM"
        Rs1.MoveFirst()
        While Not Rs1.EOF
            Text = " 轉換 EXCEL 中 ....共 " & Trec & " 筆  !!  轉到 " & ExpTableStru.REC & " 筆 "
            TtlLin = 1
            BndLin = 0
            ' Rect is never reset, so this branch runs only for the first record and opens page 1
            ' with the title and headings; both Pag branches make the same call.
            If Rect = 1 Then
                If Pag = 1 Then
                    MTIT = "1"
                    Call PftTitleExcelVelnetro()
                Else
                    MTIT = "1"
                    Call PftTitleExcelVelnetro()
                End If
                Call PftClmTleExcelVelnetro()
                MTIT = "1"
                Call PftFldKindExcelVelnetro()
                Rs1.MoveNext()
                ExpTableStru.REC = ExpTableStru.REC + 1
            Else
                ' A record goes on the current page only while two rows of height remain: one for
                ' the record and one for the page-number row that closes the page.
                If PAGEREST >= LINH * 2 Then
                    MTIT = "1"
                    Call PftFldKindExcelVelnetro()
                Else
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    ' The page-number row absorbs all remaining page height, so the next title
                    ' starts a new printed page; with 25 points left, this row gets 40.2851
                    ' points.
                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL.Range(Range1).Value = "PAGE" & "   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    ' The new page starts with the full height again before its title and headings
                    ' are written.
                    PAGEREST = PAGEHIGH
                    MTIT = "1"
                    Call PftTitleExcelVelnetro()
                    PAGTRN = "Y"
                    Call PftClmTleExcelVelnetro()
                    MTIT = "1"
                    Call PftFldKindExcelVelnetro()
                End If
                Rs1.MoveNext()
                ExpTableStru.REC = ExpTableStru.REC + 1
            End If
        End While
        ' The closing row spans A to G and shows the buy and cost totals with thousands
        ' separators.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 12
        oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "TOTAL BUY: US$ " & Format(TBAMT, "##,###,##0.00") & "-----  COST: NT$" & Format(TBCOST, "###,###,##0.0")
        Text = "EXCEL 現正與印表機溝通 !!   "
        ' Page setup is applied after all rows are written and before the save, so it is stored
        ' with the file.
        oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
        oSheet.DisplayPageBreaks = True
        oSheet.PageSetup.LeftMargin = 15
        oSheet.PageSetup.RightMargin = 1
        oSheet.PageSetup.TopMargin = 28.8
        oSheet.PageSetup.BottomMargin = 23.2
        If ProSinMdl01.ExcelVer > 10 Then
            oSheet.SaveAs("C:\EXCEL-STAT\" & ExpTableStru.MCSTM & ExpOdrToHistory.CacPeriods & "Amt.XLSX")
        Else
            oSheet.SaveAs("C:\EXCEL-STAT\" & ExpTableStru.MCSTM & ExpOdrToHistory.CacPeriods & "Amt.XLS")
        End If
        ' Excel is closed and released after the save, and CmdEnd then shows the user the saved
        ' file name.
        oBook.Close()
        oXL.Quit()
        oXL = Nothing
        CmdEnd.Visible = True
        If ProSinMdl01.ExcelVer > 10 Then
            CmdEnd.Text = "處理好了, 請點一下這裏 !! 統計表已被儲存到 C:\EXCEL-STAT 的資料夾中了 !!! 檔名: " & ExpTableStru.MCSTM & ExpOdrToHistory.CacPeriods & "Amt.XLSX"
        Else
            CmdEnd.Text = "處理好了, 請點一下這裏 !! 統計表已被儲存到 C:\EXCEL-STAT 的資料夾中了 !!! 檔名: " & ExpTableStru.MCSTM & ExpOdrToHistory.CacPeriods & "Amt.XLS"
        End If
        CmdEnd.Top = ProSinMdl01.ScrRate * 1750
        CmdEnd.Left = ProSinMdl01.ScrRate2 * 500
        CmdEnd.Height = ProSinMdl01.ScrRate * 900
        CmdEnd.Width = ProSinMdl01.ScrRate2 * 8600
    End Sub

    ''' <summary>
    ''' Writes the current Rs1 record as one row A to G under the PftClmTleExcelVelnetro headings
    ''' (NBR, PINBR, DES1, TQTY, UNIT, US$, TBUYAMT), only when MTIT is "1", and charges LINH to PAGEREST.
    ''' </summary>
    Sub PftFldKindExcelVelnetro()
        If MTIT = "1" Then
            FONTNME = "TIMES NEW ROMAN"
            FLD1 = Rs1("NBR").Value
            FLD2 = Rs1("PINBR").Value
            FLD3 = Rs1("DES1").Value
            FLD4 = Format(Rs1("TQTY").Value, "########")
            FLD5 = Rs1("UNIT").Value
            FLD6 = "US$"
            FLD7 = Rs1("TBUYAMT").Value
            RowTrn = RowTrn + 1
            ' Array order matches columns A to G, so Chr(65 + Clm) gives each cell's letter.
            Dim Fld() As Object = {FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7}
            For Clm As Integer = 0 To 6
                Range1 = Chr(65 + Clm) & RowTrn
                ' Columns D (quantity) and G (amount) get alignment 4 and the rest get 2; only
                ' column A gets a left border, and every cell gets a right and a bottom border.
                oXL.Range(Range1).HorizontalAlignment = If(Clm = 3 Or Clm = 6, 4, 2)
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If Clm = 0 Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = Fld(Clm)
            Next
            ' After the loop, Range1 still names the G cell, so only the amount gets the
            ' two-decimal number format.
            oXL.Range(Range1).NumberFormat = "###,###,##0.00"
            ' The page-break test in StatItemToExcelVelnetro relies on Rect advancing and one row
            ' height being charged here.
            Rect = Rect + 1
            PAGEREST = PAGEREST - LINH
        End If
    End Sub

End Class
