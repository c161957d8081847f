' Builds an Excel worksheet of shipment and payment figures from ADO recordsets, saves it under
' C:\EXCEL-ACNT, reports the file name, and then hands control to the EXPALL form. AmtPrt first
' sizes twelve columns by measuring text with g.MeasureString. It then writes rows through FldKind
' or FldKindtoEXCELALL, setting the shared flag MTIT before each call, and calls ClmTle and the
' ExcelUnderLine helpers around page breaks. The paging state (PAGEREST, PAGEHIGH, LINH, Pag,
' Rect, RowTrn) and the running totals are form-level fields that these helpers also see. Rs5, Rs4
' and Rs1 and their connections must already be open on entry, because this method requeries,
' seeks and finally closes them.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Deployment

Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

#Region "列印明細"
    ''' <summary>
    ''' Picks one of two layouts. When CaseType is "RT" and DORS is "4", the sheet lists one line
    ''' per Rs5 row. Otherwise Rs5 rows are grouped by factory CODE and PINUMBER, and each group's
    ''' detail lines come from Rs4. Both paths end the same way: save, quit Excel, close every
    ''' recordset and connection, show a message, close this form and show EXPALL.
    ''' </summary>
    Public Sub AmtPrt()
        ControlHide()
        ' Dir with the Directory attribute returns an empty string when the folder does not exist.
        ' The folder is then created, so the SaveAs calls further down always have a target
        ' folder.
        If Dir(Trim("C:\EXCEL-ACNT"), Microsoft.VisualBasic.FileAttribute.Directory) = "" Then MkDir("C:\EXCEL-ACNT")
        ' Both layouts start from 11 points. Only the measuring loop of the grouped layout can
        ' step the size down repeatedly.
        FONTSZ = 11
        DifLen = 0
        ' Both conditions must hold. CaseType "RT" with any other DORS value goes to the grouped
        ' layout in the Else branch.
        If CaseType = "RT" And DORS = "4" Then
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            FldLen1 = 0     '月/日
            FldLen2 = 0     '傳票號
            FldLen3 = 0     '付款日
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldLen10 = 0
            FldLen11 = 0
            FldLen12 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0
            PIRECNO = 1
            ' When Rs5 is empty (EOF and BOF both true), this branch does nothing at all: no
            ' workbook is created, no file is saved, and the form stays open.
            If Rs5.EOF And Rs5.BOF Then
            Else
                ' Requery reloads the rows. CODEPINO is then set as the current index before
                ' moving to the first row.
                Rs5.Requery()
                Rs5.Index = "CODEPINO"
                Rs5.MoveFirst()
                While Not Rs5.EOF
                    ' The Text6 boxes serve as scratch storage. Each measured width, multiplied by
                    ' 15, is written as text and read back with CDbl, and FldLenN keeps the widest
                    ' value seen for column N. Fixed captions are measured on every row as well,
                    ' so each caption sets a minimum width for its column.
                    Text6(1).Text = g.MeasureString("月/日", XFont).Width * 15
                    If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                    Text6(2).Text = g.MeasureString("傳票", XFont).Width * 15
                    If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                    Text6(3).Text = g.MeasureString("付款日", XFont).Width * 15
                    If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                    Text6(4).Text = g.MeasureString(Rs5("PINUMBER").Value, XFont).Width * 15
                    If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                    Text6(5).Text = g.MeasureString(Rs5("CODE").Value & "工廠代", XFont).Width * 15
                    If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                    Text6(6).Text = g.MeasureString("出庫存", XFont).Width * 15
                    If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                    Text6(7).Text = g.MeasureString(Rs5("UNNETAMT").Value, XFont).Width * 15
                    If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                    Text6(8).Text = g.MeasureString("入庫存", XFont).Width * 15
                    If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                    Text6(9).Text = g.MeasureString(Rs5("UNTAXAMT").Value, XFont).Width * 15
                    If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)
                    Text6(10).Text = g.MeasureString(Rs5("UNINVAMT").Value, XFont).Width * 15
                    If CDbl(Text6(10).Text) > FldLen10 Then FldLen10 = CDbl(Text6(10).Text)
                    Text6(11).Text = g.MeasureString(" 發票 ", XFont).Width * 15
                    If CDbl(Text6(11).Text) > FldLen11 Then FldLen11 = CDbl(Text6(11).Text)
                    ' FldLen12 stays 0 in this layout, so column L gets only the shared spare
                    ' width EaMLen.
                    FldLen12 = 0
                    MTIT = "1"
                    Rs5.MoveNext()
                End While
                ' Worked example for the spare width: if the twelve widths add up to 9000, then
                ' DifLen = 10773 − 9000 − 20 = 1753 and EaMLen = Int(1753 / 12) = 146. Each of the
                ' twelve columns then gets 146 extra units.
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
                DifLen = 10773 - TtlWidth - 20
                ' In this layout the measurement runs only once. When DifLen is below 16, only
                ' FONTSZ changes, and the column widths below are built from the values already
                ' measured.
                If DifLen >= 16 Then
                    EaMLen = Int(DifLen / 12)
                Else
                    FONTSZ = FONTSZ - 1
                End If
                ' Each column width is its measured width plus EaMLen, divided by 129.17118, and
                ' the result becomes Excel's ColumnWidth. With FldLen1 = 600 and EaMLen = 146, the
                ' width is (600 + 146) / 129.17118 ≈ 5.78. Columns J and L scale their measured
                ' part by 1.1 first, so FldLen10 = 1000 gives (1100 + 146) / 129.17118 ≈ 9.65.
                FldChr1 = (FldLen1 + EaMLen) / 129.17118
                FldChr2 = (FldLen2 + EaMLen) / 129.17118
                FldChr3 = (FldLen3 + EaMLen) / 129.17118
                FldChr4 = (FldLen4 + EaMLen) / 129.17118
                FldChr5 = (FldLen5 + EaMLen) / 129.17118
                FldChr6 = (FldLen6 + EaMLen) / 129.17118
                FldChr7 = (FldLen7 + EaMLen) / 129.17118
                FldChr8 = (FldLen8 + EaMLen) / 129.17118
                FldChr9 = (FldLen9 + EaMLen) / 129.17118
                FldChr10 = (FldLen10 * 1.1 + EaMLen) / 129.17118
                FldChr11 = (FldLen11 + EaMLen) / 129.17118
                FldChr12 = (FldLen12 * 1.1 + EaMLen) / 129.17118
                ' LINH is the row height. PAGEREST starts from PAGEHIGH, which is smaller when
                ' Version is "CN". This layout makes no page-break tests of its own in this
                ' method.
                LINH = 15.2851
                If Version = "CN" Then PAGEHIGH = 734.855 Else PAGEHIGH = 805
                PAGEREST = PAGEHIGH
                RowTrn = 0

                ' Starts a new Excel instance and workbook through COM interop. ExcelVer holds
                ' Excel's version string, which later picks the file extension. ColumnWidth is set
                ' on a row-1 cell, and Excel applies it to the whole column, A through L.
                oXL = New Excel.Application
                ExcelVer = oXL.Version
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
                oSheet.Range("K1").ColumnWidth = FldChr11
                oSheet.Range("L1").ColumnWidth = FldChr12

                ' Counters and totals are reset before any row is written. In this layout TINAMT
                ' and TOUAMT are only formatted, never added to, so they stay 0.
                Rect = 1
                Pag = 1
                SAMT = 0
                TAMT = 0
                TTINVA = 0
                TTNETA = 0
                MTTAXA = 0
                TBEPAY = 0
                TINAMT = 0
                TOUAMT = 0
                MFT = " "
                EXT = " "
                ' Requery and MoveLast give the CODE and PINUMBER of the final row in CODEPINO
                ' order (LASTMFA, LASTPINO). MoveFirst gives those of the first row (OFA, OPKPI).
                ' A CODE of "ZZZZZZZZ" is stored in OFA as an empty string.
                Rs5.Requery()
                Rs5.Index = "CODEPINO"
                Rs5.MoveLast()
                LASTMFA = Rs5("CODE").Value
                LASTPINO = Rs5("PINUMBER").Value
                Rs5.MoveFirst()
                OFA = Rs5("CODE").Value
                If OFA = "ZZZZZZZZ" Then OFA = ""
                OPKPI = Rs5("PINUMBER").Value
                ' Each Rs5 row gets one FldKindtoEXCELALL call with MTIT "1", and its amounts are
                ' then added to the running totals. TAMT, TTINVA and TBEPAY all add UNINVAMT, so
                ' they carry the same sum. The formatted totals have no decimals: 1234567.4
                ' becomes "1,234,567".
                While Not Rs5.EOF
                    MTIT = "1"
                    FldKindtoEXCELALL()
                    TAMT = TAMT + Rs5("UNINVAMT").Value
                    TTINVA = TTINVA + Rs5("UNINVAMT").Value
                    TTNETA = TTNETA + Rs5("UNNETAMT").Value
                    MTTAXA = MTTAXA + Rs5("UNTAXAMT").Value
                    TBEPAY = TBEPAY + Rs5("UNINVAMT").Value
                    CTAMT = Format(TAMT, "###,###,##0")
                    CTINVA = Format(TTINVA, "###,###,##0")
                    CTNETA = Format(TTNETA, "###,###,##0")
                    CTXAMT = Format(MTTAXA, "###,###,##0")
                    CTBEPAY = Format(TBEPAY, "###,###,##0")
                    CINAMT = Format(TINAMT, "###,###,##0")
                    COUAMT = Format(TOUAMT, "###,###,##0")

                    If Rs5.EOF And Rs5.BOF Then
                    Else
                        Rs5.MoveNext()
                    End If
                End While
                ' The While loop exits only at EOF, so this runs once after the last row.
                ' FldKindtoEXCELALL gets MTIT "3" while the totals hold their final values.
                If Rs5.EOF Then
                    MTIT = "3"
                    FldKindtoEXCELALL()
                End If
                ' An ExcelVer above 10 saves as .XLSX; otherwise the file is .XLS. When para is
                ' "CMB", "CMB" goes before the extension. The name is PPINO trimmed, a hyphen,
                ' then ExpTableStru.PKTRN: PPINO " A12 " with PKTRN "T1" and para "CMB" on version
                ' "16.0" gives C:\EXCEL-ACNT\A12-T1CMB.XLSX. Any existing file with that name is
                ' deleted first, so SaveAs never finds one already in place.
                If CDbl(ExcelVer) > 10 Then
                    If para = "CMB" Then
                        If Dir(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLSX")) <> "" Then Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLSX")
                        oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLSX", , , , , , , , , )
                    Else
                        If Dir(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLSX")) <> "" Then Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLSX")
                        oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLSX", , , , , , , , , )
                    End If
                Else
                    If para = "CMB" Then
                        If Dir(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLS")) <> "" Then Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLS")
                        oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLS", , , , , , , , , )
                    Else
                        If Dir(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLS")) <> "" Then Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLS")
                        oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLS", , , , , , , , , )
                    End If
                End If
                ' The workbook is closed and Excel quits before the recordsets and connections are
                ' closed. Each RsOp flag is set to "N" right after its recordset closes.
                oBook.Close(, , )
                oXL.Quit()
                oXL = Nothing
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                ' The message names the same file that was saved, chosen by the same ExcelVer and
                ' para tests.
                If CDbl(ExcelVer) > 10 Then
                    If para <> "CMB" Then
                        MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLSX ,  請點此一下或按 ENTER 鍵 ! ")
                    Else
                        MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLSX ,  請點此一下或按 ENTER 鍵 ! ")
                    End If
                Else
                    If para <> "CMB" Then
                        MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLS ,  請點此一下或按 ENTER 鍵 ! ")
                    Else
                        MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLS ,  請點此一下或按 ENTER 鍵 ! ")
                    End If
                End If
                ' This form closes before EXPALL is shown, so no code of this form runs after the
                ' export.
                Me.Close()
                EXPALL.Show()
            End If
        Else
            ' Every case other than CaseType "RT" with DORS "4" lands here. DifLen is set to 0 so
            ' the measuring While below runs at least once.
            DifLen = 0
            ' Each pass measures every detail line at the current font size. When the leftover
            ' width is too small, the font is lowered by one point. The loop ends only when DifLen
            ' is 16 or more.
            While DifLen < 16
                ' Each pass builds a new font from the current FONTSZ and resets the widths and
                ' SAMT, so every pass measures from scratch. Worked example: at 11 points the
                ' widths add up to 10760, so DifLen = 10773 − 10760 − 20 = −7 and FONTSZ becomes
                ' 10. If 10 points then gives 10500, DifLen = 253 and EaMLen = Int(253 / 12) = 21,
                ' and the loop ends.
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FldLen1 = 0
                FldLen2 = 0
                FldLen3 = 0     '客戶
                FldLen4 = 0     '品料號
                FldLen5 = 0     '數量
                FldLen6 = 0     '單位
                FldLen7 = 0     '單價
                FldLen8 = 0     '單價數值
                FldLen9 = 0     '總價
                FldLen10 = 0    '總價數值
                FldLen11 = 0
                FldLen12 = 0
                FldChr1 = 0
                FldChr5 = 0
                FldChr7 = 0
                FldChr8 = 0
                TAMT = 0
                SAMT = 0
                PIRECNO = 1
                ' Every pass reads Rs4 from its first row. An empty Rs4 has no first row to move
                ' to.
                Rs4.MoveFirst()
                While Not Rs4.EOF
                    ' Column A shows FCTY together with a fixed caption, so its measured width is
                    ' the sum of the two measurements.
                    Text6(1).Text = g.MeasureString(Rs4("FCTY").Value, XFont).Width * 15 + g.MeasureString("工廠代", XFont).Width * 15
                    If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                    Text6(2).Text = g.MeasureString(Rs4("PINO").Value, XFont).Width * 15
                    If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                    Text6(3).Text = g.MeasureString(Rs4("SRCN").Value, XFont).Width * 15
                    If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                    ' Text5(6) decides which Rs4 field is measured for column D: "2" uses OURNBR,
                    ' "3" uses PINBR, "4" uses FCTYNBR, and any other value uses NBR.
                    If Trim(Text5(6).Text) = "2" Then
                        Text6(4).Text = g.MeasureString(Rs4("OURNBR").Value, XFont).Width * 15
                    Else
                        If Trim(Text5(6).Text) = "3" Then
                            Text6(4).Text = g.MeasureString(Rs4("PINBR").Value, XFont).Width * 15
                        Else
                            If Trim(Text5(6).Text) = "4" Then
                                Text6(4).Text = g.MeasureString(Rs4("FCTYNBR").Value, XFont).Width * 15
                            Else
                                Text6(4).Text = g.MeasureString(Rs4("NBR").Value, XFont).Width * 15
                            End If
                        End If
                    End If
                    If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                    Text6(5).Text = g.MeasureString(Rs4("PSHQTY").Value, XFont).Width * 15
                    If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                    Text6(6).Text = g.MeasureString(Rs4("UNIT").Value, XFont).Width * 15
                    If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                    Text6(7).Text = g.MeasureString("NT$", XFont).Width * 15
                    If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                    ' CST is formatted with three decimals, and that rounded figure is stored in
                    ' ExpTableStru.MQUP and used for the line total. For example, CST 12.34567
                    ' gives "12.346", and with PSHQTY 100 the line total is measured as "1,234.6".
                    Text6(8).Text = g.MeasureString(Format(Rs4("CST").Value, "#####0.000"), XFont).Width * 15
                    ExpTableStru.MQUP = CDbl(Format(Rs4("CST").Value, "#####0.000"))
                    If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                    Text6(9).Text = g.MeasureString("NT$", XFont).Width * 15
                    If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)
                    Text6(10).Text = g.MeasureString(Format(Rs4("PSHQTY").Value * ExpTableStru.MQUP, "#,###,##0.0"), XFont).Width * 15
                    If CDbl(Text6(10).Text) > FldLen10 Then FldLen10 = CDbl(Text6(10).Text)
                    Text6(11).Text = g.MeasureString("NT$", XFont).Width * 15
                    If CDbl(Text6(11).Text) > FldLen11 Then FldLen11 = CDbl(Text6(11).Text)
                    ' SAMT here is a running sum over all Rs4 rows. Column L is therefore sized
                    ' for the largest cumulative total seen during measuring, not for a single
                    ' line amount.
                    SAMT = SAMT + ExpTableStru.MQUP * Rs4("PSHQTY").Value
                    Text6(12).Text = g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15
                    If CDbl(Text6(12).Text) > FldLen12 Then FldLen12 = CDbl(Text6(12).Text)
                    Rs4.MoveNext()
                End While
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
                DifLen = 10773 - TtlWidth - 20
                If DifLen >= 16 Then
                    EaMLen = Int(DifLen / 12)
                Else
                    FONTSZ = FONTSZ - 1
                End If
            End While
            ' Same width formula as the RT layout. EaMLen now comes from the pass that ended the
            ' measuring loop.
            FldChr1 = (FldLen1 + EaMLen) / 129.17118
            FldChr2 = (FldLen2 + EaMLen) / 129.17118
            FldChr3 = (FldLen3 + EaMLen) / 129.17118
            FldChr4 = (FldLen4 + EaMLen) / 129.17118
            FldChr5 = (FldLen5 + EaMLen) / 129.17118
            FldChr6 = (FldLen6 + EaMLen) / 129.17118
            FldChr7 = (FldLen7 + EaMLen) / 129.17118
            FldChr8 = (FldLen8 + EaMLen) / 129.17118
            FldChr9 = (FldLen9 + EaMLen) / 129.17118
            FldChr10 = (FldLen10 * 1.1 + EaMLen) / 129.17118
            FldChr11 = (FldLen11 + EaMLen) / 129.17118
            FldChr12 = (FldLen12 * 1.1 + EaMLen) / 129.17118
            ' LINH is both the row height given to Excel and the unit for the page-break tests
            ' below. PAGEREST is the space left on the current page: it starts at PAGEHIGH, which
            ' is 734.855 for Version "CN" and 805 otherwise. Nothing in this method itself lowers
            ' PAGEREST. The tests use 2 × LINH = 30.5702, 4 × LINH = 61.1404 and 5 × LINH =
            ' 76.4255.
            LINH = 15.2851
            If Version = "CN" Then PAGEHIGH = 734.855 Else PAGEHIGH = 805
            PAGEREST = PAGEHIGH
            RowTrn = 0
            ' Same workbook setup and column widths as in the RT layout.
            oXL = New Excel.Application
            ExcelVer = oXL.Version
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
            oSheet.Range("K1").ColumnWidth = FldChr11
            oSheet.Range("L1").ColumnWidth = FldChr12
            ' Rect = 1 means the column titles are still due: ClmTle is called whenever Rect is 1,
            ' and Rect then moves past 1. Pag counts pages.
            Rect = 1
            Pag = 1
            SAMT = 0
            TAMT = 0
            TTINVA = 0
            TTNETA = 0
            MTTAXA = 0
            TBEPAY = 0
            TINAMT = 0
            TOUAMT = 0
            MFT = " "
            EXT = " "
            ' LASTMFA and LASTPINO identify the final Rs5 row in CODEPINO order. Only a row
            ' matching both goes through the first branch below, which also writes the closing
            ' factory total and forces Rs5 to EOF.
            Rs5.Requery()
            Rs5.Index = "CODEPINO"
            Rs5.MoveLast()
            LASTMFA = Rs5("CODE").Value
            LASTPINO = Rs5("PINUMBER").Value
            Rs5.MoveFirst()
            OFA = Rs5("CODE").Value
            If OFA = "ZZZZZZZZ" Then OFA = ""
            OPKPI = Rs5("PINUMBER").Value
            ' Each Rs5 row is one CODE/PINUMBER group. ExpTableStru.MFA holds the factory CODE
            ' used to seek Rs4, with the "ZZZZZZZZ" marker turned into an empty string. ACFA keeps
            ' the raw marker for the caption and the name test.
            While Not Rs5.EOF
                ODACREC = Rs5.Bookmark
                ExpTableStru.MFA = Rs5("CODE").Value
                If Trim(ExpTableStru.MFA) = "ZZZZZZZZ" Then
                    ExpTableStru.MFA = ""
                    ACFA = "ZZZZZZZZ"
                Else
                    ACFA = ExpTableStru.MFA
                End If
                PKPI = Rs5("PINUMBER").Value
                PKBT = Rs5("PKNO").Value
                RCT = 0
                ' This test matches both the PINUMBER and the CODE of the last row. The two
                ' branches load the same Rs5 fields; they differ in how a group ends and how Rs5
                ' advances.
                If Rs5("PINUMBER").Value = LASTPINO And Rs5("CODE").Value = LASTMFA Then
                    ' The form caption shows the factory being processed. MSNM becomes a fixed
                    ' label for the marker code. Otherwise it is SNME followed by CODE, or CODE
                    ' alone when SNME is null or blank.
                    Me.Text = "目前正在整理工廠 " & ACFA & " 的出貨明細 !!"
                    If ACFA = "ZZZZZZZZ" Then
                        MSNM = "無工廠"
                    Else
                        If Not IsDBNull(Rs5("SNME").Value) AndAlso Trim(Rs5("SNME").Value) <> "" Then
                            MSNM = Rs5("SNME").Value & Rs5("CODE").Value
                        Else
                            MSNM = Rs5("CODE").Value
                        End If
                    End If

                    ' Null numeric fields become 0, so the arithmetic below never meets DBNull.
                    ' The paired display strings are left empty instead of showing "0.0".
                    If Not IsDBNull(Rs5("DSCNT").Value) Then
                        MDCNT = Rs5("DSCNT").Value
                    Else
                        MDCNT = 0
                    End If
                    If Not IsDBNull(Rs5("PSHAMT").Value) Then
                        NTSHA = Rs5("PSHAMT").Value
                    Else
                        NTSHA = 0
                    End If
                    If Not IsDBNull(Rs5("UNTAXAMT").Value) Then
                        NTAXA = Rs5("UNTAXAMT").Value
                        CTAXA = Format(Rs5("UNTAXAMT").Value, "###,###,##0.0")
                    Else
                        NTAXA = 0
                        CTAXA = ""
                    End If
                    ' Fewer decimals are shown as UNPCNT grows. Above 9999 there are none (12345
                    ' gives "12345"). From 1000 up to 9999 there is one (1234.56 gives "1234.6").
                    ' Below 1000 there are two (12.3 gives "12.30").
                    If Not IsDBNull(Rs5("UNPCNT").Value) Then
                        If Rs5("UNPCNT").Value > 9999 Then
                            CTXPT = Format(Rs5("UNPCNT").Value, "#####0")
                        ElseIf Rs5("UNPCNT").Value < 10000 And Rs5("UNPCNT").Value > 999 Then
                            CTXPT = Format(Rs5("UNPCNT").Value, "###0.0")
                        Else
                            CTXPT = Format(Rs5("UNPCNT").Value, "##0.00")
                        End If
                    Else
                        CTXPT = ""
                    End If

                    If Not IsDBNull(Rs5("UNNETAMT").Value) Then
                        NUNETA = Rs5("UNNETAMT").Value
                    Else
                        NUNETA = 0
                    End If
                    If Not IsDBNull(Rs5("UNINVAMT").Value) Then
                        NTINVA = Rs5("UNINVAMT").Value
                    Else
                        NTINVA = 0
                    End If
                    If Not IsDBNull(Rs5("UNINVAMT").Value) Then
                        NTINVA = Rs5("UNINVAMT").Value
                    Else
                        NTINVA = 0
                    End If
                    If Not IsDBNull(Rs5("ADVREST").Value) Then
                        NAVRS = Rs5("ADVREST").Value
                        CAVRS = Format(Rs5("ADVREST").Value, "###,###,##0.0")
                    Else
                        NAVRS = 0
                        CAVRS = ""
                    End If
                    If Not IsDBNull(Rs5("INARMK").Value) Then
                        MINRA = Rs5("INARMK").Value
                    Else
                        MINRA = ""
                    End If
                    If Not IsDBNull(Rs5("INBRMK").Value) Then
                        MINRB = Rs5("INBRMK").Value
                    Else
                        MINRB = ""
                    End If
                    If Not IsDBNull(Rs5("OTINA").Value) Then
                        MINAA = Rs5("OTINA").Value
                        CINAA = Format(Rs5("OTINA").Value, "###,###,##0.0")
                    Else
                        MINAA = 0
                        CINAA = ""
                    End If
                    If Not IsDBNull(Rs5("OTINB").Value) Then
                        MINAB = Rs5("OTINB").Value
                        CINAB = Format(Rs5("OTINB").Value, "###,###,##0.0")
                    Else
                        MINAB = 0
                        CINAB = ""
                    End If
                    If Not IsDBNull(Rs5("OUTARMK").Value) Then
                        MOURA = Rs5("OUTARMK").Value
                    Else
                        MOURA = ""
                    End If
                    If Not IsDBNull(Rs5("OUTBRMK").Value) Then
                        MOURB = Rs5("OUTBRMK").Value
                    Else
                        MOURB = ""
                    End If
                    If Not IsDBNull(Rs5("OTOUTA").Value) Then
                        MOUAA = Rs5("OTOUTA").Value
                        COUAA = Format(Rs5("OTOUTA").Value, "###,###,##0.0")
                    Else
                        MOUAA = 0
                        COUAA = ""
                    End If
                    If Not IsDBNull(Rs5("OTOUTB").Value) Then
                        MOUAB = Rs5("OTOUTB").Value
                        COUAB = Format(Rs5("OTOUTB").Value, "###,###,##0.0")
                    Else
                        MOUAB = 0
                        COUAB = ""
                    End If
                    If Not IsDBNull(Rs5("PPAIDAMT").Value) Then
                        NPPAYA = Rs5("PPAIDAMT").Value
                        CPPAYA = Format(Rs5("PPAIDAMT").Value, "###,###,##0.0")
                    Else
                        NPPAYA = 0
                        CPPAYA = ""
                    End If
                    If Not IsDBNull(Rs5("NOPAYAMT").Value) Then
                        NTNOPAY = Rs5("NOPAYAMT").Value
                        CTNOPAY = Format(Rs5("NOPAYAMT").Value, "###,###,##0.0")
                    Else
                        NTNOPAY = 0
                        CTNOPAY = ""
                    End If
                    ' The amount due is PSHAMT after the DSCNT percent discount, rounded to one
                    ' decimal, plus UNTAXAMT, minus OTINA and OTINB, plus OTOUTA and OTOUTB, minus
                    ' PPAIDAMT. For example, PSHAMT 1000 with DSCNT 5 gives 950.0, and 950.0 +
                    ' 47.5 − 10 − 0 + 20 + 0 − 100 = 907.5. A negative result is set to 0.
                    NBEPAY = Format(CDbl(Format(NTSHA * (1 - (MDCNT / 100)), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
                    If NBEPAY < 0 Then NBEPAY = 0
                    CBEPAY = Format(NBEPAY, "###,###,##0.0")
                    MUNIB = Rs5("UNINVNBR").Value
                    CDCNT = Format(MDCNT, "#0.00")
                    MFT = "N"
                    ' Rs4 is requeried, FCTYPINO is set as its index, and Seek looks for the first
                    ' row with this factory and PINUMBER. ADO leaves the recordset at EOF when
                    ' Seek finds nothing. In that case the detail loop is skipped, and only the
                    ' factory total below is written.
                    Rs4.Requery()
                    Rs4.Index = "FCTYPINO"
                    Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI}, SeekEnum.adSeekFirstEQ)
                    If Not Rs4.EOF Then
                        ' Rows matching the group are paged, written when DORS is "2", and added
                        ' into SAMT. Reaching EOF or the first non-matching row closes the group.
                        ' In both cases MoveLast followed by MoveNext puts Rs4 at EOF, so this
                        ' While ends after one group.
                        While Not Rs4.EOF
                            If Rs4("PINO").Value = PKPI And Rs4("FCTY").Value = ExpTableStru.MFA Then
                                RCT = 0
                                MFT = "N"
                                ' Rect is 1 only at the very start of output and right after a
                                ' page break, so the titles open every page.
                                If Rect = 1 Then
                                    ClmTle()
                                    Rect = Rect + 1
                                End If
                                ' A detail line needs at least two LINH (30.5702) of space.
                                ' Otherwise, any space still left is closed with ExcelUnderLineC,
                                ' PAGEREST restarts at PAGEHIGH, Pag grows, and the titles come
                                ' before the line. Only DORS "2" writes detail lines; other DORS
                                ' values still add each line into SAMT.
                                If PAGEREST >= LINH * 2 Then
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                        FldKind()
                                        MoreRec = MoreRec + 1
                                    End If
                                Else
                                    If PAGEREST > 1 Then
                                        ExcelUnderLineC()
                                    End If
                                    PAGEREST = PAGEHIGH
                                    Pag = Pag + 1
                                    Rect = 1
                                    ClmTle()
                                    Rect = Rect + 1
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                        FldKind()
                                        MoreRec = MoreRec + 1
                                    End If
                                    Rect = Rect + 1
                                End If
                                ' The line total CST × PSHQTY is rounded to one decimal and added
                                ' to SAMT. The discount is SAMT × DSCNT / 100, and the net is SAMT
                                ' less the discount. For example, SAMT 2000 with DSCNT 5 gives a
                                ' discount of 100.0 and a net of 1900.0.
                                NISAM = Format(Rs4("CST").Value * Rs4("PSHQTY").Value, "#######0.0")
                                ISAMT = Format(NISAM, "###,###,##0.0")
                                SAMT = SAMT + NISAM
                                CSAMT = Format(SAMT, "###,###,##0.0")
                                NSDNTAM = Format((SAMT * MDCNT) / 100, "###,###,##0.0")
                                CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                                NSNETAM = SAMT - NSDNTAM
                                CSNETAM = Format(NSNETAM, "###,###,##0.0")
                                Rs4.MoveNext()
                                ' Rs4 EOF ends the group. ExcelUnderLineA and the MTIT "2" call
                                ' need four LINH (61.1404); with less space, a new page is opened
                                ' first. The group's amounts are then rolled into the factory
                                ' totals, and the per-group SAMT and OT amounts are cleared.
                                If Rs4.EOF Then
                                    If PAGEREST >= LINH * 4 Then
                                        Rect = Rect + 1
                                        ExcelUnderLineA()
                                        MTIT = "2"
                                        FldKind()
                                    Else
                                        ExcelUnderLineB()
                                        PAGEREST = PAGEHIGH
                                        Pag = Pag + 1
                                        Rect = 1
                                        ClmTle()
                                        Rect = Rect + 1
                                        Rect = Rect + 1
                                        ExcelUnderLineA()
                                        MTIT = "2"
                                        FldKind()
                                    End If
                                    TAMT = TAMT + SAMT
                                    TTINVA = TTINVA + NTINVA
                                    TTNETA = TTNETA + NUNETA
                                    MTTAXA = MTTAXA + NTAXA
                                    TBEPAY = TBEPAY + NBEPAY
                                    CTAMT = Format(TAMT, "###,###,##0.0")
                                    TINAMT = TINAMT + MINAA + MINAB
                                    TOUAMT = TOUAMT + MOUAA + MOUAB
                                    MINAA = 0
                                    MINAB = 0
                                    MOUAA = 0
                                    MOUAB = 0
                                    SAMT = 0
                                    ' MoveLast and then MoveNext leave Rs4 at EOF, which is how
                                    ' this branch ends the inner While.
                                    Rs4.MoveLast()
                                    Rs4.MoveNext()
                                End If
                            Else
                                ' A row for another group also ends the current one, but here the
                                ' space check is five LINH (76.4255). MTIT is "1" when DORS is "2"
                                ' and "1-0" otherwise while ExcelUnderLineA runs; FldKind then
                                ' runs with "2".
                                RCT = 1
                                MFT = "N"
                                If PAGEREST >= LINH * 5 Then
                                    If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                    Rect = Rect + 1
                                    ExcelUnderLineA()
                                    MTIT = "2"
                                    FldKind()
                                Else
                                    ExcelUnderLineB()
                                    PAGEREST = PAGEHIGH
                                    Pag = Pag + 1
                                    Rect = 1
                                    ClmTle()
                                    Rect = Rect + 1
                                    If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                    ExcelUnderLineA()
                                    MTIT = "2"
                                    FldKind()
                                End If
                                TAMT = TAMT + SAMT
                                TTINVA = TTINVA + NTINVA
                                TTNETA = TTNETA + NUNETA
                                MTTAXA = MTTAXA + NTAXA
                                TBEPAY = TBEPAY + NBEPAY
                                CTAMT = Format(TAMT, "###,###,##0.0")
                                TINAMT = TINAMT + MINAA + MINAB
                                TOUAMT = TOUAMT + MOUAA + MOUAB
                                MINAA = 0
                                MINAB = 0
                                MOUAA = 0
                                MOUAB = 0
                                SAMT = 0
                                Rs4.MoveLast()
                                Rs4.MoveNext()
                            End If
                        End While
                    End If
                    ' After the last group, the factory totals are formatted with one decimal and
                    ' written with MTIT "3". A new page is opened first when less than two LINH
                    ' remains. The totals are then reset to 0.
                    CTINVA = Format(TTINVA, "###,###,##0.0")
                    CTNETA = Format(TTNETA, "###,###,##0.0")
                    CTXAMT = Format(MTTAXA, "###,###,##0.0")
                    CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                    CINAMT = Format(TINAMT, "###,###,##0.0")
                    COUAMT = Format(TOUAMT, "###,###,##0.0")
                    If PAGEREST >= LINH * 2 Then
                        MTIT = "3"
                        FldKind()
                    Else
                        ExcelUnderLineB()
                        PAGEREST = PAGEHIGH
                        Pag = Pag + 1
                        Rect = 1
                        ClmTle()
                        Rect = Rect + 1
                        MTIT = "3"
                        FldKind()
                    End If
                    TAMT = 0
                    TTINVA = 0
                    TTNETA = 0
                    MTTAXA = 0
                    TBEPAY = 0
                    TINAMT = 0
                    TOUAMT = 0
                    ' Rs5 is pushed to EOF, so the outer loop ends after the final group.
                    Rs5.MoveLast()
                    Rs5.MoveNext()
                Else
                    ' This branch handles every group except the last. It loads the same Rs5
                    ' fields as the branch above.
                    Me.Text = "目前正在整理工廠 " & ACFA & " 的出貨明細 !!"
                    If ACFA = "ZZZZZZZZ" Then
                        MSNM = "無工廠"
                    Else
                        If Not IsDBNull(Rs5("SNME").Value) AndAlso Trim(Rs5("SNME").Value) <> "" Then
                            MSNM = Rs5("SNME").Value & Rs5("CODE").Value
                        Else
                            MSNM = Rs5("CODE").Value
                        End If
                    End If

                    If Not IsDBNull(Rs5("DSCNT").Value) Then
                        MDCNT = Rs5("DSCNT").Value
                    Else
                        MDCNT = 0
                    End If
                    If Not IsDBNull(Rs5("PSHAMT").Value) Then
                        NTSHA = Rs5("PSHAMT").Value
                    Else
                        NTSHA = 0
                    End If
                    If Not IsDBNull(Rs5("UNTAXAMT").Value) Then
                        NTAXA = Rs5("UNTAXAMT").Value
                        CTAXA = Format(Rs5("UNTAXAMT").Value, "###,###,##0.0")
                    Else
                        NTAXA = 0
                        CTAXA = ""
                    End If
                    If Not IsDBNull(Rs5("UNPCNT").Value) Then
                        If Rs5("UNPCNT").Value > 9999 Then
                            CTXPT = Format(Rs5("UNPCNT").Value, "#####0")
                        ElseIf Rs5("UNPCNT").Value < 10000 And Rs5("UNPCNT").Value > 999 Then
                            CTXPT = Format(Rs5("UNPCNT").Value, "###0.0")
                        Else
                            CTXPT = Format(Rs5("UNPCNT").Value, "##0.00")
                        End If
                    Else
                        CTXPT = ""
                    End If

                    If Not IsDBNull(Rs5("UNNETAMT").Value) Then
                        NUNETA = Rs5("UNNETAMT").Value
                    Else
                        NUNETA = 0
                    End If
                    If Not IsDBNull(Rs5("UNINVAMT").Value) Then
                        NTINVA = Rs5("UNINVAMT").Value
                    Else
                        NTINVA = 0
                    End If
                    If Not IsDBNull(Rs5("ADVREST").Value) Then
                        NAVRS = Rs5("ADVREST").Value
                        CAVRS = Format(Rs5("ADVREST").Value, "###,###,##0.0")
                    Else
                        NAVRS = 0
                        CAVRS = ""
                    End If
                    If Not IsDBNull(Rs5("INARMK").Value) Then
                        MINRA = Rs5("INARMK").Value
                    Else
                        MINRA = ""
                    End If
                    If Not IsDBNull(Rs5("INBRMK").Value) Then
                        MINRB = Rs5("INBRMK").Value
                    Else
                        MINRB = ""
                    End If
                    If Not IsDBNull(Rs5("OTINA").Value) Then
                        MINAA = Rs5("OTINA").Value
                        CINAA = Format(Rs5("OTINA").Value, "###,###,##0.0")
                    Else
                        MINAA = 0
                        CINAA = ""
                    End If
                    If Not IsDBNull(Rs5("OTINB").Value) Then
                        MINAB = Rs5("OTINB").Value
                        CINAB = Format(Rs5("OTINB").Value, "###,###,##0.0")
                    Else
                        MINAB = 0
                        CINAB = ""
                    End If
                    If Not IsDBNull(Rs5("OUTARMK").Value) Then
                        MOURA = Rs5("OUTARMK").Value
                    Else
                        MOURA = ""
                    End If
                    If Not IsDBNull(Rs5("OUTBRMK").Value) Then
                        MOURB = Rs5("OUTBRMK").Value
                    Else
                        MOURB = ""
                    End If
                    If Not IsDBNull(Rs5("OTOUTA").Value) Then
                        MOUAA = Rs5("OTOUTA").Value
                        COUAA = Format(Rs5("OTOUTA").Value, "###,###,##0.0")
                    Else
                        MOUAA = 0
                        COUAA = ""
                    End If
                    If Not IsDBNull(Rs5("OTOUTB").Value) Then
                        MOUAB = Rs5("OTOUTB").Value
                        COUAB = Format(Rs5("OTOUTB").Value, "###,###,##0.0")
                    Else
                        MOUAB = 0
                        COUAB = ""
                    End If
                    If Not IsDBNull(Rs5("PPAIDAMT").Value) Then
                        NPPAYA = Rs5("PPAIDAMT").Value
                        CPPAYA = Format(Rs5("PPAIDAMT").Value, "###,###,##0.0")
                    Else
                        NPPAYA = 0
                        CPPAYA = ""
                    End If
                    If Not IsDBNull(Rs5("NOPAYAMT").Value) Then
                        NTNOPAY = Rs5("NOPAYAMT").Value
                        CTNOPAY = Format(Rs5("NOPAYAMT").Value, "###,###,##0.0")
                    Else
                        NTNOPAY = 0
                        CTNOPAY = ""
                    End If
                    NBEPAY = Format(CDbl(Format(NTSHA * (1 - (MDCNT / 100)), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
                    If NBEPAY < 0 Then NBEPAY = 0
                    CBEPAY = Format(NBEPAY, "###,###,##0.0")
                    MUNIB = Rs5("UNINVNBR").Value
                    CDCNT = Format(MDCNT, "#0.00")
                    MFT = "N"
                    ' Same seek and detail loop as the last-group branch. The non-matching case
                    ' below handles the move to the next Rs5 group itself.
                    Rs4.Requery()
                    Rs4.Index = "FCTYPINO"
                    Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI}, SeekEnum.adSeekFirstEQ)
                    If Not Rs4.EOF Then
                        While Not Rs4.EOF
                            If Rs4("PINO").Value = PKPI And Rs4("FCTY").Value = ExpTableStru.MFA Then
                                RCT = 0
                                MFT = "N"
                                If Rect = 1 Then
                                    ClmTle()
                                    Rect = Rect + 1
                                End If
                                If PAGEREST >= LINH * 2 Then
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                        FldKind()
                                        MoreRec = MoreRec + 1
                                    End If
                                Else
                                    If PAGEREST > 1 Then
                                        ExcelUnderLineC()
                                    End If
                                    PAGEREST = PAGEHIGH
                                    Pag = Pag + 1
                                    Rect = 1
                                    ClmTle()
                                    Rect = Rect + 1
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                        FldKind()
                                        MoreRec = MoreRec + 1
                                    End If
                                    Rect = Rect + 1
                                End If
                                NISAM = Format(Rs4("CST").Value * Rs4("PSHQTY").Value, "#######0.0")
                                ISAMT = Format(NISAM, "###,###,##0.0")
                                SAMT = SAMT + NISAM
                                CSAMT = Format(SAMT, "###,###,##0.0")
                                NSDNTAM = Format((SAMT * MDCNT) / 100, "###,###,##0.0")
                                CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                                NSNETAM = SAMT - NSDNTAM
                                CSNETAM = Format(NSNETAM, "###,###,##0.0")
                                Rs4.MoveNext()
                                If Rs4.EOF Then
                                    If PAGEREST >= LINH * 4 Then
                                        Rect = Rect + 1
                                        ExcelUnderLineA()
                                        MTIT = "2"
                                        FldKind()
                                    Else
                                        ExcelUnderLineB()
                                        PAGEREST = PAGEHIGH
                                        Pag = Pag + 1
                                        Rect = 1
                                        ClmTle()
                                        Rect = Rect + 1
                                        Rect = Rect + 1
                                        ExcelUnderLineA()
                                        MTIT = "2"
                                        FldKind()
                                    End If
                                    TAMT = TAMT + SAMT
                                    TTINVA = TTINVA + NTINVA
                                    TTNETA = TTNETA + NUNETA
                                    MTTAXA = MTTAXA + NTAXA
                                    TBEPAY = TBEPAY + NBEPAY
                                    CTAMT = Format(TAMT, "###,###,##0.0")
                                    TINAMT = TINAMT + MINAA + MINAB
                                    TOUAMT = TOUAMT + MOUAA + MOUAB
                                    MINAA = 0
                                    MINAB = 0
                                    MOUAA = 0
                                    MOUAB = 0
                                    SAMT = 0
                                    Rs4.MoveLast()
                                    Rs4.MoveNext()
                                End If
                            Else
                                RCT = 1
                                MFT = "N"
                                If PAGEREST >= LINH * 5 Then
                                    If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                    Rect = Rect + 1
                                    ExcelUnderLineA()
                                    MTIT = "2"
                                    FldKind()
                                Else
                                    ExcelUnderLineB()
                                    PAGEREST = PAGEHIGH
                                    Pag = Pag + 1
                                    Rect = 1
                                    ClmTle()
                                    Rect = Rect + 1
                                    If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                    ExcelUnderLineA()
                                    MTIT = "2"
                                    FldKind()
                                End If
                                ' When the next Rs4 row still carries this factory code, only this
                                ' group's figures are rolled into the running factory totals, and
                                ' no factory total is written yet. OFA and OPKPI record the group
                                ' just finished. MFT is cleared so the MFT test after the loop
                                ' does not advance Rs5 a second time.
                                If Trim(Rs4("FCTY").Value) = ExpTableStru.MFA Then
                                    TAMT = TAMT + SAMT
                                    TTINVA = TTINVA + NTINVA
                                    TTNETA = TTNETA + NUNETA
                                    MTTAXA = MTTAXA + NTAXA
                                    TBEPAY = TBEPAY + NBEPAY
                                    CTAMT = Format(TAMT, "###,###,##0.0")
                                    TINAMT = TINAMT + MINAA + MINAB
                                    TOUAMT = TOUAMT + MOUAA + MOUAB
                                    MINAA = 0
                                    MINAB = 0
                                    MOUAA = 0
                                    MOUAB = 0
                                    SAMT = 0
                                    OFA = Rs5("CODE").Value
                                    OPKPI = Rs5("PINUMBER").Value
                                    MFT = ""
                                    Rs5.MoveNext()
                                    Rs4.MoveLast()
                                    Rs4.MoveNext()
                                Else
                                    ' The next Rs4 row belongs to another factory. The factory
                                    ' totals are rolled up, formatted, and written with MTIT "3"
                                    ' (on a new page when less than two LINH remains), then every
                                    ' total is reset before Rs5 moves on.
                                    TAMT = TAMT + SAMT
                                    TTINVA = TTINVA + NTINVA
                                    TTNETA = TTNETA + NUNETA
                                    MTTAXA = MTTAXA + NTAXA
                                    TBEPAY = TBEPAY + NBEPAY
                                    CTAMT = Format(TAMT, "###,###,##0.0")
                                    TINAMT = TINAMT + MINAA + MINAB
                                    TOUAMT = TOUAMT + MOUAA + MOUAB
                                    CTINVA = Format(TTINVA, "###,###,##0.0")
                                    CTNETA = Format(TTNETA, "###,###,##0.0")
                                    CTXAMT = Format(MTTAXA, "###,###,##0.0")
                                    CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                                    CINAMT = Format(TINAMT, "###,###,##0.0")
                                    COUAMT = Format(TOUAMT, "###,###,##0.0")
                                    ExcelUnderLineA()
                                    If PAGEREST >= LINH * 2 Then
                                        MTIT = "3"
                                        FldKind()
                                    Else
                                        ExcelUnderLineB()
                                        PAGEREST = PAGEHIGH
                                        Pag = Pag + 1
                                        Rect = 1
                                        ClmTle()
                                        Rect = Rect + 1
                                        MTIT = "3"
                                        FldKind()
                                    End If
                                    MINAB = 0
                                    MOUAA = 0
                                    MOUAB = 0
                                    SAMT = 0
                                    TAMT = 0
                                    TTINVA = 0
                                    TTNETA = 0
                                    MTTAXA = 0
                                    TBEPAY = 0
                                    TINAMT = 0
                                    TOUAMT = 0
                                    OFA = Rs5("CODE").Value
                                    OPKPI = Rs5("PINUMBER").Value
                                    MFT = ""
                                    ' Rs5 moves to the next group here, and Rs4 is pushed to EOF
                                    ' to leave the inner loop.
                                    Rs5.MoveNext()
                                    Rs4.MoveLast()
                                    Rs4.MoveNext()
                                End If
                            End If
                        End While
                    End If
                    ' MFT is still "N" when the group ended at Rs4 EOF or had no Rs4 rows; Rs5
                    ' then advances here. The non-matching paths clear MFT because they have
                    ' already advanced Rs5.
                    If MFT = "N" Then Rs5.MoveNext()
                End If
            End While
            ' ***********顯示總金額部分*******************
            RowTrn = RowTrn + 2
            ' The grand-total line sits two rows below RowTrn. It is merged across A to L, bold,
            ' in FONTSZ from the measuring loop, with row height LINH. AllNetAmt, AllTaxAmt and
            ' AllTtlAmt are used as they stand; this method does not set them.
            Range1 = "A" & RowTrn
            Range2 = "L" & RowTrn

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1, Range2).HorizontalAlignment = 3
            oXL.Range(Range1, Range2).Font.Name = "標楷體"
            oXL.Range(Range1, Range2).Font.Size = FONTSZ
            oXL.Range(Range1, Range2).Font.Bold = True
            oXL.Range(Range1, Range2).VerticalAlignment = 3
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1, Range2).RowHeight = LINH
            oXL.Range(Range1, Range2).Value = "出貨總金額: " & AllNetAmt & " +  總應稅: " & AllTaxAmt & " =  總應付 : " & AllTtlAmt
            ' Sets A4 paper with page margins given in points, and turns on the display of Excel's
            ' page-break lines on the sheet.
            oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 28
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
            ' Same file-name and extension rules as the RT layout; an existing file of that name
            ' is deleted before SaveAs.
            If CDbl(ExcelVer) > 10 Then
                If para = "CMB" Then
                    If Dir(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLSX")) <> "" Then Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLSX")
                    oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLSX", , , , , , , , , )
                Else
                    If Dir(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLSX")) <> "" Then Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLSX")
                    oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLSX", , , , , , , , , )
                End If

            Else
                If para = "CMB" Then
                    If Dir(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLS")) <> "" Then Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLS")
                    oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLS", , , , , , , , , )
                Else
                    If Dir(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLS")) <> "" Then Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLS")
                    oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLS", , , , , , , , , )
                End If
            End If
            ' Same shutdown order as the RT layout: the workbook and Excel go first, then each
            ' recordset and connection is closed and its RsOp flag set to "N".
            oBook.Close(, , )
            oXL.Quit()
            oXL = Nothing
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            ' The message names the same file that was saved, chosen by the same ExcelVer and para
            ' tests.
            If CDbl(ExcelVer) > 10 Then
                If para <> "CMB" Then
                    MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLSX ,  請點此一下或按 ENTER 鍵 ! ")
                Else
                    MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLSX ,  請點此一下或按 ENTER 鍵 ! ")
                End If
            Else
                If para <> "CMB" Then
                    MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & ExpTableStru.PKTRN & ".XLS ,  請點此一下或按 ENTER 鍵 ! ")
                Else
                    MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & ExpTableStru.PKTRN & "CMB.XLS ,  請點此一下或按 ENTER 鍵 ! ")
                End If
            End If
            ' This form closes and EXPALL is shown, which ends the export from this form's side.
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
#End Region
End Class
