' Builds one Excel shipping-advice workbook per factory from the Rs15 batch records and saves each
' one as C:\ADVPKG\<PKNO1ST>\<factory>.XLSX, or as .XLS for older Excel. The outer loop walks Rs15
' and groups consecutive records by factory (FCTY). For each record it scans all of Rs19 for the
' item lines of that order and factory, and hands them to the shared Excel* helper routines.
' Pagination is done by hand: PAGEREST tracks how many points of a fixed page height are left, and
' a filler "PAGE n" row closes each page. Rs15, Rs19 and Rs8 must already be open when the method
' runs; it closes all three at the end.
Imports PELNEREX.ProSinMdl01
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set before each item line. TtlLin is the upper bound of the line loop and BndLin is reset to
    ''' 0. Both are class fields, so the helper routines called for each line share them.
    ''' </summary>
    Dim TtlLin As Object, BndLin As Integer

    ''' <summary>
    ''' Writes the workbooks and then replaces the form's controls with a single finish button.
    ''' Module state such as PKNO1ST, CaseType, PRTFORM and the FldLen values must be set before
    ''' this is called.
    ''' </summary>
    Public Sub PkBthAdviseToExcel()
        '呼叫 Excel.

        oXL = New Microsoft.Office.Interop.Excel.Application    '宣告 oXL 為一新的 Excel 應用程式.
        ' Excel is started only to read its version, which later picks the file extension. It is
        ' quit at once, and a fresh instance is created for each factory's workbook.
        ExcelVer = oXL.Version
        oXL.Quit()
        oXL = Nothing

        ' Dir with vbDirectory returns "" when the path is missing, so each folder level is
        ' created only if absent. The folders must exist before SaveAs can write into them.
        If Dir(Trim$("C:\ADVPKG"), vbDirectory) = "" Then
            MkDir("C:\ADVPKG")
        End If
        If Dir(Trim$("C:\ADVPKG\" & Trim$(PKNO1ST)), vbDirectory) = "" Then
            MkDir("C:\ADVPKG\" & PKNO1ST)
        End If

        ' Column widths are derived from field lengths that ExcelPkFldLenHks fills in. Each width
        ' is the sum of its fields plus EaMLen (column A also adds 20), divided by the same
        ' constant.
        ExcelPkFldLenHks()
        FldChr1 = (FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + 20 + EaMLen) / 129.17118
        FldChr2 = (FldLen6 + EaMLen) / 129.17118
        FldChr3 = (FldLen7 + EaMLen) / 129.17118
        ' Column D gets a computed width only when every OptNbr option is unchecked. If any one of
        ' them is checked, column D is given width 0.
        If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            FldChr4 = (FldLen8 + EaMLen) / 129.17118
        Else
            FldChr4 = 0
        End If
        FldChr5 = (FldLen9 + EaMLen) / 129.17118
        FldChr6 = (FldLen10 + FldLen11 + EaMLen) / 129.17118
        FldChr7 = (FldLen12 + EaMLen) / 129.17118
        FldChr8 = (FldLen13 + FldLen14 + EaMLen) / 129.17118
        FldChr9 = (FldLen15 + FldLen16 + EaMLen) / 129.17118
        FldChr10 = (FldLen17 + FldLen18 + EaMLen) / 129.17118
        FldChr11 = (FldLen19 + EaMLen) / 129.17118

        ' Module-wide flags, set to "Y" for the rest of the run.
        HAVEPRT = "Y"
        TOPRINT = "Y"

        '開始轉資料到 EXCEL.
        Rs15.Requery()
        ' The grouping below needs all records of one factory to be consecutive. This index order
        ' is what the loop relies on to provide that.
        Rs15.Index = "FCTYPINO"
        Rs15.MoveFirst()
        ' OMFA and OPINO are seeded from the first record. OMFA is the factory of the workbook
        ' being built, and it also names the saved file.
        OMFA = Trim(Rs15.Fields("FCTY").Value)
        OPINO = Trim(Rs15.Fields("PIODNB").Value)
        Pi1stItem = "Y"
        MfaBgn = "Y"
        Do While Not Rs15.EOF
            MFA = Trim(Rs15.Fields("FCTY").Value)
            PINO = Trim(Rs15.Fields("PIODNB").Value)
            DLDTE = Rs15.Fields("DELDTE").Value
            CMPISUBPKG = Rs15.Fields("SUBPKG").Value
            CMPISHPMEA = Rs15.Fields("SUBMEA").Value
            ' For these case types, the order number printed (MODR) comes from the Rs16 record
            ' keyed by the factory code, and falls back to PINO if there is none. For all other
            ' types, PINO is written back into Rs15's ODRNBR and used directly.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "LAUREL" Then
                OpenRs16()
                Rs16.Requery()
                Rs16.Index = "CODE"
                Rs16.Seek(MFA, SeekEnum.adSeekFirstEQ)
                If Rs16.EOF = False Then
                    ' Null fields in the matched Rs16 record are replaced in the database with ""
                    ' for varchar fields and 0 for every other type. Each replacement is saved
                    ' with Update before ODRNBR is read.
                    For i = 0 To Rs16.Fields.Count - 1
                        If IsDBNull(Rs16.Fields(i).Value) Then
                            If Rs16.Fields(i).Type = DataTypeEnum.adVarChar Then
                                Rs16.Fields(i).Value = ""
                            Else
                                Rs16.Fields(i).Value = 0
                            End If
                            Rs16.Update()
                        End If
                    Next i
                    MODR = Rs16.Fields("ODRNBR").Value
                Else
                    MODR = PINO
                End If
                ' Rs16 is opened and closed again for every Rs15 record in these case types.
                ' RsOp16 is set to "N" to match the closed state.
                Rs16.Close()
                Conn16.Close()
                RsOp16 = "N"
            Else
                Rs15.Fields("ODRNBR").Value = PINO
                Rs15.Update()
                MODR = PINO
            End If

            ' Same factory as the open workbook: keep appending. A different factory goes to the
            ' Else branch, which finishes and saves the previous factory's file first.
            If MFA = OMFA Then
                ' MfaBgn is "Y" only at the start of a factory. This block creates the workbook,
                ' sets the column widths, writes the title and prints the two address and notice
                ' rows.
                If MfaBgn = "Y" Then
                    oXL = New Microsoft.Office.Interop.Excel.Application    '宣告 oXL 為一新的 Excel 應用程式.
                    '產生 workbook.
                    oBook = oXL.Workbooks.Add()
                    oSheet = oBook.Worksheets(1)

                    '設定 worksheet 的列印規格 (A4 紙大小),
                    'PAGEHIGH 是每一頁 (PAGE) 的高度, 即每頁等於 DIN A4 紙放長, bm.
                    PAGEHIGH = 805
                    LINH = 16.335
                    SignHeight = 0
                    PAGEREST = PAGEHIGH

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

                    ' RowTrn is incremented before each write, so the first row written is row 1.
                    RowTrn = 0

                    OurNameChk()

                    ' MTIT is shared with ExcelTitle, ExcelPkFldKindHks and ExcelPkMixHks. It is
                    ' set to "0", "1", "2" or "M1" just before each call.
                    MTIT = "0"
                    ExcelTitle()
                    MfaBgn = "N"

                    Rs8.Requery()
                    Rs8.Index = "CODE"
                    ' The first Rs8 lookup uses the factory code and feeds the "TO:" line. The
                    ' second uses Text60's code, and its results (Text22 and Text24 to Text28) are
                    ' kept for the footer written when the factory's workbook is saved.
                    Rs8.Seek(MFA, SeekEnum.adSeekFirstEQ)
                    If Rs8.EOF = False Then
                        Text212.Text = Rs8.Fields("SNME").Value & ""
                        Text211.Text = Rs8.Fields("NAME").Value & ""
                        Text213.Text = Rs8.Fields("ADD1").Value & ""
                        Text214.Text = Rs8.Fields("ADD2").Value & ""
                        Text215.Text = Rs8.Fields("TEL1").Value & ""
                        Text216.Text = Rs8.Fields("FAX1").Value & ""
                        Text217.Text = Rs8.Fields("EMAIL1").Value & ""
                    Else
                        Text212.Text = ""
                        Text211.Text = ""
                        Text213.Text = ""
                        Text214.Text = ""
                        Text215.Text = ""
                        Text216.Text = ""
                        Text217.Text = ""
                    End If

                    Rs8.Requery()
                    Rs8.Index = "CODE"
                    Rs8.Seek(Text60.Text, SeekEnum.adSeekFirstEQ)
                    If Rs8.EOF = False Then
                        Text21.Text = Rs8.Fields("CODE").Value & ""
                        Text22.Text = Rs8.Fields("NAME").Value & "" : HH1 = Text22.Text
                        Text23.Text = Rs8.Fields("SNME").Value & ""
                        Text24.Text = Rs8.Fields("ADD1").Value & ""
                        Text25.Text = Rs8.Fields("ADD2").Value & ""
                        Text26.Text = Rs8.Fields("OPER").Value & ""
                        Text27.Text = Rs8.Fields("TEL1").Value & ""
                        Text28.Text = Rs8.Fields("FAX1").Value & ""
                        Text29.Text = Rs8.Fields("EMAIL1").Value & ""
                    Else
                        Text21.Text = ""
                        Text22.Text = ""
                        Text23.Text = ""
                        Text24.Text = ""
                        Text25.Text = ""
                        Text26.Text = ""
                        Text27.Text = ""
                        Text28.Text = ""
                        Text29.Text = ""
                    End If

                    XFont = New System.Drawing.Font("標楷體", 11)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    ' Merging A:K makes each text row span the full sheet width.
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "TO: " & Trim(Text211.Text) & "  FAX: " & Trim(Text216.Text) & "  TEL: " & Trim(Text215.Text) & " EMAIL: " & Trim(Text217.Text)
                    PAGEREST = PAGEREST - LINH

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = LINH * 2
                    oXL.Range(Range1).Value = "   以下為敝公司下列訂單的交貨日期, 請準時交貨不得有誤."
                    PAGEREST = PAGEREST - (LINH * 2)
                End If

                ' Rect and Pag are reset for every Rs15 record, so page numbering restarts at 1
                ' with each new order, even inside the same factory's sheet.
                Rect = 1
                Pag = 1
                Rs19.Requery()
                Rs19.Index = "ITMREC"
                ' All of Rs19 is scanned from its first record for each Rs15 record. Only rows
                ' whose PIODNB and FCTY match the current order and factory are written; every
                ' other row is skipped with MoveNext.
                Rs19.MoveFirst()
                Do While Not Rs19.EOF
                    If Rs19.Fields("PIODNB").Value = PINO And Rs19.Fields("FCTY").Value = MFA Then
                        Me.Text = "目前在轉工廠 " & MFA & " 訂單 " & PINO & " 的出貨通知 !!"

                        ' Pi1stItem is "Y" until the order heading has been written. The heading
                        ' is printed once, before the order's first matching item.
                        If Pi1stItem = "Y" Then
                            ' The heading (two lines) plus the column titles need at least four
                            ' line heights (65.34 points) of room. With less, the page is closed
                            ' first.
                            If PAGEREST >= (LINH * 4) Then

                                OMK2 = "ORDER NO. " & MODR & " 第 " & Rs15.Fields("BATCH").Value & " 批, 共 " & CMPISUBPKG & " 箱, " & CMPISHPMEA & " CFT,  交貨日: " & DLDTE


                                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
                                RowTrn = RowTrn + 1
                                Range1 = "A" & RowTrn
                                Range2 = "K" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 12
                                oXL.Range(Range1).RowHeight = LINH * 2
                                oXL.Range(Range1).Value = OMK2
                                PAGEREST = PAGEREST - (LINH * 2)
                                Pi1stItem = "N"
                                ExcelPkClmTleHks()

                            Else

                                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                                RowTrn = RowTrn + 1
                                Range1 = "A" & RowTrn
                                Range2 = "K" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 4
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 10
                                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                                ' The page-number row takes the leftover height, so it fills the
                                ' rest of the page. For example, with PAGEREST = 50 the row
                                ' becomes 16.335 + 50 = 66.335 points tall, and then PAGEREST
                                ' resets to a full page.
                                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                                Pag = Pag + 1
                                PAGEREST = PAGEHIGH

                                OMK2 = "ORDER NO. " & MODR & " 第 " & Rs15.Fields("BATCH").Value & " 批, 共 " & CMPISUBPKG & " 箱, " & CMPISHPMEA & " CFT,  交貨日: " & DLDTE

                                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
                                RowTrn = RowTrn + 1
                                Range1 = "A" & RowTrn
                                Range2 = "K" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 12
                                oXL.Range(Range1).RowHeight = LINH * 2
                                oXL.Range(Range1).Value = OMK2
                                PAGEREST = PAGEREST - (LINH * 2)
                                Pi1stItem = "N"
                                ExcelPkClmTleHks()
                            End If
                        Else
                            ' Items after the first get an empty OMK2. OMK2 is a shared field that
                            ' the helper routines can see.
                            OMK2 = ""
                        End If

                        ' OMK (PK2) decides whether ExcelPkMixHks is called after the last line.
                        ' MON holds PK1.
                        OMK = Rs19.Fields("PK2").Value

                        MON = Rs19.Fields("PK1").Value
                        TtlLin = 1
                        BndLin = 0

                        ' The first matching item of each order is passed to ExcelPkFldKindHks
                        ' with MTIT "1", with no page-room check and no border drawing. Rect then
                        ' moves past 1, so every later item takes the Else path.
                        If Rect = 1 Then
                            MTIT = "1"
                            ExcelPkFldKindHks()
                            Rect = Rect + 1
                            Rs19.MoveNext()
                        Else
                            For i = 1 To TtlLin
                                ' A line needs 1.5 line heights (24.5025 points) of room. Without
                                ' it, a page break is written first.
                                If PAGEREST >= (LINH * 1.5) Then
                                    MTIT = "2"
                                    ExcelPkFldKindHks()
                                    If TtlLin = i And OMK <> 0 Then
                                        MTIT = "M1"
                                        ExcelPkMixHks()
                                    End If
                                Else
                                    ' The counter is stepped back so that the same line is tried
                                    ' again on the new page after the break. The loop then ends
                                    ' only once the line has actually been written.
                                    i -= 1
                                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)

                                    RowTrn = RowTrn + 1
                                    Range1 = "A" & RowTrn
                                    Range2 = "K" & RowTrn
                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).HorizontalAlignment = 4
                                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                    oXL.Range(Range1).Font.Size = 10
                                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                                    If PAGEREST > 0 Then
                                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                                    Else
                                        oXL.Range(Range1).RowHeight = LINH
                                    End If
                                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                                    Pag = Pag + 1
                                    ' SignHeight accumulates the full height of each page closed
                                    ' here. After the break, the title (MTIT "1") and the column
                                    ' titles are written again, and PAGTRN is set to "Y".
                                    SignHeight += PAGEHIGH
                                    PAGEREST = PAGEHIGH
                                    MTIT = "1"
                                    ExcelTitle()
                                    PAGTRN = "Y"

                                    ExcelPkClmTleHks()
                                End If
                            Next i


                            ' After an item's lines, a bottom border is drawn on its last row. NMK
                            ' = "Y" borders column A and D onward. Otherwise the PK1, PK2, NW and
                            ' GW zero tests choose a border from B or from A. The ADVFA form stops
                            ' the border at column G instead of K. AndAlso keeps a null NMK from
                            ' being compared.
                            If IsDBNull(Rs19.Fields("NMK").Value) = False AndAlso Rs19.Fields("NMK").Value = "Y" Then
                                Range1 = "A" & RowTrn
                                oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous

                                If PRTFORM <> "ADVFA" Then
                                    Range1 = "D" & RowTrn
                                    Range2 = "K" & RowTrn
                                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                Else
                                    Range1 = "D" & RowTrn
                                    Range2 = "G" & RowTrn
                                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                End If
                            Else
                                ' For example, PK1 = 3 with PK2, NW and GW all 0 borders from
                                ' column B. Nonzero NW or GW borders from column A.
                                If Rs19.Fields("PK1").Value <> 0 And Rs19.Fields("PK2").Value = 0 And Rs19.Fields("NW").Value = 0 And Rs19.Fields("GW").Value = 0 Then
                                    If PRTFORM <> "ADVFA" Then
                                        Range1 = "B" & RowTrn
                                        Range2 = "K" & RowTrn
                                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                    Else
                                        Range1 = "B" & RowTrn
                                        Range2 = "G" & RowTrn
                                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                    End If

                                Else
                                    If Rs19.Fields("PK1").Value = 0 And Rs19.Fields("PK2").Value = 0 And Rs19.Fields("NW").Value = 0 And Rs19.Fields("GW").Value = 0 Then
                                        If PRTFORM <> "ADVFA" Then
                                            Range1 = "B" & RowTrn
                                            Range2 = "K" & RowTrn
                                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                        Else
                                            Range1 = "B" & RowTrn
                                            Range2 = "G" & RowTrn
                                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                        End If
                                    Else
                                        If PRTFORM <> "ADVFA" Then
                                            Range1 = "A" & RowTrn
                                            Range2 = "K" & RowTrn
                                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                        Else
                                            Range1 = "A" & RowTrn
                                            Range2 = "G" & RowTrn
                                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                        End If
                                    End If
                                End If
                            End If

                            Rs19.MoveNext()
                        End If
                    Else
                        Rs19.MoveNext()
                    End If

                Loop

                ' The Rs19 scan for this order is done. If more Rs15 records remain, the next one
                ' gets its own heading, because Pi1stItem is set back to "Y".
                Rs15.MoveNext()

                If Rs15.EOF = False Then
                    OPINO = Trim(Rs15.Fields("PIODNB").Value)
                    Pi1stItem = "Y"
                Else
                    ' After the last Rs15 record, the current factory's workbook gets its footer
                    ' (delivery address, warehouse name, receiver with phone and fax), A4 page
                    ' setup and margins. It is then saved and Excel is quit, and Exit Do leaves
                    ' the outer loop.
                    XFont = New System.Drawing.Font("標楷體", 11)
                    RowTrn = RowTrn + 2
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "交貨地點: " & Trim(Text24.Text) & " " & Trim(Text25.Text)

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "倉 庫 名: " & Trim(Text22.Text)

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "收貨人員: " & Trim(Text26.Text) & " 電話: " & Trim(Text27.Text) & " 傳真: " & Trim(Text28.Text)

                    oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4   '設定 worksheet 的列印規格 (A4 紙大小).
                    oSheet.DisplayPageBreaks = True
                    oSheet.PageSetup.LeftMargin = 15
                    oSheet.PageSetup.RightMargin = 1
                    oSheet.PageSetup.TopMargin = 28.8
                    oSheet.PageSetup.BottomMargin = 23.2


                    '儲存報表.
                    If ExcelVer > 10 Then
                        ' An existing file of the same name is deleted first, so SaveAs never
                        ' meets a file already at the target path.
                        If Dir(Trim$("C:\ADVPKG\" & Trim$(PKNO1ST) & "\" & OMFA & ".XLSX"), vbDirectory) <> "" Then
                            Kill("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLSX")
                        End If
                    Else
                        If Dir(Trim$("C:\ADVPKG\" & Trim$(PKNO1ST) & "\" & OMFA & ".XLS"), vbDirectory) <> "" Then
                            Kill("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLS")
                        End If
                    End If

                    If ExcelVer > 10 Then
                        oSheet.SaveAs("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLSX")
                    Else
                        oSheet.SaveAs("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLS")
                    End If

                    oBook.Close()
                    oXL.Quit()
                    oXL = Nothing
                    Exit Do
                End If
            Else
                ' The factory changed, so the previous factory's workbook is given the same footer
                ' and page setup and is saved under OMFA.
                RowTrn = RowTrn + 2
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "交貨地點: " & Trim(Text24.Text) & " " & Trim(Text25.Text)

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "倉 庫 名: " & Trim(Text22.Text)

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "收貨人員: " & Trim(Text26.Text) & " 電話: " & Trim(Text27.Text) & " 傳真: " & Trim(Text28.Text)

                oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4   '設定 worksheet 的列印規格 (A4 紙大小).
                oSheet.DisplayPageBreaks = True
                oSheet.PageSetup.LeftMargin = 15
                oSheet.PageSetup.RightMargin = 1
                oSheet.PageSetup.TopMargin = 28.8
                oSheet.PageSetup.BottomMargin = 23.2


                '儲存報表.
                If ExcelVer > 10 Then
                    If Dir(Trim$("C:\ADVPKG\" & Trim$(PKNO1ST) & "\" & OMFA & ".XLSX"), vbDirectory) <> "" Then
                        Kill("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLSX")
                    End If
                Else
                    If Dir(Trim$("C:\ADVPKG\" & Trim$(PKNO1ST) & "\" & OMFA & ".XLS"), vbDirectory) <> "" Then
                        Kill("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLS")
                    End If
                End If

                If ExcelVer > 10 Then
                    oSheet.SaveAs("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLSX")
                Else
                    oSheet.SaveAs("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLS")
                End If

                ' This workbook's Excel instance is quit here. The next factory's workbook starts
                ' a new instance when MfaBgn is "Y".
                oBook.Close()
                oXL.Quit()
                oXL = Nothing
                ' OMFA is updated only after the save, because the file name above uses the old
                ' factory. Rs15 is not advanced here, so the loop comes back to this same record
                ' and handles it as the first one of a new workbook.
                OMFA = Trim(Rs15.Fields("FCTY").Value)
                OPINO = Trim(Rs15.Fields("PIODNB").Value)

                Pi1stItem = "Y"
                MfaBgn = "Y"
            End If
        Loop
        ' The recordsets this method read from are closed along with their connections, and each
        ' RsOp flag is set to "N" to match.
        Rs19.Close()
        Conn19.Close()
        RsOp19 = "N"

        Rs15.Close()
        Conn15.Close()
        RsOp15 = "N"

        Rs8.Close()
        Conn8.Close()
        RsOp8 = "N"

        ' The form's controls are hidden, and the finish button is enlarged and positioned using
        ' the ScrRate scale factors. Its caption tells the user that every factory's advice was
        ' saved into the PKNO1ST folder and asks them to click it to finish.
        ControlHide()
        ControlHide2()
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 所有工廠的出貨通知都被轉到 C:\ADVPKG\" & PKNO1ST & " 這個目錄, 裏面有各工廠的出貨通知 !!! 請點一下這裏結束 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 0
        CmdEnd.Height = ScrRate * 1000
        CmdEnd.Width = ScrRate2 * 9600
    End Sub
End Class
