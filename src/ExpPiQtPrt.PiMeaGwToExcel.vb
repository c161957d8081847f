' Builds an Excel sheet of carton cubic feet, net weight and gross weight for the current PI or
' QT, one row per goods record. PiMeaGwToExcel opens the order's Jet database and turns null
' fields into blanks or zeros. It then measures the widest text of each column, shrinking the font
' until all columns fit a fixed width, and turns those widths into Excel column widths. Next it
' walks the records, calling PiMeaGwTitle and PiMeaGwTle for headings and PiMeaGwFldExcel for each
' line, and uses PAGEREST (page height left) to decide where to insert page-number rows. A totals
' row and page setup end the run before Excel is closed.
Imports ADODB
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ' While the goods lines are written, the line of the current record (1 to TtlLin), which
    ' PiMeaGwFldExcel reads.
    Dim El As Double

    Sub PiMeaGwToExcel()

        ' Dir with the Directory attribute returns an empty string when the folder is absent, so
        ' the output folder is created only once.
        If Trim(Dir("C:\EXCEL-MEA", FileAttribute.Directory)) = "" Then
            MkDir("C:\EXCEL-MEA")
        End If

        ' An earlier output for the same PINO is deleted first; Excel versions above 10 use the
        ' .XLSX name, older ones .XLS.
        If ExcelVer > 10 Then
            If Trim(Dir("C:\EXCEL-MEA\" & PINO & ".XLSX", FileAttribute.Directory)) <> "" Then
                Kill("C:\EXCEL-MEA\" & PINO & ".XLSX")
            End If
        Else
            If Trim(Dir("C:\EXCEL-MEA\" & PINO & ".XLS", FileAttribute.Directory)) <> "" Then
                Kill("C:\EXCEL-MEA\" & PINO & ".XLS")
            End If
        End If

        Label59.Visible = True : Label129.Visible = False : Label130.Visible = False
        ' The trailing semicolon in Mdb1 closes the Data Source part, so the password key appended
        ' on the connection line parses as a separate setting.
        If PIQT = "PI" Then AdoPiFile() : Mdb1 = OPIDIR & PINO & ".MDB;"
        If PIQT = "QT" Then AdoQtFile() : Mdb1 = OQtDir & PINO & ".MDB;"

        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset

        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        ' Setting Index works only with a server-side cursor and a table-direct open, which is why
        ' both are chosen here; records are then read in ITMREC order.
        Rs1.Index = "ITMREC"
        If PIQT = "PI" Or PIQT = "OD" Then
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        End If
        If PIQT = "QT" Then
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        End If
        '*****************CALCULATE FONT WIDTH ***********************
        FONTSZ2 = 11 : FONTSZ = 11 : FONTNME = "TIMES NEW ROMAN" : XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' DifLen starts below 1 so the sizing loop runs at least once; each pass measures every
        ' record in the current font and either accepts it or lowers FONTSZ and repeats.
        DifLen = 0
        Do While DifLen < 1
            XFont = New System.Drawing.Font(FONTNME, FONTSZ)
            BTL1WIDTH = 0 : FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0 : TAMT = 0
            ' Every pass restarts from the first record in ITMREC order and zeroes the running
            ' maxima, so widths from a larger font do not carry over.
            PIRECNO = 1 : Rs1.Requery() : Rs1.Index = "ITMREC" : Rs1.MoveFirst()
            Do While Rs1.EOF = False
                ' Null fields are written back to the table: type 202 fields become an empty
                ' string and all other types become 0. Later MeasureString calls and the QTY test
                ' then never see DBNull.
                For El = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(El).Value) Then
                        If Rs1.Fields(El).Type = 202 Then
                            Rs1.Fields(El).Value = ""
                        Else
                            Rs1.Fields(El).Value = 0
                        End If
                    End If
                Next
                Rs1.Update()
                BTLLEN = 0
                '************************START CHECK FIELD NO. LEN ***********
                If OptIndex1.Checked = True Then
                    If Rs1.RecordCount > 9 Then
                        Xsz = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont)
                        Text61.Text = CStr(Xsz.Width)
                    Else
                        Xsz = g.MeasureString(Rs1.Fields("CSREC").Value & ". ", XFont)
                        Text61.Text = CStr(Xsz.Width)
                    End If
                Else
                    If Rs1.RecordCount > 9 Then
                        Xsz = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont)
                    Else
                        Xsz = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont)

                    End If
                    Text61.Text = CStr(Xsz.Width)
                End If
                ' The text boxes serve as scratch storage for each width; every FldLenN keeps the
                ' largest width seen so far for its column.
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                '************************START CHECK FIELD NBR LEN *******************
                If OptNbr10.Checked = True Then : FldLen2 = 0 : FldLen3 = 0 : End If
                If OptNbr0.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = CStr(Xsz.Width)
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr1.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text62.Text = CStr(Xsz.Width)
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr2.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text62.Text = CStr(Xsz.Width)
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr3.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text62.Text = CStr(Xsz.Width)
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr4.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = CStr(Xsz.Width)
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text63.Text = CStr(Xsz.Width)
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr5.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = CStr(Xsz.Width)
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text63.Text = CStr(Xsz.Width)
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr6.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = CStr(Xsz.Width)
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = CStr(Xsz.Width)
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr7.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text62.Text = CStr(Xsz.Width)
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text63.Text = CStr(Xsz.Width)
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr8.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text62.Text = CStr(Xsz.Width)
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = CStr(Xsz.Width)
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr9.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text62.Text = CStr(Xsz.Width)
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = CStr(Xsz.Width)
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                BndLin = 0
                '************************ START QTY LEN CHECK***********
                Xsz = g.MeasureString(Rs1.Fields("QTY").Value, XFont)
                ' Quantity gets 2 extra units of width as padding beyond its measured text.
                Text64.Text = CStr(Xsz.Width + 2)
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                ' The remaining columns are sized from their fixed heading texts, so their widths
                ' depend only on the font, not on the records.
                Xsz = g.MeasureString("QTY/1 CTN", XFont)
                Text65.Text = CStr(Xsz.Width)
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Xsz = g.MeasureString("CFT/1 CTN", XFont)
                Text66.Text = CStr(Xsz.Width)
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                Xsz = g.MeasureString("NW/1 CTN", XFont)
                Text67.Text = CStr(Xsz.Width)
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                Xsz = g.MeasureString("GW/1 CTN", XFont)
                Text68.Text = CStr(Xsz.Width)
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                Xsz = g.MeasureString("S. TOATL/CFT", XFont)
                Text69.Text = CStr(Xsz.Width)
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                Xsz = g.MeasureString("S. TOTAL/NW", XFont)
                Text610.Text = CStr(Xsz.Width)
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
                Xsz = g.MeasureString("S. TOTAL/GW", XFont)
                Text611.Text = CStr(Xsz.Width)
                If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)

                Rs1.MoveNext()
            Loop
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11
            ' DifLen is the spare width per 15 units. Example: TtlWidth 480 gives (718.2 - 480 -
            ' 22) / 15 = 14.413.
            DifLen = (718.2 - TtlWidth - 22) / 15
            ' The threshold is 22/15. Spare room is split across 11 columns when two number
            ' columns exist, else across 10. Example: 14.413 / 11 = 1.310, which is below 1.4667,
            ' so the font shrinks by one. With TtlWidth 300, 396.2 / 15 = 26.413 and 26.413 / 11 =
            ' 2.401, which is accepted.
            If DifLen >= 1.4666666666666666 Then
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    EaMLen = DifLen / 11
                Else
                    EaMLen = DifLen / 10
                End If
                If EaMLen < 1.4666666666666666 Then
                    FONTSZ = FONTSZ - 1
                    ' Setting DifLen to 14/15 (below 1) forces another pass at the smaller size;
                    ' an accepted split leaves DifLen at 1 or more and ends the loop.
                    DifLen = 0.9333333333333333
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' The name check comes before the decrement, so the switch to SMALL FONTS happens
                ' when size 8 fails and the next pass runs at 7.
                If FONTSZ <= 8 Then FONTNME = "SMALL FONTS"
                FONTSZ = FONTSZ - 1
                DifLen = 0.9333333333333333
            End If
        Loop
        ' Each column width is its widest text plus the shared spare amount EaMLen. Column C is 0
        ' when there is only one number column, matching the divisor chosen above.
        FldChr1 = FldLen1 + EaMLen : FldChr2 = FldLen2 + EaMLen
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then _
            FldChr3 = FldLen3 + EaMLen Else FldChr3 = 0
        FldChr4 = FldLen4 + EaMLen
        FldChr5 = FldLen5 + EaMLen : FldChr6 = FldLen6 + EaMLen
        FldChr7 = FldLen7 + EaMLen : FldChr8 = FldLen8 + EaMLen : FldChr9 = FldLen9 + EaMLen
        FldChr10 = FldLen10 + EaMLen : FldChr11 = FldLen11 + EaMLen

        ' PAGEHIGH is the usable page height, chosen by Version and paper size. PAGEREST counts
        ' down from it as rows are written and is reset at each page break.
        If Version = "CN" Then
            If OptPaper0.Checked = True Then PAGEHIGH = 734.855 Else PAGEHIGH = 669
        Else
            If OptPaper0.Checked = True Then PAGEHIGH = 805 Else PAGEHIGH = 734.855
        End If
        LINH = 15.2851 : PAGEREST = PAGEHIGH : SignHeight = 0
        '**************************START TO EXCEL *******************
        oXL = New Excel.Application

        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)

        oSheet.Range("A1").ColumnWidth = FldChr1 : oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3 : oSheet.Range("D1").ColumnWidth = FldChr4
        oSheet.Range("E1").ColumnWidth = FldChr5 : oSheet.Range("F1").ColumnWidth = FldChr6
        oSheet.Range("G1").ColumnWidth = FldChr7 : oSheet.Range("H1").ColumnWidth = FldChr8
        oSheet.Range("I1").ColumnWidth = FldChr9 : oSheet.Range("J1").ColumnWidth = FldChr10
        oSheet.Range("K1").ColumnWidth = FldChr11
        ' Starting page 1 with OptPage1 means the Pag >= 1 test below is always true, so every
        ' page is marked for output.
        Text57.Text = 1 : OptPage1.Checked = True
        ' RowTrn is the last sheet row used. Rect = 1 means page headings are still due. Pag is
        ' the current page number.
        RowTrn = 0 : Rect = 1 : El = 1 : Pag = 1
        TTGW = 0 : TTMEA = 0 : TTNW = 0
        Rs1.MoveFirst()
        Do While Rs1.EOF = False
            ' The form caption shows the total record count and the current position as progress.
            Me.Text = " 資料庫共有 " & Rs1.RecordCount & " 筆資料," & "  目前轉到第  " & Rs1.AbsolutePosition & " 筆 !!"
            If OptPSRec0.Checked = True Then
                ' With OptPSRec0 checked, records whose QTY is 0 are skipped; otherwise every
                ' record is written.
                If Rs1.Fields("QTY").Value <> 0 Then ZEROP = "Y" Else ZEROP = "N"
            Else
                ZEROP = "Y"
            End If
            If ZEROP = "Y" Then
                ' Each record takes one line, because BndLin is 0 when added to TtlLin.
                TtlLin = 1 : OMK = "" : OMK2 = "" : BndLin = 0

                TtlLin = TtlLin + BndLin
                '****************START PRINT 
                If OptPage1.Checked = True Then
                    ' OptPage1 outputs from page Text57 on, OptPage2 outputs only that page, and
                    ' any other choice outputs all pages.
                    If Pag >= CDbl(Text57.Text) Then TOPRINT = "Y" : HAVEPRT = "Y" Else TOPRINT = "N"
                Else
                    If OptPage2.Checked = True Then
                        If Pag = CDbl(Text57.Text) Then TOPRINT = "Y" : HAVEPRT = "Y" Else TOPRINT = "N"
                    Else
                        TOPRINT = "Y" : HAVEPRT = "Y"
                    End If
                End If
                ' When headings are pending, both heading routines run before the record's line is
                ' written with MTIT = "2".
                If Rect = 1 Then
                    MTIT = "1" : PiMeaGwTitle() : PiMeaGwTle()
                    MTIT = "2" : PiMeaGwFldExcel()
                    Rs1.MoveNext()
                Else
                    For El = 1 To TtlLin
                        ' A line is written only while at least 22.92765 (1.5 times the 15.2851
                        ' line height) of page height is left.
                        If PAGEREST >= 22.92765 Then
                            MTIT = "2" : MTIT = "2" : PiMeaGwFldExcel()
                        Else
                            ' El is stepped back so the same line is retried after the break. The
                            ' footer row is stretched by the leftover PAGEREST so the page fills
                            ' exactly before the new headings.
                            El = El - 1 : Rect = 1 : RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                            Pag = Pag + 1
                            ' SignHeight accumulates the height of finished pages, and PAGEREST
                            ' starts again at a full page.
                            SignHeight = SignHeight + PAGEHIGH
                            PAGEREST = PAGEHIGH
                            MTIT = "1" : EngTitle() : PAGTRN = "Y" : PiMeaGwTle()
                        End If
                    Next
                    Rs1.MoveNext()
                End If
            Else
                Rs1.MoveNext()
            End If
        Loop
        ' One blank row is left, then a bold merged A:K row shows the TTMEA, TTNW and TTGW totals.
        ' These were zeroed before the record loop.
        RowTrn = RowTrn + 2 : Range1 = "A" & RowTrn : Range2 = "K" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "TOTAL MEA: " & TTMEA & " CFT NW: " & TTNW & " KGS  GW: " & TTGW & " KGS "
        Me.Text = "EXCEL 現正與印表機溝通 !!   "
        ' A4 or Letter follows the same paper choice that set PAGEHIGH; the margins are the same
        ' for both.
        If OptPaper0.Checked = True Then
            pgs.PaperSize = XlPaperSize.xlPaperA4 : pgs.Application.PrintCommunication = True
            pgs.LeftMargin = 40 : pgs.RightMargin = 1 : pgs.TopMargin = 28.8 : pgs.BottomMargin = 23.2
        Else
            pgs.PaperSize = XlPaperSize.xlPaperLetter : pgs.Application.PrintCommunication = True
            pgs.LeftMargin = 40 : pgs.RightMargin = 1 : pgs.TopMargin = 28.8 : pgs.BottomMargin = 23.2
        End If

        If ExcelVer > 10 Then
        Else
        End If

        ' The workbook is closed and Excel is quit, and the reference is dropped so this form
        ' keeps no link to the Excel instance.
        oBook.Close()
        oXL.Quit()
        oXL = Nothing

        ' The form's controls are hidden and CmdEnd is shown as a large finishing message, sized
        ' and placed with the ScrRate scale factors.
        ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "處理好了, 請點一下這裏 !!  材積重量表已被儲存到 C:\EXCEL-MEA  資料夾中了 !!!"
        CmdEnd.Top = ScrRate * 1750 : CmdEnd.Left = ScrRate2 * 500 : CmdEnd.Height = ScrRate * 900 : CmdEnd.Width = ScrRate2 * 8600

    End Sub
End Class
