' Exports accounting data from two ADO recordsets into an Excel workbook driven through the Excel
' interop library, saves it under C:\EXCEL-ACNT, and then returns to the EXPALL form. AmtPrt first
' measures every value that will appear in each of twelve columns. It turns the widest width, plus
' an even share of the spare width, into Excel column widths, and only then creates the workbook.
' Output between measuring and saving goes through FldKind, FldKindtoEXCELALL, ClmTle and the
' ExcelUnderLine routines, which take their input from shared fields set here. MTIT is set before
' each call to choose the case to handle, and Rect, Pag, PAGEREST and RowTrn carry page and row
' state between calls. The three recordsets and their connections are closed once the file is
' saved.
Imports adodb
Imports System.Drawing.Color
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports ecClass.ecLogFile
Imports ecClass.fmStartChk
Imports ecClass.PrinterObj
Imports PELNEREX.zknMod
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProductModule
Imports PELNEREX.clsPubSub
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds and saves one of two workbooks. When CaseType is "RT" and DORS is "4" it writes a
    ''' summary with one row per header; otherwise it writes a detailed sheet with item groups,
    ''' subtotals and factory totals. Both paths size columns the same way, pick .XLSX or .XLS from
    ''' the Excel version, and name the file from PPINO, PKTRN and whether Para is "CMB".
    ''' </summary>
    Public Sub AmtPrt()
        ControlHide()
        ' Dir$ returns nothing for a missing folder, so the export folder is created on first use;
        ' every later SaveAs writes into it.
        If Dir$(Trim("C:\EXCEL-ACNT"), FileAttribute.Directory) = "" Then
            MkDir("C:\EXCEL-ACNT")
        End If
        ' This is the starting font size for measuring. The detailed path lowers it one point at a
        ' time until the columns fit, and the final value is also used for the footer row.
        FONTSZ = 11
        ' DifLen starts at 0 so that the detailed path's fitting loop, which runs while DifLen is
        ' below 16, makes at least one pass.
        DifLen = 0


        ' Summary layout: only the header recordset Rs5 is walked, one row per record, and the
        ' column widths are fitted in a single pass at the starting font size.
        If CaseType = "RT" And DORS = "4" Then
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' Each FldLenN holds the widest width measured so far for column N (1 = A through 12 =
            ' L). They must start at 0 because the tests below only ever raise them.
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0
            FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0
            FldLen11 = 0 : FldLen12 = 0
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
            TAMT = 0 : PIRECNO = 1
            ' When Rs5 has no records (BOF and EOF both true), nothing is measured, created or
            ' saved, and the method returns with the form still open; the whole summary export
            ' lives in the Else part.
            If Rs5.EOF = True And Rs5.BOF = True Then
            Else
                ' Requery and setting Index before walking give rows in CODEPINO order, the same
                ' order used when the rows are written below.
                Rs5.Requery()
                Rs5.Index = "CODEPINO"
                Rs5.MoveFirst()
                Do While Not Rs5.EOF
                    ' Each value is measured with g at the current font and multiplied by 15. The
                    ' number is put into a Text6 box and read back with CDbl, and FldLenN keeps
                    ' the largest. Fixed labels give the same width on every row, so columns A, B,
                    ' C, F, H and K are sized by their label alone.
                    Text6(1).Text = g.MeasureString("月/日", XFont).Width * 15
                    If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                    Text6(2).Text = g.MeasureString("傳票", XFont).Width * 15
                    If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                    Text6(3).Text = g.MeasureString("付款日", XFont).Width * 15
                    If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)

                    ' Data columns are sized from raw field values, not from the formatted amounts
                    ' written later. D takes the widest PINUMBER, E the widest CODE with a label
                    ' appended, G UNNETAMT, I UNTAXAMT and J UNINVAMT.
                    Text6(4).Text = g.MeasureString(Rs5.Fields("PINUMBER").Value, XFont).Width * 15
                    If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                    Text6(5).Text = g.MeasureString(Rs5.Fields("CODE").Value & "工廠代", XFont).Width * 15
                    If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                    Text6(6).Text = g.MeasureString("出庫存", XFont).Width * 15
                    If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                    Text6(7).Text = g.MeasureString(Rs5.Fields("UNNETAMT").Value, XFont).Width * 15
                    If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                    Text6(8).Text = g.MeasureString("入庫存", XFont).Width * 15
                    If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                    Text6(9).Text = g.MeasureString(Rs5.Fields("UNTAXAMT").Value, XFont).Width * 15
                    If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)
                    Text6(10).Text = g.MeasureString(Rs5.Fields("UNINVAMT").Value, XFont).Width * 15
                    If CDbl(Text6(10).Text) > FldLen10 Then FldLen10 = CDbl(Text6(10).Text)
                    Text6(11).Text = g.MeasureString(" 發票 ", XFont).Width * 15
                    If CDbl(Text6(11).Text) > FldLen11 Then FldLen11 = CDbl(Text6(11).Text)

                    ' Column L has nothing to measure in this layout, so FldLen12 stays 0 and its
                    ' width comes only from the shared spare.
                    FldLen12 = 0 : MTIT = "1"
                    Rs5.MoveNext()
                Loop
                ' The total measured width of the twelve columns is on the same scale as 10773,
                ' the fixed width budget used in both layouts.
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
                ' The spare is 10773 minus the total minus 20. With 16 or more it is split evenly
                ' over 12 columns: a total of 9000 leaves 1753, and Int(1753 / 12) = 146 is added
                ' to every column.
                DifLen = 10773 - TtlWidth - 20
                If DifLen >= 16 Then
                    EaMLen = VB.Int(DifLen / 12)
                Else
                    FONTSZ = FONTSZ - 1
                End If
                ' Each width plus its share is turned into an Excel column width by dividing by
                ' 129.17118. For example, FldLen1 = 1200 with EaMLen = 146 gives column A 1346 /
                ' 129.17118 ≈ 10.42. Columns J and L get 10% added to their measured width before
                ' the share.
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
                ' LINH is the height of one output line, and PAGEREST is compared against
                ' multiples of it to decide page breaks. PAGEHIGH is the page height budget, which
                ' is smaller when Version is "CN".
                LINH = 16.5
                If Version = "CN" Then
                    PAGEHIGH = 734.855
                Else
                    PAGEHIGH = 805
                End If
                ' PAGEREST starts as a full page and RowTrn at 0 before anything is written.
                PAGEREST = PAGEHIGH : RowTrn = 0
                ' A separate Excel instance is started for this export and ended with Quit after
                ' saving. ExcelVer keeps its version number for choosing the file extension and
                ' for the closing message.
                oXL = New Microsoft.Office.Interop.Excel.Application
                ExcelVer = oXL.Version
                oBook = oXL.Workbooks.Add
                oSheet = oBook.Worksheets(1)
                ' Setting ColumnWidth on a row-1 cell sizes the whole column, so the twelve widths
                ' are applied to A through L.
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
                ' Running totals and page state start clean before the write loop. Rect = 1 and
                ' Pag = 1 stand for the first line of the first page.
                Rect = 1 : Pag = 1 : SAMT = 0 : TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0
                TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0
                MFT = " " : EXT = " "
                ' Rs5 is requeried and walked again. The last record's CODE and PINUMBER are kept
                ' in LASTMFA and LASTPINO, and the first record's in OFA and OPKPI; a ZZZZZZZZ
                ' code is stored as an empty OFA.
                Rs5.Requery()
                Rs5.Index = "CODEPINO"
                Rs5.MoveLast()
                LASTMFA = Rs5.Fields("CODE").Value
                LASTPINO = Rs5.Fields("PINUMBER").Value
                Rs5.MoveFirst()
                OFA = Rs5.Fields("CODE").Value
                If OFA = "ZZZZZZZZ" Then
                    OFA = ""
                End If
                OPKPI = Rs5.Fields("PINUMBER").Value
                ' Each Rs5 record gets one summary row, written with MTIT "1" through
                ' FldKindtoEXCELALL. Then UNINVAMT, UNNETAMT and UNTAXAMT are added to the running
                ' totals. TAMT, TTINVA and TBEPAY all sum UNINVAMT here, while TINAMT and TOUAMT
                ' stay 0.
                Do While Not Rs5.EOF

                    MTIT = "1"
                    FldKindtoEXCELALL()

                    'rt 部分

                    TAMT = TAMT + Rs5.Fields("UNINVAMT").Value
                    TTINVA = TTINVA + Rs5.Fields("UNINVAMT").Value
                    TTNETA = TTNETA + Rs5.Fields("UNNETAMT").Value
                    MTTAXA = MTTAXA + Rs5.Fields("UNTAXAMT").Value
                    TBEPAY = TBEPAY + Rs5.Fields("UNINVAMT").Value

                    ' After every record the totals are formatted with no decimals and thousands
                    ' separators, so the strings match the totals so far; for example, 1234567.6
                    ' becomes "1,234,568".
                    CTAMT = Format(TAMT, "###,###,##0")
                    CTINVA = Format(TTINVA, "###,###,##0")
                    CTNETA = Format(TTNETA, "###,###,##0")
                    CTXAMT = Format(MTTAXA, "###,###,##0")
                    CTBEPAY = Format(TBEPAY, "###,###,##0")
                    CINAMT = Format(TINAMT, "###,###,##0")
                    COUAMT = Format(TOUAMT, "###,###,##0")


                    ' Rs5 was found to have records above, so this only advances, and reaching EOF
                    ' ends the loop.
                    If Rs5.EOF = True And Rs5.BOF = True Then
                    Else
                        Rs5.MoveNext()
                    End If
                Loop

                ' After the loop EOF is true, so MTIT "3" asks FldKindtoEXCELALL for the closing
                ' totals row, which uses the strings formatted on the last pass.
                If Rs5.EOF = True Then
                    MTIT = "3"
                    FldKindtoEXCELALL()
                End If

                ' A version number above 10 saves as .XLSX, otherwise as .XLS, and Para "CMB"
                ' inserts CMB into the name. A file of that name is deleted first so that SaveAs
                ' never meets an existing file. For example, PPINO " A12 " and PKTRN "X" give
                ' C:\EXCEL-ACNT\A12-XFCTY.XLSX.
                If ExcelVer > 10 Then
                    If Para = "CMB" Then
                        If Dir$(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBFCTY.XLSX"), FileAttribute.Normal) <> "" Then
                            Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBFCTY.XLSX")
                        End If
                        oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBFCTY.XLSX")
                    Else
                        If Dir$(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "FCTY.XLSX"), FileAttribute.Normal) <> "" Then
                            Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "FCTY.XLSX")
                        End If
                        oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "FCTY.XLSX")
                    End If
                Else
                    If Para = "CMB" Then
                        If Dir$(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBFCTY.XLS"), FileAttribute.Normal) <> "" Then
                            Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBFCTY.XLS")
                        End If
                        oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBFCTY.XLS")
                    Else
                        If Dir$(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "FCTY.XLS"), FileAttribute.Normal) <> "" Then
                            Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "FCTY.XLS")
                        End If
                        oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "FCTY.XLS")
                    End If
                End If
                ' The workbook is closed and the Excel instance ended before the recordsets are
                ' closed and the message is shown.
                oBook.Close()
                oXL.Quit()
                oXL = Nothing
                '--------RT--------
                Rs5.Close() : Conn5.close() : RsOp5 = "N"
                ' All three recordsets and their connections are closed here, each with its RsOp
                ' flag set to "N". Any later use of Rs1, Rs4 or Rs5 needs them opened again.
                Rs4.Close() : Conn4.close() : RsOp4 = "N" 'rt 部分
                Rs1.Close() : Conn1.close() : RsOp1 = "N"
                '--------RT--------
                If ExcelVer > 10 Then
                    ' The message repeats the file name chosen above, so its extension and CMB
                    ' part follow the same two tests.
                    If Para <> "CMB" Then
                        MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & PKTRN & "FCTY.XLSX ,  請點此一下或按 ENTER 鍵 ! ", MsgBoxStyle.OkOnly)
                    Else
                        MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & PKTRN & "CMBFCTY.XLSX ,  請點此一下或按 ENTER 鍵 ! ", MsgBoxStyle.OkOnly)
                    End If
                Else
                    If Para <> "CMB" Then
                        MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & PKTRN & "FCTY.XLS ,  請點此一下或按 ENTER 鍵 ! ", MsgBoxStyle.OkOnly)
                    Else
                        MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & PKTRN & "CMBFCTY.XLS ,  請點此一下或按 ENTER 鍵 ! ", MsgBoxStyle.OkOnly)
                    End If
                End If
                ' Closing this form and showing EXPALL hands control back once the file is saved.
                Me.Close()
                EXPALL.Show()
            End If
        Else
            ' Detailed layout. Every item row is measured, and if the columns leave less than 16
            ' spare the font drops one point and everything is measured again. If they never fit,
            ' FONTSZ reaches 0 and the Font constructor throws.
            DifLen = 0
            Do While DifLen < 16
                ' Each pass builds a new font at the current FONTSZ, resets the widths and SAMT,
                ' and rewinds Rs4. Every pass therefore measures the whole item set at one size.
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0
                FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0
                FldLen11 = 0 : FldLen12 = 0
                FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
                TAMT = 0 : SAMT = 0 : PIRECNO = 1
                Rs4.MoveFirst()
                Do While Not Rs4.EOF
                    ' Column A takes the factory code's width plus the label's width, measured on
                    ' its own, so it is as wide as the widest code plus that label.
                    Text6(1).Text = g.MeasureString(Rs4.Fields("FCTY").Value, XFont).Width * 15 + g.MeasureString("工廠代", XFont).Width * 15
                    If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                    ' Columns B and C take the widest PINO and SRCN.
                    Text6(2).Text = g.MeasureString(Rs4.Fields("PINO").Value, XFont).Width * 15
                    If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                    Text6(3).Text = g.MeasureString(Rs4.Fields("SRCN").Value, XFont).Width * 15
                    If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                    ' The number measured for column D depends on Text5(6): "2" uses OURNBR, "3"
                    ' PINBR, "4" FCTYNBR, and any other value NBR. Column D is sized for whichever
                    ' field is selected.
                    If Trim(Text5(6).Text) = "2" Then
                        Text6(4).Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    Else
                        If Trim(Text5(6).Text) = "3" Then
                            Text6(4).Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                        Else
                            If Trim(Text5(6).Text) = "4" Then
                                Text6(4).Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                            Else
                                Text6(4).Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                            End If
                        End If
                    End If

                    If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                    Text6(5).Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15
                    If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                    Text6(6).Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                    If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                    Text6(7).Text = g.MeasureString("NT$", XFont).Width * 15
                    If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                    ' The unit cost is measured as formatted to three decimals. MQUP keeps that
                    ' rounded value so the amount below uses the same figure; for example, a CST
                    ' of 12.3456 gives 12.346.
                    Text6(8).Text = g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15
                    MQUP = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000"))
                    If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                    Text6(9).Text = g.MeasureString("NT$", XFont).Width * 15
                    If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)

                    ' Column J is sized from quantity times the rounded cost, shown with one
                    ' decimal; for example, 100 × 12.346 shows as "1,234.6".
                    Text6(10).Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "#,###,##0.0"), XFont).Width * 15
                    If CDbl(Text6(10).Text) > FldLen10 Then FldLen10 = CDbl(Text6(10).Text)
                    Text6(11).Text = g.MeasureString("NT$", XFont).Width * 15
                    If CDbl(Text6(11).Text) > FldLen11 Then FldLen11 = CDbl(Text6(11).Text)

                    ' SAMT is cleared at the start of each font pass, and again before any rows
                    ' are written.
                    SAMT = SAMT + MQUP * Rs4.Fields("PSHQTY").Value


                    ' Column L is sized from the running total after each item. Its width comes
                    ' from the largest running total, which for non-negative amounts is the last
                    ' one.
                    Text6(12).Text = g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15
                    If CDbl(Text6(12).Text) > FldLen12 Then FldLen12 = CDbl(Text6(12).Text)
                    Rs4.MoveNext()
                Loop
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
                ' A spare of 16 or more ends the loop with EaMLen taken from this pass.
                DifLen = 10773 - TtlWidth - 20
                If DifLen >= 16 Then
                    EaMLen = VB.Int(DifLen / 12)
                Else
                    ' Lowering FONTSZ makes the next pass measure every item again at the smaller
                    ' font. For example, a total of 10800 leaves a spare of 10773 − 10800 − 20 =
                    ' −47, so 11 point drops to 10.
                    FONTSZ = FONTSZ - 1
                End If
            Loop

            ' This is the same conversion as in the summary layout, using the EaMLen from the pass
            ' that fitted.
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

            ' The detailed layout uses a smaller line height than the summary, so more lines fit
            ' in the same PAGEHIGH.
            LINH = 15.2851!
            If Version = "CN" Then
                PAGEHIGH = 734.855
            Else
                PAGEHIGH = 805
            End If
            PAGEREST = PAGEHIGH : RowTrn = 0
            oXL = New Microsoft.Office.Interop.Excel.Application
            ExcelVer = oXL.Version
            oBook = oXL.Workbooks.Add
            oSheet = oBook.Worksheets(1)
            ' As in the summary layout, each width is set on row 1 and applies to the whole
            ' column.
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

            ' Running totals and page state are cleared before writing, so the amounts gathered
            ' while measuring do not carry into the output.
            Rect = 1 : Pag = 1 : SAMT = 0 : TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0
            TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0
            MFT = " " : EXT = " "
            ' The last header's CODE and PINUMBER are saved to spot the final record, and OFA and
            ' OPKPI start from the first one. This path has no empty check: Rs5 must hold at least
            ' one row for MoveLast and the field reads to succeed.
            Rs5.Requery()
            Rs5.Index = "CODEPINO"
            Rs5.MoveLast()
            LASTMFA = Rs5.Fields("CODE").Value
            LASTPINO = Rs5.Fields("PINUMBER").Value
            Rs5.MoveFirst()
            OFA = Rs5.Fields("CODE").Value
            If OFA = "ZZZZZZZZ" Then
                OFA = ""
            End If
            OPKPI = Rs5.Fields("PINUMBER").Value
            ' Each pass handles one Rs5 header. The final header, matching LASTPINO and LASTMFA,
            ' takes the first branch, which writes the closing total and moves Rs5 to EOF. Any
            ' other header takes the second branch, which writes a factory total only when the
            ' item after its group has a different factory.
            Do While Not Rs5.EOF
                ' The code ZZZZZZZZ marks a header with no factory. MFA becomes empty, while ACFA
                ' keeps the code for the caption and the name test below.
                ODACREC = Rs5.Bookmark() : MFA = Rs5.Fields("CODE").Value
                If Trim(MFA) = "ZZZZZZZZ" Then
                    MFA = "" : ACFA = "ZZZZZZZZ"
                Else
                    ACFA = MFA
                End If
                PKPI = Rs5.Fields("PINUMBER").Value : PKBT = Rs5.Fields("PKNO").Value : RCT = 0
                If Rs5.Fields("PINUMBER").Value = LASTPINO And Rs5.Fields("CODE").Value = LASTMFA Then
                    ' The caption shows which factory is being processed while the export runs.
                    Me.Text = "目前正在整理工廠 " & ACFA & " 的出貨明細 !!"
                    ' MSNM is the no-factory label for ZZZZZZZZ. Otherwise it is SNME followed by
                    ' the code, or the code alone when SNME is null or blank.
                    If ACFA = "ZZZZZZZZ" Then
                        MSNM = "無工廠"
                    Else
                        If Not (IsDBNull(Rs5.Fields("SNME").Value)) AndAlso Trim(Rs5.Fields("SNME").Value) <> "" Then
                            MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                        Else
                            MSNM = Rs5.Fields("CODE").Value
                        End If
                    End If

                    ' Every per-header value is cleared before the fields are read, so nothing
                    ' from the previous header carries into the final one.
                    MDCNT = 0 : NTSHA = 0 : NTAXA = 0 : CTAXA = "" : NBEPAY = 0 : NTNOPAY = 0
                    NUNETA = 0 : CTXPT = "" : NUNETA = 0 : NTINVA = 0 : CPPAYA = "" : NPPAYA = 0
                    NAVRS = 0 : CAVRS = "" : MINRA = "" : MINRB = "" : MINAA = 0 : MINAB = 0
                    CINAA = "" : CINAB = "" : MOURA = "" : MOURB = "" : MOUAA = 0 : MOUAB = 0
                    COUAA = "" : COUAB = "" : CDCNT = "" : CTNOPAY = ""


                    ' Each numeric field below falls back to 0, and each formatted string to an
                    ' empty string, when the column is null. The amount-due arithmetic therefore
                    ' never meets DBNull.
                    If Not IsDBNull(Rs5.Fields("DSCNT").Value) Then
                        MDCNT = Rs5.Fields("DSCNT").Value
                    Else
                        MDCNT = 0
                    End If

                    If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                        NTSHA = Rs5.Fields("PSHAMT").Value
                    Else
                        NTSHA = 0
                    End If

                    If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
                        NTAXA = Rs5.Fields("UNTAXAMT").Value
                        CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                    Else
                        NTAXA = 0 : CTAXA = ""
                    End If

                    ' UNPCNT is formatted by size: 12345 gives "12345", 1234.56 gives "1234.6",
                    ' and 12.346 gives "12.35".
                    If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                        If Rs5.Fields("UNPCNT").Value > 9999 Then
                            CTXPT = Format(Rs5.Fields("UNPCNT").Value, "#####0")
                        Else
                            If Rs5.Fields("UNPCNT").Value < 10000 And Rs5.Fields("UNPCNT").Value > 999 Then
                                CTXPT = Format(Rs5.Fields("UNPCNT").Value, "###0.0")
                            Else
                                CTXPT = Format(Rs5.Fields("UNPCNT").Value, "##0.00")
                            End If
                        End If
                    Else
                        CTXPT = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                        NUNETA = Rs5.Fields("UNNETAMT").Value
                    Else
                        NUNETA = 0
                    End If

                    If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
                        NTINVA = Rs5.Fields("UNINVAMT").Value
                    Else
                        NTINVA = 0
                    End If

                    If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
                        NTINVA = Rs5.Fields("UNINVAMT").Value
                    Else
                        NTINVA = 0
                    End If

                    If Not IsDBNull(Rs5.Fields("ADVREST").Value) Then
                        NAVRS = Rs5.Fields("ADVREST").Value
                        CAVRS = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                    Else
                        NAVRS = 0 : CAVRS = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                        MINRA = Rs5.Fields("INARMK").Value
                    Else
                        MINRA = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                        MINRB = Rs5.Fields("INBRMK").Value
                    Else
                        MINRB = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                        MINAA = Rs5.Fields("OTINA").Value
                        CINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                    Else
                        MINAA = 0 : CINAA = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                        MINAB = Rs5.Fields("OTINB").Value
                        CINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                    Else
                        MINAB = 0 : CINAB = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                        MOURA = Rs5.Fields("OUTARMK").Value
                    Else
                        MOURA = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                        MOURB = Rs5.Fields("OUTBRMK").Value
                    Else
                        MOURB = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                        MOUAA = Rs5.Fields("OTOUTA").Value
                        COUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                    Else
                        MOUAA = 0 : COUAA = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                        MOUAB = Rs5.Fields("OTOUTB").Value
                        COUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                    Else
                        MOUAB = 0 : COUAB = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) Then
                        NPPAYA = Rs5.Fields("PPAIDAMT").Value
                        CPPAYA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                    Else
                        NPPAYA = 0 : CPPAYA = ""
                    End If
                    If Not IsDBNull(Rs5.Fields("NOPAYAMT").Value) Then
                        NTNOPAY = Rs5.Fields("NOPAYAMT").Value
                        CTNOPAY = Format(Rs5.Fields("NOPAYAMT").Value, "###,###,##0.0")
                    Else
                        NTNOPAY = 0 : CTNOPAY = ""
                    End If

                    ' The amount due is the shipped amount after discount, rounded to one decimal,
                    ' plus tax, minus both OTIN amounts, plus both OTOUT amounts, minus the
                    ' prepaid amount. For example, PSHAMT 10000 with DSCNT 5 gives 9500.0; adding
                    ' tax 475 and OTOUTA 50 and subtracting OTINA 100 and prepaid 1000 gives
                    ' 8925.0. A negative result is shown as 0.
                    NBEPAY = Format(Format(NTSHA * (1 - MDCNT / 100), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")

                    If NBEPAY < 0 Then
                        NBEPAY = 0
                    End If
                    CBEPAY = Format(NBEPAY, "###,###,##0.0")
                    MUNIB = Rs5.Fields("UNINVNBR").Value
                    ' MFT = "N" records that Rs5 has not yet been moved past this header. Branches
                    ' that call Rs5.MoveNext themselves clear it.
                    CDCNT = Format(MDCNT, "#0.00") : MFT = "N"
                    ' Items are found on the FCTYPINO index by ExpTableStru.MFA and PKPI. When
                    ' Seek finds no match, Rs4 is at EOF and this header gets no item lines or
                    ' subtotal.
                    Rs4.Requery()
                    Rs4.Index = "FCTYPINO"
                    Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI})
                    If Not (Rs4.EOF) Then
                        ' Items are read forward from the seek position, and each matching item
                        ' adds its amount to SAMT. The first non-matching item, or the end of Rs4,
                        ' closes the group with a subtotal and sends Rs4 to EOF to leave the loop.
                        Do While Not Rs4.EOF
                            If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then
                                RCT = 0 : MFT = "N"
                                ' Rect = 1 means nothing has been written on the current page yet,
                                ' so the column titles go first.
                                If Rect = 1 Then
                                    ClmTle()
                                    Rect = Rect + 1
                                End If
                                ' With room for two lines the item stays on this page. Otherwise
                                ' the page is closed (with ExcelUnderLineC if any height is left),
                                ' PAGEREST is reset to a full page, Pag is counted up, and the
                                ' titles are repeated. Only DORS "2" writes an MTIT "1" line,
                                ' counted in MoreRec.
                                If PAGEREST >= LINH * 2 Then
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1" : FldKind() : MoreRec = MoreRec + 1
                                    End If
                                Else
                                    If PAGEREST > 1 Then
                                        ExcelUnderLineC()
                                    End If
                                    PAGEREST = PAGEHIGH
                                    Pag = Pag + 1
                                    Rect = 1
                                    Call ClmTle()
                                    Rect = Rect + 1
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1" : FldKind() : MoreRec = MoreRec + 1
                                    End If
                                    Rect = Rect + 1
                                End If
                                ' For CaseType "RT" the line amount is the cost rounded to three
                                ' decimals times (PSHQTY + PSTKQ − STK); for example, 12.346 ×
                                ' (100 + 20 − 30) = 1111.14. Otherwise it is cost times PSHQTY
                                ' rounded to one decimal, so 12.3456 × 100 gives 1234.6.
                                If CaseType = "RT" Then
                                    NISAM = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * (Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value)
                                Else
                                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                                End If
                                ISAMT = Format(NISAM, "###,###,##0.0")
                                ' SAMT accumulates the header's item amounts. The discount is SAMT
                                ' × DSCNT / 100, rounded to one decimal, and the net is SAMT minus
                                ' the discount. For example, SAMT 1111.1 at 5% gives a discount of
                                ' 55.6 and a net of 1055.5.
                                SAMT = SAMT + NISAM
                                CSAMT = Format(SAMT, "###,###,##0.0")
                                NSDNTAM = Format((SAMT * MDCNT) / 100, "###,###,##0.0")
                                CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                                NSNETAM = SAMT - NSDNTAM
                                CSNETAM = Format(NSNETAM, "###,###,##0.0")

                                ' Advancing before the EOF test lets the code tell whether this
                                ' was the last item in Rs4.
                                Rs4.MoveNext()

                                ' With four lines of room, the subtotal (MTIT "2") follows
                                ' ExcelUnderLineA on this page. Otherwise ExcelUnderLineB closes
                                ' the page, and the subtotal opens the next one after the titles.
                                If Rs4.EOF = True Then
                                    If PAGEREST >= LINH * 4 Then
                                        Rect = Rect + 1 : ExcelUnderLineA()
                                        MTIT = "2" : FldKind()
                                    Else
                                        ExcelUnderLineB() : PAGEREST = PAGEHIGH : Pag = Pag + 1
                                        Rect = 1 : Call ClmTle()
                                        Rect = Rect + 1
                                        Rect = Rect + 1
                                        ExcelUnderLineA() : MTIT = "2"
                                        FldKind()
                                    End If
                                    ' The group's subtotal and header amounts are added to the
                                    ' running totals, and the per-header amounts are cleared so
                                    ' the next header starts from zero.
                                    TAMT = TAMT + SAMT
                                    TTINVA = TTINVA + NTINVA
                                    TTNETA = TTNETA + NUNETA
                                    MTTAXA = MTTAXA + NTAXA
                                    TBEPAY = TBEPAY + NBEPAY
                                    CTAMT = Format(TAMT, "###,###,##0.0")

                                    TINAMT = TINAMT + MINAA + MINAB
                                    TOUAMT = TOUAMT + MOUAA + MOUAB

                                    MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0 : SAMT = 0
                                    ' MoveLast followed by MoveNext leaves Rs4 at EOF, which ends
                                    ' the item loop.
                                    Rs4.MoveLast()
                                    Rs4.MoveNext()
                                End If
                            Else
                                ' The next item belongs to another PI or factory, so this header's
                                ' group ends. The subtotal needs five lines of room, or a new page
                                ' is started first.
                                RCT = 1
                                MFT = "N"
                                If PAGEREST >= LINH * 5 Then
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                    Else
                                        MTIT = "1-0"
                                    End If

                                    Rect = Rect + 1
                                    ExcelUnderLineA()
                                    MTIT = "2"
                                    FldKind()
                                Else
                                    ExcelUnderLineB()
                                    PAGEREST = PAGEHIGH
                                    Pag = Pag + 1
                                    Rect = 1
                                    Call ClmTle()
                                    Rect = Rect + 1

                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                    Else
                                        MTIT = "1-0"
                                    End If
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
                                MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0 : SAMT = 0
                                Rs4.MoveLast()
                                Rs4.MoveNext()
                            End If

                        Loop
                    End If
                    ' Totals are formatted once the final header's items are done. MTIT "3" then
                    ' writes the total row, on a new page if fewer than two lines remain.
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
                        Call ClmTle()
                        Rect = Rect + 1
                        MTIT = "3"
                        FldKind()
                    End If
                    ' Totals are cleared, and Rs5 is sent to EOF, which ends the outer loop
                    ' because this was the last header.
                    TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0
                    TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0
                    Rs5.MoveLast()
                    Rs5.MoveNext()
                Else
                    ' This branch reads the fields and computes the amount due the same way as the
                    ' final-header branch.
                    Me.Text = "目前正在整理工廠 " & ACFA & " 的出貨明細 !!"
                    If ACFA = "ZZZZZZZZ" Then
                        MSNM = "無工廠"
                    Else
                        If Not (IsDBNull(Rs5.Fields("SNME").Value)) AndAlso Trim(Rs5.Fields("SNME").Value) <> "" Then
                            MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                        Else
                            MSNM = Rs5.Fields("CODE").Value
                        End If
                    End If

                    If Not IsDBNull(Rs5.Fields("DSCNT").Value) Then
                        MDCNT = Rs5.Fields("DSCNT").Value
                    Else
                        MDCNT = 0
                    End If

                    If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                        NTSHA = Rs5.Fields("PSHAMT").Value
                    Else
                        NTSHA = 0
                    End If

                    If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
                        NTAXA = Rs5.Fields("UNTAXAMT").Value
                        CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                    Else
                        NTAXA = 0 : CTAXA = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                        If Rs5.Fields("UNPCNT").Value > 9999 Then
                            CTXPT = Format(Rs5.Fields("UNPCNT").Value, "#####0")
                        Else
                            If Rs5.Fields("UNPCNT").Value < 10000 And Rs5.Fields("UNPCNT").Value > 999 Then
                                CTXPT = Format(Rs5.Fields("UNPCNT").Value, "###0.0")
                            Else
                                CTXPT = Format(Rs5.Fields("UNPCNT").Value, "##0.00")
                            End If
                        End If
                    Else
                        CTXPT = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                        NUNETA = Rs5.Fields("UNNETAMT").Value
                    Else
                        NUNETA = 0
                    End If

                    If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
                        NTINVA = Rs5.Fields("UNINVAMT").Value
                    Else
                        NTINVA = 0
                    End If

                    If Not IsDBNull(Rs5.Fields("ADVREST").Value) Then
                        NAVRS = Rs5.Fields("ADVREST").Value
                        CAVRS = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                    Else
                        NAVRS = 0 : CAVRS = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                        MINRA = Rs5.Fields("INARMK").Value
                    Else
                        MINRA = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                        MINRB = Rs5.Fields("INBRMK").Value
                    Else
                        MINRB = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                        MINAA = Rs5.Fields("OTINA").Value
                        CINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                    Else
                        MINAA = 0 : CINAA = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                        MINAB = Rs5.Fields("OTINB").Value
                        CINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                    Else
                        MINAB = 0 : CINAB = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                        MOURA = Rs5.Fields("OUTARMK").Value
                    Else
                        MOURA = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                        MOURB = Rs5.Fields("OUTBRMK").Value
                    Else
                        MOURB = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                        MOUAA = Rs5.Fields("OTOUTA").Value
                        COUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                    Else
                        MOUAA = 0 : COUAA = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                        MOUAB = Rs5.Fields("OTOUTB").Value
                        COUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                    Else
                        MOUAB = 0 : COUAB = ""
                    End If

                    If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) Then
                        NPPAYA = Rs5.Fields("PPAIDAMT").Value
                        CPPAYA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                    Else
                        NPPAYA = 0 : CPPAYA = ""
                    End If
                    If Not IsDBNull(Rs5.Fields("NOPAYAMT").Value) Then
                        NTNOPAY = Rs5.Fields("NOPAYAMT").Value
                        CTNOPAY = Format(Rs5.Fields("NOPAYAMT").Value, "###,###,##0.0")
                    Else
                        NTNOPAY = 0 : CTNOPAY = ""
                    End If

                    NBEPAY = Format(Format(NTSHA * (1 - MDCNT / 100), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")

                    If NBEPAY < 0 Then
                        NBEPAY = 0
                    End If
                    CBEPAY = Format(NBEPAY, "###,###,##0.0")
                    MUNIB = Rs5.Fields("UNINVNBR").Value
                    CDCNT = Format(MDCNT, "#0.00") : MFT = "N"
                    ' The item lookup and grouping are the same; what differs is how the group
                    ' ends when the next item does not match.
                    Rs4.Requery()
                    Rs4.Index = "FCTYPINO"
                    Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI})
                    If Not (Rs4.EOF) Then
                        Do While Not Rs4.EOF
                            If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then
                                RCT = 0 : MFT = "N"
                                If Rect = 1 Then
                                    ClmTle()
                                    Rect = Rect + 1
                                End If
                                If PAGEREST >= LINH * 2 Then
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1" : FldKind() : MoreRec = MoreRec + 1
                                    End If
                                Else
                                    If PAGEREST > 1 Then
                                        ExcelUnderLineC()
                                    End If
                                    PAGEREST = PAGEHIGH
                                    Pag = Pag + 1
                                    Rect = 1
                                    Call ClmTle()
                                    Rect = Rect + 1
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1" : FldKind() : MoreRec = MoreRec + 1
                                    End If
                                    Rect = Rect + 1
                                End If
                                If CaseType = "RT" Then
                                    NISAM = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * (Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value)
                                Else
                                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                                End If
                                ISAMT = Format(NISAM, "###,###,##0.0")
                                SAMT = SAMT + NISAM
                                CSAMT = Format(SAMT, "###,###,##0.0")
                                NSDNTAM = Format((SAMT * MDCNT) / 100, "###,###,##0.0")
                                CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                                NSNETAM = SAMT - NSDNTAM
                                CSNETAM = Format(NSNETAM, "###,###,##0.0")

                                Rs4.MoveNext()

                                If Rs4.EOF = True Then
                                    If PAGEREST >= LINH * 4 Then
                                        Rect = Rect + 1 : ExcelUnderLineA()
                                        MTIT = "2" : FldKind()
                                    Else
                                        ExcelUnderLineB() : PAGEREST = PAGEHIGH : Pag = Pag + 1
                                        Rect = 1 : Call ClmTle()
                                        Rect = Rect + 1
                                        Rect = Rect + 1
                                        ExcelUnderLineA() : MTIT = "2"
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

                                    MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0 : SAMT = 0
                                    Rs4.MoveLast()
                                    Rs4.MoveNext()
                                End If
                            Else
                                RCT = 1
                                MFT = "N"
                                If PAGEREST >= LINH * 5 Then
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                    Else
                                        MTIT = "1-0"
                                    End If

                                    Rect = Rect + 1
                                    ExcelUnderLineA()
                                    MTIT = "2"
                                    FldKind()

                                Else
                                    ExcelUnderLineB()
                                    PAGEREST = PAGEHIGH
                                    Pag = Pag + 1
                                    Rect = 1
                                    Call ClmTle()
                                    Rect = Rect + 1

                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                    Else
                                        MTIT = "1-0"
                                    End If
                                    ExcelUnderLineA()
                                    MTIT = "2"
                                    FldKind()
                                End If

                                ' When the next item has the same factory, only the PI changed.
                                ' Totals keep accumulating, per-header amounts are cleared, OFA
                                ' and OPKPI record the header just finished, and Rs5 moves on with
                                ' MFT cleared so it is not advanced twice.
                                If Trim(Rs4.Fields("FCTY").Value) = ExpTableStru.MFA Then
                                    TAMT = TAMT + SAMT
                                    TTINVA = TTINVA + NTINVA
                                    TTNETA = TTNETA + NUNETA
                                    MTTAXA = MTTAXA + NTAXA
                                    TBEPAY = TBEPAY + NBEPAY
                                    CTAMT = Format(TAMT, "###,###,##0.0")

                                    TINAMT = TINAMT + MINAA + MINAB
                                    TOUAMT = TOUAMT + MOUAA + MOUAB
                                    MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0 : SAMT = 0
                                    OFA = Rs5.Fields("CODE").Value
                                    OPKPI = Rs5.Fields("PINUMBER").Value : MFT = ""
                                    Rs5.MoveNext()
                                    Rs4.MoveLast()
                                    Rs4.MoveNext()
                                Else
                                    ' When the factory changes, the totals are formatted and
                                    ' written as a factory total row with MTIT "3", then cleared
                                    ' so the next factory starts from zero.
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
                                        Call ClmTle()
                                        Rect = Rect + 1
                                        MTIT = "3"
                                        FldKind()
                                    End If
                                    MINAB = 0 : MOUAA = 0 : MOUAB = 0 : SAMT = 0
                                    TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0
                                    ' OFA and OPKPI take the header just finished before Rs5 moves
                                    ' to the next one.
                                    TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0 : OFA = Rs5.Fields("CODE").Value
                                    OPKPI = Rs5.Fields("PINUMBER").Value : MFT = ""
                                    Rs5.MoveNext()
                                    Rs4.MoveLast()
                                    Rs4.MoveNext()
                                End If
                            End If
                        Loop
                    End If
                    ' MFT stays "N" when the item loop did not move Rs5 on (no item rows, or
                    ' items that end the item index), so it is moved on here.
                    If MFT = "N" Then Rs5.MoveNext()
                End If
            Loop

            ' After all headers, a footer row goes two rows below RowTrn, merged across A:L, at
            ' the final FONTSZ and one line high. Its text joins AllNetAmt, AllTaxAmt and
            ' AllTtlAmt, which this method reads but does not compute.
            RowTrn = RowTrn + 2
            Range1 = "A" & RowTrn
            Range2 = "L" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1, Range2).HorizontalAlignment = 3
            oXL.Range(Range1, Range2).Font.Name = "標楷體"
            oXL.Range(Range1, Range2).Font.Size = FONTSZ
            oXL.Range(Range1, Range2).Font.Bold = True
            oXL.Range(Range1, Range2).VerticalAlignment = 3
            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1, Range2).RowHeight = LINH
            oXL.Range(Range1, Range2).Value = "出貨總金額: " & AllNetAmt & " +  總應稅: " & AllTaxAmt & " =  總應付 : " & AllTtlAmt

            ' The sheet is set to A4 with margins in points, and DisplayPageBreaks shows Excel's
            ' page breaks on the sheet.
            oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 28
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
            ' The same naming and delete-before-save rule as the summary file applies, with DETAIL
            ' in place of FCTY.
            If ExcelVer > 10 Then
                If Para = "CMB" Then
                    If Dir$(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBDETAIL.XLSX"), FileAttribute.Normal) <> "" Then
                        Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBDETAIL.XLSX")
                    End If
                    oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBDETAIL.XLSX")
                Else
                    If Dir$(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "DETAIL.XLSX"), FileAttribute.Normal) <> "" Then
                        Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "DETAIL.XLSX")
                    End If
                    oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "DETAIL.XLSX")
                End If
            Else
                If Para = "CMB" Then
                    If Dir$(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBDETAIL.XLS"), FileAttribute.Normal) <> "" Then
                        Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBDETAIL.XLS")
                    End If
                    oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "CMBDETAIL.XLS")
                Else
                    If Dir$(Trim("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "DETAIL.XLS"), FileAttribute.Normal) <> "" Then
                        Kill("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "DETAIL.XLS")
                    End If
                    oSheet.SaveAs("C:\EXCEL-ACNT\" & Trim(PPINO) & "-" & PKTRN & "DETAIL.XLS")
                End If
            End If
            ' Cleanup follows the same order as the summary path: the workbook, then the Excel
            ' instance, then the three recordsets and their connections.
            oBook.Close()
            oXL.Quit()
            oXL = Nothing
            Rs5.Close() : Conn5.Close() : RsOp5 = "N"
            Rs4.Close() : Conn4.Close() : RsOp4 = "N"
            Rs1.Close() : Conn1.Close() : RsOp1 = "N"
            ' The message names the saved file, using the same version and Para tests as the save.
            If ExcelVer > 10 Then
                If Para <> "CMB" Then
                    MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & PKTRN & "DETAIL.XLSX ,  請點此一下或按 ENTER 鍵 ! ", MsgBoxStyle.OkOnly)
                Else
                    MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & PKTRN & "CMBDETAIL.XLSX ,  請點此一下或按 ENTER 鍵 ! ", MsgBoxStyle.OkOnly)
                End If
            Else
                If Para <> "CMB" Then
                    MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & PKTRN & "DETAIL.XLS ,  請點此一下或按 ENTER 鍵 ! ", MsgBoxStyle.OkOnly)
                Else
                    MsgBox("轉 好 了 ! 系統已將檔案存到 C:\EXCEL-ACNT 資料夾, 檔名: " & Trim(PPINO) & "-" & PKTRN & "CMBDETAIL.XLS ,  請點此一下或按 ENTER 鍵 ! ", MsgBoxStyle.OkOnly)
                End If
            End If
            ' Closing this form and showing EXPALL ends the export.
            Me.Close()
            EXPALL.Show()
        End If

    End Sub

End Class
