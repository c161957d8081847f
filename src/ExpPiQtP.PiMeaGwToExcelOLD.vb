' Exports the measurement and weight table of the current PI or QT database to an Excel workbook
' in C:\EXCEL-MEA, named after PINO. It opens TABLE1 through ADO, either with its own Jet
' connection or through CheckDbConnecting for the LOCAL and AZURE setups. A first pass over every
' record measures text with g at the current font and shrinks the font until the eleven columns
' fit the page width. A second pass writes headings and rows through PiMeaGwTitle, PiMeaGwTle and
' PiMeaGwFldExcel, and adds a page footer plus new headings through ExcelTitle whenever PAGEREST
' runs low. Both passes share form-level state: Rs1, the FldLen and FldChr widths, EaMLen, FONTSZ,
' RowTrn, Pag and PAGEREST.
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PINO, PIQT, GoVer and ExcelVer must be set before the call, because they decide the database
    ''' path, the connection route and the output file name.
    ''' </summary>
    Public Sub PiMeaGwToExcelOLD()
        ' Dir returns an empty name when the folder is absent, so the output folder is created
        ' only on the first run.
        If Trim(Dir("C:\EXCEL-MEA", FileAttribute.Directory)) = "" Then
            MkDir("C:\EXCEL-MEA")
        End If
        ' ExcelVer above 10 selects the .XLSX name and anything else selects .XLS. The same test
        ' picks the extension in SaveAs at the end, so the deleted file and the saved file always
        ' match.
        If ExcelVer > 10 Then
            ' Any workbook left from an earlier export for the same PINO is deleted first, so
            ' SaveAs does not meet an existing file.
            If Trim(Dir("C:\EXCEL-MEA\" & PINO & ".XLSX", FileAttribute.Directory)) <> "" Then
                Kill("C:\EXCEL-MEA\" & PINO & ".XLSX")
            End If
        Else
            If Trim(Dir("C:\EXCEL-MEA\" & PINO & ".XLS", FileAttribute.Directory)) <> "" Then
                Kill("C:\EXCEL-MEA\" & PINO & ".XLS")
            End If
        End If
        Label59.Visible = True
        Label129.Visible = False
        Label130.Visible = False
        ' All setups except LOCAL and AZURE build the Jet connection here. LOCAL and AZURE go
        ' through CheckDbConnecting with TempMdb and TempsqlStr instead.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If PIQT = "PI" Then
                Call AdoPiFile()
                ' Mdb1 keeps its trailing semicolon, so joining it into the connection string
                ' gives "Data Source=<path>.MDB;Jet OLEDB:Database Password=...".
                Mdb1 = OPIDIR & PINO & ".MDB;"
            End If
            If PIQT = "QT" Then
                Call AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB;"
            End If
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side cursor opened with adCmdTableDirect lets Index select ITMREC, so
            ' records are read in that index order and not in storage order.
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            If PIQT = "PI" Or PIQT = "OD" Then
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
            If PIQT = "QT" Then
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
        Else
            If PIQT = "PI" Then
                TempMdb = OPIDIR & PINO & ".MDB"
            End If
            If PIQT = "QT" Then
                TempMdb = OQtDir & PINO & ".MDB"
            End If
            TempsqlStr = "TABLE1"
            Call CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        End If
        FONTSZ2 = 11
        FONTSZ = 11
        FONTNME = "TIMES NEW ROMAN"
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' DifLen starts at 0, below the loop's exit value of 1, so the fitting loop runs at least
        ' once at size 11.
        DifLen = 0
        Dim I As Double
        ' Each pass remeasures every record at the current FONTNME and FONTSZ. The loop ends only
        ' once the spare width per column, EaMLen, reaches 22/15; otherwise the font shrinks and
        ' DifLen is reset below 1 to force another pass.
        While DifLen < 1
            XFont = New System.Drawing.Font(FONTNME, FONTSZ)
            ' The maxima are reset on every pass, because widths measured at the old font size
            ' would be too wide after a shrink.
            BTL1WIDTH = 0
            FldLen10 = 0
            FldLen11 = 0
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0
            PIRECNO = 1
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Rs1.EOF <> True
                ' Null fields are replaced in place: type 202 (ADO adVarWChar) gets an empty
                ' string and every other type gets 0. Rs1.Update then writes this back to the
                ' table, so the export changes the database as a side effect.
                For I = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value) Then
                        If Rs1.Fields(I).Type = 202 Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    End If
                Next
                Rs1.Update()
                BTLLEN = 0
                ' Column A measures CSREC or ITMREC plus a trailing period. Each width goes
                ' through a text box and back through CDbl before it is compared with the running
                ' maximum in FldLen1.
                If OptIndex1.Checked = True Then
                    If Rs1.RecordCount > 9 Then
                        Xsz = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont)
                    Else
                        Xsz = g.MeasureString(Rs1.Fields("CSREC").Value & ". ", XFont)
                    End If
                    Text61.Text = Xsz.Width
                Else
                    If Rs1.RecordCount > 9 Then
                        Xsz = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont)
                    Else
                        Xsz = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont)
                    End If
                    Text61.Text = Xsz.Width
                End If
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If
                ' OptNbr10 shows no number columns, so FldLen2 and FldLen3 stay 0.
                If OptNbr10.Checked = True Then
                    FldLen2 = 0
                    FldLen3 = 0
                End If

                ' OptNbr0 to OptNbr3 show one number column (PINBR, NBR, OURNBR or FCTYNBR). Each
                ' of them measures into FldLen2 and clears FldLen3.
                If OptNbr0.Checked = True Then '單號
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = Xsz.Width
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    FldLen3 = 0
                End If
                If OptNbr1.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text62.Text = Xsz.Width
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    FldLen3 = 0
                End If
                If OptNbr2.Checked = True Then '貨號
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text62.Text = Xsz.Width
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    FldLen3 = 0
                End If
                If OptNbr3.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text62.Text = Xsz.Width
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    FldLen3 = 0
                End If

                ' OptNbr4 to OptNbr9 show two number columns. The first field's width goes to
                ' FldLen2 and the second field's width goes to FldLen3.
                If OptNbr4.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = Xsz.Width
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text63.Text = Xsz.Width
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If

                If OptNbr5.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = Xsz.Width
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text63.Text = Xsz.Width
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If

                If OptNbr6.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = Xsz.Width
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = Xsz.Width
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If

                If OptNbr7.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text62.Text = Xsz.Width
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text63.Text = Xsz.Width
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If

                If OptNbr8.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text62.Text = Xsz.Width
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = Xsz.Width
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If

                If OptNbr9.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text62.Text = Xsz.Width
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = Xsz.Width
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If

                BndLin = 0
                ' QTY gets 2 extra width units beyond its measured text.
                Xsz = g.MeasureString(Rs1.Fields("QTY").Value, XFont)
                Text64.Text = Xsz.Width + 2.0
                If CDbl(Text64.Text) > FldLen4 Then
                    FldLen4 = CDbl(Text64.Text)
                End If
                Xsz = g.MeasureString(Rs1.Fields("MEA").Value, XFont)
                Text65.Text = Xsz.Width
                If CDbl(Text65.Text) > FldLen5 Then
                    FldLen5 = CDbl(Text65.Text)
                End If
                ' FldLen6 is always 0, so column F is only as wide as the shared spare width
                ' EaMLen.
                FldLen6 = 0
                ' Columns G to K are sized from fixed caption strings, not from data, so their
                ' maxima are the same for every record.
                Xsz = g.MeasureString("NW/1 CTN", XFont)
                Text67.Text = Xsz.Width
                If CDbl(Text67.Text) > FldLen7 Then
                    FldLen7 = CDbl(Text67.Text)
                End If
                Xsz = g.MeasureString("GW/1 CTN", XFont)
                Text68.Text = Xsz.Width
                If CDbl(Text68.Text) > FldLen8 Then
                    FldLen8 = CDbl(Text68.Text)
                End If
                Xsz = g.MeasureString("S. TOATL/CFT", XFont)
                Text69.Text = Xsz.Width
                If CDbl(Text69.Text) > FldLen9 Then
                    FldLen9 = CDbl(Text69.Text)
                End If
                Xsz = g.MeasureString("S. TOTAL/NW", XFont)
                Text610.Text = Xsz.Width
                If CDbl(Text610.Text) > FldLen10 Then
                    FldLen10 = CDbl(Text610.Text)
                End If
                Xsz = g.MeasureString("S. TOTAL/GW", XFont)
                Text611.Text = Xsz.Width
                If CDbl(Text611.Text) > FldLen11 Then
                    FldLen11 = CDbl(Text611.Text)
                End If
                Rs1.MoveNext()
            Loop
            ' Example: if TtlWidth is 400, DifLen = (718.2 - 400 - 22) / 15 = 19.7467. With two
            ' number columns that gives EaMLen = 19.7467 / 11 = 1.795, which passes. If TtlWidth
            ' is 500, DifLen = 13.08, EaMLen = 1.189, and the font shrinks.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11
            DifLen = (718.2 - TtlWidth - 22) / 15 'DifLen才是真正總寬度
            If DifLen >= 1.4666666666666666 Then
                ' When no two-column option is checked, the spare width is split over 10 columns
                ' instead of 11, because column C is dropped.
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    EaMLen = DifLen / 11
                Else
                    EaMLen = DifLen / 10
                End If
                If EaMLen < 1.4666666666666666 Then
                    FONTSZ = FONTSZ - 1
                    ' 70/75 (about 0.933) is below 1, so the While loop measures again at the
                    ' smaller size.
                    DifLen = 70 / 75
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' At size 8 or below, the face changes to SMALL FONTS before the next decrement,
                ' and the size keeps falling on later passes.
                If FONTSZ <= 8 Then
                    FONTNME = "SMALL FONTS"
                End If
                FONTSZ = FONTSZ - 1
                DifLen = 70 / 75
            End If
        End While
        ' Each column width is the widest measured text plus the same spare width EaMLen.
        FldChr1 = FldLen1 + EaMLen 'PI數
        FldChr2 = FldLen2 + EaMLen
        ' With a single-column option or OptNbr10, FldChr3 is 0, so column C gets zero width.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            FldChr3 = FldLen3 + EaMLen
        Else
            FldChr3 = 0
        End If
        FldChr4 = FldLen4 + EaMLen 'QTY
        FldChr5 = FldLen5 + EaMLen 'MEA
        FldChr6 = FldLen6 + EaMLen 'BLANK SPACE
        FldChr7 = FldLen7 + EaMLen 'NW RATE
        FldChr8 = FldLen8 + EaMLen ' GW/1 CTN
        FldChr9 = FldLen9 + EaMLen 'CFT 
        FldChr10 = FldLen10 + EaMLen 'TOTAL NW
        FldChr11 = FldLen11 + EaMLen 'TOTAL GW
        ' The usable page height depends on both the CN Version and the paper option. OptPaper0
        ' selects A4 in the page setup below.
        If Version = "CN" Then
            If OptPaper0.Checked = True Then
                PAGEHIGH = 734.855
            Else
                PAGEHIGH = 669
            End If
        Else
            If OptPaper0.Checked = True Then
                PAGEHIGH = 805
            Else
                PAGEHIGH = 734.855
            End If
        End If
        ' PAGEREST counts the page height still free. It starts at the full PAGEHIGH and is
        ' refilled to it at every page break.
        LINH = 15.2851
        PAGEREST = PAGEHIGH
        SignHeight = 0
        oXL = New Microsoft.Office.Interop.Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)
        ' The FldChr values go straight into ColumnWidth for columns A to K, in the same order as
        ' the FldLen measurements.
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
        ' Text57 is set to 1 and OptPage1 is checked, so the page filter below compares Pag with
        ' 1.
        Text57.Text = 1
        OptPage1.Checked = True
        RowTrn = 0
        Rect = 1
        I = 1
        Pag = 1
        TTGW = 0
        TTMEA = 0
        TTNW = 0
        Rs1.MoveFirst()
        Do While Rs1.EOF <> True
            Me.Text = " 資料庫共有 " & Rs1.RecordCount & " 筆資料,  目前轉到第  " & Rs1.AbsolutePosition & " 筆 !!"
            ' With OptPSRec0 checked, records whose QTY is 0 are skipped. Every other setting
            ' exports every record.
            If OptPSRec0.Checked Then
                If Rs1.Fields("QTY").Value <> 0 Then
                    ZEROP = "Y"
                Else
                    ZEROP = "N"
                End If
            Else
                ZEROP = "Y"
            End If
            If ZEROP = "Y" Then
                ' BndLin is 0, so TtlLin is 1 and the inner For writes a single row per record.
                TtlLin = 1
                OMK = ""
                OMK2 = ""
                BndLin = 0
                TtlLin = TtlLin + BndLin
                If OptPage1.Checked = True Then
                    If Pag >= Text57.Text Then
                        TOPRINT = "Y"
                        HAVEPRT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    If OptPage2.Checked = True Then
                        If Pag = Text57.Text Then
                            TOPRINT = "Y"
                            HAVEPRT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                        HAVEPRT = "Y"
                    End If
                End If
                ' Rect = 1 selects the branch that writes the title and column headings before the
                ' record's row.
                If Rect = 1 Then
                    MTIT = "1"
                    Call PiMeaGwTitle()
                    Call PiMeaGwTle()
                    MTIT = "2"
                    Call PiMeaGwFldExcel()
                    Rs1.MoveNext()
                Else
                    For I = 1 To TtlLin
                        ' 22.92765 is 1.5 times the 15.2851 row height. A row is written only
                        ' while at least that much height is left on the page.
                        If PAGEREST >= 22.92765 Then
                            MTIT = "2"
                            MTIT = "2"
                            Call PiMeaGwFldExcel()
                        Else
                            I = I - 1
                            If PAGEREST < 0 Then
                                PAGEREST = 0
                            End If
                            Rect = 1
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                            ' The footer row is stretched by the leftover PAGEREST (clamped at 0),
                            ' which fills the rest of the page so the next headings start a new
                            ' printed page.
                            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                            Pag = Pag + 1
                            ' SignHeight adds up the full height of every page already closed.
                            SignHeight = SignHeight + PAGEHIGH
                            PAGEREST = PAGEHIGH

                            MTIT = "1"
                            Call ExcelTitle()
                            PAGTRN = "Y"
                            Call PiMeaGwTle()
                        End If
                    Next
                    Rs1.MoveNext()
                End If
            Else
                Rs1.MoveNext()
            End If
        Loop
        ' The totals row sits one blank row below the last row, merged over A to K. It shows
        ' TTMEA, TTNW and TTGW as they stand after the loop.
        RowTrn = RowTrn + 2
        Range1 = "A" & RowTrn
        Range2 = "K" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "TOTAL MEA: " & TTMEA & " CFT NW: " & TTNW & " KGS  GW: " & TTGW & " KGS "
        Me.Text = "EXCEL 現正與印表機溝通 !!   "
        ' OptPaper0 selects A4 and otherwise Letter. The margins are the same for both sizes.
        If OptPaper0.Checked = True Then
            pgs.PaperSize = XlPaperSize.xlPaperA4
            pgs.Application.PrintCommunication = True
            pgs.LeftMargin = 40
            pgs.RightMargin = 1
            pgs.TopMargin = 28.8
            pgs.BottomMargin = 23.2
        Else
            pgs.PaperSize = XlPaperSize.xlPaperLetter
            pgs.Application.PrintCommunication = True
            pgs.LeftMargin = 40
            pgs.RightMargin = 1
            pgs.TopMargin = 28.8
            pgs.BottomMargin = 23.2
        End If
        If ExcelVer > 10 Then
            oBook.SaveAs("C:\EXCEL-MEA\" & PINO & ".XLSX")
        Else
            oBook.SaveAs("C:\EXCEL-MEA\" & PINO & ".XLS")
        End If
        ' The workbook is closed and Excel is quit after saving, so no Excel process is left
        ' running. oXL is then released.
        oBook.Close()
        oXL.Quit()
        oXL = Nothing
        ' After the export, the form hides its controls and resizes CmdEnd with the ScrRate
        ' factors to show the message that the file was saved.
        Call ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "處理好了, 請點一下這裏 !!  材積重量表已被儲存到 C:\EXCEL-MEA  資料夾中了 !!!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 500
        CmdEnd.Height = ScrRate * 900
        CmdEnd.Width = ScrRate2 * 8600
    End Sub

End Class
