' Builds an Excel order sheet from the records in Rs1 and saves it as
' C:\EXCEL-QT\<MCSTM>\<PINO>.XLSX. First it measures every column's text to pick a font size and
' column widths that fit a fixed total width. Then it walks the records again, totals quantities
' by unit, and hands each record's lines to ExcelTitle, ExcelClmTle and ExcelFldKind. It tracks
' the page space left in PAGEREST and inserts a "continued" footer row and a new header when a
' page fills. These helpers share form-level state with it, such as MTIT, RowTrn, Rect, Pag and
' PAGEREST.
Imports System.IO
Imports ADODB
Imports Microsoft.Office.Core

Imports Microsoft.Office.Interop
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Sub LqtToExcel()
        Dim LLi As Double
        ExpTableStru.PRTFORM = "ODPRNT"
        If Rs1.RecordCount > 0 Then
            Me.Text = " 系統處理資料及判定字型大小 !!!! "
            ' The recordset is requeried and re-indexed before measuring, and FONTSZ starts at 11.
            ' The loop below lowers it one point per pass until the measured columns leave enough
            ' spare width.
            Rs1.Requery() : Rs1.Index = "ITMREC"
            FONTSZ = 11.0 : FONTNME = "TIMES NEW ROMAN"
            DifLen = 0
            Rs1.MoveFirst()
            ' DifLen starts at 0, so at least one measuring pass runs. A failing pass sets DifLen
            ' to 14 so the loop repeats with the smaller font.
            Do While DifLen < 15
                FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0
                FldLen8 = 0 : FldLen9 = 0
                FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
                ' The scale factor depends on the font size. Size 11 gives 1.02 because the test
                ' is strict, and so does 9 or below. Size 10 gives 10/9*1.1, about 1.222.
                If FONTSZ < 11.0 And FONTSZ > 9.0 Then
                    LENPCNT = FONTSZ / 9 * 1.1
                Else
                    LENPCNT = 1.02
                End If

                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                TAMT = 0
                MDLR = MQDLR
                Rs1.MoveFirst()
                Do Until Rs1.EOF
                    For Lti = 0 To Rs1.Fields.Count - 1
                        ' Nulls are written back into the record, as an empty string for ADO type
                        ' 202 (adVarWChar) or 0 otherwise, so later Trim and arithmetic calls on
                        ' fields such as PUNIT and BEODRQ never see DBNull.
                        If IsDBNull(Rs1.Fields(Lti).Value) Then
                            If Rs1.Fields(Lti).Type = 202 Then
                                Rs1.Fields(Lti).Value = ""
                            Else
                                Rs1.Fields(Lti).Value = 0
                            End If
                        End If
                    Next
                    Rs1.Update()
                    ' Each width is MeasureString's width times 15 times LENPCNT, and only the
                    ' largest value per column is kept. A "." is appended to ITMREC so the width
                    ' covers a trailing period.
                    Text6(1).Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * LENPCNT
                    If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                    Text6(2).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                    FldLen3 = 0
                    ' Format(LLi, "##") yields "1" to "10", so this checks DES1 through DES10 and
                    ' keeps the widest one in FldLen4.
                    For LLi = 1 To 10
                        DESVAR1 = "DES" & Format(LLi, "##")
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                            Text6(4).Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT
                        Else
                            Text6(4).Text = 0
                        End If
                        If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                    Next LLi
                    BndLin = 0
                    ' The quantity column gets 30 extra units of padding.
                    Text6(5).Text = g.MeasureString(Rs1.Fields("BEODRQ").Value, XFont).Width * 15 * LENPCNT + 30
                    If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                    Text6(6).Text = g.MeasureString(Rs1.Fields("PUNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                    ' The unit cost is measured with a "**#" prefix and two decimals. TAMT adds
                    ' that rounded cost times the quantity, for example 2.50 * 4 = 10.00.
                    Text6(7).Text = g.MeasureString("**#" & Format(Rs1.Fields("SCST").Value, "######0.00"), XFont).Width * 15 * LENPCNT
                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("SCST").Value, "######0.00")) * Rs1.Fields("BEODRQ").Value)
                    If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                    Text6(8).Text = g.MeasureString(Format(Rs1.Fields("BEODRQ").Value * Rs1.Fields("SCST").Value, "######0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                    ' MDLR is set once before the record loop, so this measures the same string
                    ' for every record.
                    Text6(9).Text = g.MeasureString(MDLR, XFont).Width * 15 * LENPCNT
                    If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)
                    Rs1.MoveNext()
                Loop
                ' Only FldLen9 is doubled here, because it feeds two columns: G, and J together
                ' with FldLen8.
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
                ' The spare width is 11740 minus the total minus 18. For example, a total of 10900
                ' leaves 822, which gives EaMLen Int(822/7) = 117 when none of the five OptNbr
                ' options is checked, or 137 (822/6) otherwise.
                DifLen = 11740 - TtlWidth - 18
                If DifLen >= 15 Then
                    If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                        EaMLen = Int(DifLen / 7)
                    Else
                        EaMLen = Int(DifLen / 6)
                    End If
                    ' A share under 20 per column counts as too tight, so the font shrinks and
                    ' another pass runs. That happens whenever DifLen is under 140 with the /7
                    ' split, or under 120 with the /6 split.
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 1 : DifLen = 14
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    FONTSZ = FONTSZ - 1 : DifLen = 14
                End If
            Loop
            ' Each width plus its share of the spare space is divided by 129.17118 to get an Excel
            ' ColumnWidth. Columns A to D get a full EaMLen and the rest get half.
            FldChr1 = (FldLen1 + EaMLen) / 129.17118
            FldChr2 = (FldLen2 + EaMLen) / 129.17118
            If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                ' Column C gets only the spare share, since FldLen3 is reset to 0 on every record.
                ' It is hidden (width 0) when any OptNbr option is checked.
                FldChr3 = (FldLen3 + EaMLen) / 129.17118
            Else
                FldChr3 = 0
            End If
            FldChr4 = (FldLen4 + EaMLen) / 129.17118
            FldChr5 = (FldLen5 + EaMLen / 2) / 129.17118
            FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
            FldChr7 = (FldLen9 + EaMLen / 2) / 129.17118
            FldChr8 = (FldLen7 + EaMLen / 2) / 129.17118
            If ExpTableStru.PRTFORM = "ODPRNT" Then
                FldChr9 = 0
                FldChr10 = (FldLen9 + FldLen8 + EaMLen / 2) / 129.17118
            Else
                FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
                FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118
            End If
            ' PAGEHIGH is the usable page height: 754.855 for letter paper (OptPaper0) or 805
            ' otherwise. LINH is the height of one row.
            If OptPaper0.Checked Then
                PAGEHIGH = 754.855
            Else
                PAGEHIGH = 805
            End If
            LINH = 15.2851
            PAGEREST = PAGEHIGH : SignHeight = 0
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
            oSheet.Range("H1").ColumnWidth = FldChr8
            oSheet.Range("I1").ColumnWidth = FldChr9
            oSheet.Range("J1").ColumnWidth = FldChr10
            ' Dir returns an empty string when the path is missing. The folder and the customer
            ' subfolder are created as needed, and any old file with the same name is deleted
            ' before SaveAs.
            If Trim(Dir("C:\EXCEL-QT", FileAttribute.Directory)) = "" Then
                MkDir("C:\EXCEL-QT")
            End If
            If Trim(Dir("C:\EXCEL-QT\" & MCSTM, FileAttribute.Directory)) = "" Then
                MkDir("C:\EXCEL-QT\" & MCSTM)
            End If
            If Trim(Dir("C:\EXCEL-QT\" & MCSTM & "\" & PINO & ".XLSX", FileAttribute.Normal)) <> "" Then
                Kill("C:\EXCEL-QT\" & MCSTM & "\" & PINO & ".XLSX")
            End If
            QtyPc = 0 : QtySet = 0 : QtyUnit = 0 : QtyKit = 0 : QtyDozen = 0 : QtyGross = 0 : QtyPair = 0 : QtyBag = 0
            TMEA = 0
            Rect = 1 : Pag = 1
            LLi = 1
            Rs1.MoveFirst()
            ' Rect and Pag start at 1, so the first record takes the title branch and writes the
            ' full heading.
            Do Until Rs1.EOF
                Me.Text = " 資料庫共有 " & Rs1.RecordCount & " 筆資料,  目前轉到第  " & Rs1.AbsolutePosition & " 筆 !! "
                ' The quantity is added to one unit bucket by the trimmed PUNIT text. Any unit not
                ' listed falls into QtyPc.
                If Trim(Rs1.Fields("PUNIT").Value) = "SET" Or Trim(Rs1.Fields("PUNIT").Value) = "SETS" Then
                    QtySet = QtySet + Rs1.Fields("BEODRQ").Value
                Else
                    If Trim(Rs1.Fields("PUNIT").Value) = "UNIT" Or Trim(Rs1.Fields("PUNIT").Value) = "UNITS" Then
                        QtyUnit = QtyUnit + Rs1.Fields("BEODRQ").Value
                    Else
                        If Trim(Rs1.Fields("PUNIT").Value) = "KIT" Or Trim(Rs1.Fields("PUNIT").Value) = "KITS" Then
                            QtyKit = QtyKit + Rs1.Fields("BEODRQ").Value
                        Else
                            If Trim(Rs1.Fields("PUNIT").Value) = "DOZEN" Or Trim(Rs1.Fields("PUNIT").Value) = "DZNS" Or Trim(Rs1.Fields("PUNIT").Value) = "DZN" Then
                                QtyDozen = QtyDozen + Rs1.Fields("BEODRQ").Value
                            Else
                                If Trim(Rs1.Fields("PUNIT").Value) = "GROSS" Or Trim(Rs1.Fields("PUNIT").Value) = "GRS" Or Trim(Rs1.Fields("PUNIT").Value) = "GROS" Then
                                    QtyGross = QtyGross + Rs1.Fields("BEODRQ").Value
                                Else
                                    If Trim(Rs1.Fields("PUNIT").Value) = "BAG" Or Trim(Rs1.Fields("PUNIT").Value) = "BAGS" Then
                                        QtyBag = QtyBag + Rs1.Fields("BEODRQ").Value
                                    Else
                                        QtyPc = QtyPc + Rs1.Fields("BEODRQ").Value
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                TMEA = TMEA + (Rs1.Fields("BEODRQ").Value * Rs1.Fields("MEA").Value)
                TtlLin = 1
                ' TtlLin counts the rows a record needs: one for the first line, plus one for each
                ' non-blank description from 2 to 10. The description set is DESP when OptDes1 is
                ' checked, otherwise DES.
                For Lti = 1 To 10
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESP" & Format(Lti, "##")
                    Else
                        DESVAR1 = "DES" & Format(Lti, "##")
                    End If
                    If Lti > 1 Then
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                Next Lti
                BndLin = 0 : TtlLin = TtlLin + BndLin
                If Rect = 1 Then
                    xxi = 1
                    ' Only page 1 looks up the company and customer names and uses title mode "0".
                    ' Later headers use mode "1".
                    If Pag = 1 Then
                        OurNameChk() : LCstmSnameFind() : MTIT = "0" : ExcelTitle()
                    Else
                        MTIT = "1" : ExcelTitle()
                    End If
                    ExcelClmTle() : MTIT = "1" : ExcelFldKind() : Rs1.MoveNext()
                Else
                    For xxi = 1 To TtlLin
                        ' A line is written only while at least 1.5 row heights remain on the
                        ' page. Otherwise the page is closed out.
                        If PAGEREST >= LINH * 1.5 Then
                            MTIT = "2" : ExcelFldKind()
                        Else
                            ' Stepping xxi back makes the same line run again after the new page
                            ' header, so no line is lost at a page break.
                            xxi = xxi - 1
                            RowTrn = RowTrn + 1
                            ' The footer merges columns A to J on the next row, adds a top border,
                            ' and gets a row height of LINH plus the remaining PAGEREST, which
                            ' pads the page to its end. The text reads "PAGE n, continued on next
                            ' page."
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                            Pag = Pag + 1
                            ' PAGEREST is reset to a full page before the new header and column
                            ' titles are written, and PAGTRN "Y" is passed to ExcelClmTle.
                            PAGEREST = PAGEHIGH : MTIT = "1" : ExcelTitle() : PAGTRN = "Y" : ExcelClmTle()
                        End If
                    Next xxi
                    Rs1.MoveNext()
                End If
            Loop
            Me.Text = "EXCEL 現正與印表機溝通 !!   "
            ' Paper size follows OptPaper0: letter with a 43.2 bottom margin, or A4 with 23.2. The
            ' other margins are the same for both.
            If OptPaper0.Checked Then
                oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
                oSheet.DisplayPageBreaks = True
                oSheet.PageSetup.LeftMargin = 40
                oSheet.PageSetup.RightMargin = 1
                oSheet.PageSetup.TopMargin = 28.8
                oSheet.PageSetup.BottomMargin = 43.2
            Else
                oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
                oSheet.DisplayPageBreaks = True
                oSheet.PageSetup.LeftMargin = 40
                oSheet.PageSetup.RightMargin = 1
                oSheet.PageSetup.TopMargin = 28.8
                oSheet.PageSetup.BottomMargin = 23.2
            End If
            ' After saving, the workbook is closed and Excel is quit and released. The message
            ' tells the user the folder and file name.
            oSheet.SaveAs("C:\EXCEL-QT\" & MCSTM & "\" & PINO & ".XLSX")
            oBook.Close()
            oXL.Quit()
            oXL = Nothing
            MsgBox("轉好了 !!! 系統已將此報價單存到 C:\EXCEL-QT\" & MCSTM & " 的資料夾 !! 檔名: " & PINO & ".XLSX !!! 請按任一鍵 !!!")
            ' The form is switched back to mode "AM" and the item list is shown again.
            Para2 = "AM" : OperMode = "AM" : LodrQtItemShow()
        End If
    End Sub
End Class
