' Exports the MEA and GW table of one PI or QT database to an Excel workbook saved in C:\EXCEL-MEA
' and named by PINO. PiMeaGwToExcel opens TABLE1 through Rs1 in ITMREC order. It then makes one or
' more sizing passes over every row, lowering the font until the widest value of each of eight
' columns fits the width budget, and turns those widths into Excel column widths for A to H. A
' second pass writes the kept rows through PiMeaGwTitle, PiMeaGwTle and PiMeaGwFldExcel, tracks
' the height left on the page in PAGEREST, and inserts a footer plus ExcelTitle and PiMeaGwTle
' when the page runs short. RowTrn, Rect, Pag, PAGEREST and the totals are not local to the
' method, and the column widths come from the sizing pass, so that pass runs before the workbook
' is created.
Imports System.Drawing.Font

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

#Region "PI MEA GW Excel Processing .............."
    ''' <summary>
    ''' Reads PIQT, PINO, GoVer, ExcelVer and the option buttons, so these must be set before the
    ''' call. PIQT "PI" or "QT" picks the database folder, OPIDIR or OQtDir.
    ''' </summary>
    Public Sub PiMeaGwToExcel()
        ' The buttons stay hidden while the export runs. CmdEnd is shown again only after the
        ' save.
        CmdDo.Visible = False
        CmdEnd.Visible = False
        Me.Text = "處理第一階段 ..... 請稍待 !!!!!"

        '-----------------------------------------------------------------------
        If Trim(Dir("C:\EXCEL-MEA", FileAttribute.Directory)) = "" Then MkDir("C:\EXCEL-MEA")
        '-----------
        If ExcelVer > 10 Then
            ' An earlier workbook with the same name is deleted so SaveAs below does not meet an
            ' existing file. ExcelVer above 10 selects .XLSX, otherwise .XLS.
            If Trim(Dir("C:\EXCEL-MEA\" & PINO & ".XLSX", FileAttribute.Directory)) <> "" Then Kill("C:\EXCEL-MEA\" & PINO & ".XLSX")
        Else
            ' Dir called with FileAttribute.Directory also returns ordinary files that have no
            ' special attributes, so this test finds an existing workbook and Kill removes it.
            If Trim(Dir("C:\EXCEL-MEA\" & PINO & ".XLS", FileAttribute.Directory)) <> "" Then Kill("C:\EXCEL-MEA\" & PINO & ".XLS")
        End If
        '-----------------------------------------------------------------------
        Label59.Visible = True
        Label129.Visible = False
        Label130.Visible = False


        ' LOCAL and AZURE go through CheckDbConnecting. Any other GoVer opens the database here
        ' with the Jet 4.0 OLE DB provider and the password in PSWD.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            '-----------
            If PIQT = "PI" Then
                AdoPiFile()
                Mdb1 = OPIDIR & PINO & ".MDB;"
            End If
            '-----------
            If PIQT = "QT" Then
                AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB;"
            End If
            '-----------
            SqlString1 = "TABLE1"

            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            ' Mdb1 already ends in ";", so the password attribute follows it directly.
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")

            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer

            ' Index is set before Open because it is used with a server-side cursor and
            ' adCmdTableDirect. Rows are then read in ITMREC order.
            Rs1.Index = "ITMREC"
            ' PI and OD share this open. QT opens below with identical arguments.
            If PIQT = "PI" Or PIQT = "OD" Then
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If

            '-----------
            If PIQT = "QT" Then
                '---- Open QTDATA ----
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
        Else
            '-----------
            If PIQT = "PI" Then
                ' This path sets TempMdb and TempsqlStr and calls CheckDbConnecting. It then opens
                ' Rs1 on Conn1 with the same cursor, lock, index and table-direct options as the
                ' Jet branch.
                TempMdb = OPIDIR & PINO & ".MDB"
            End If
            '-----------
            If PIQT = "QT" Then
                TempMdb = OQtDir & PINO & ".MDB"
            End If
            '-----------
            TempsqlStr = "TABLE1"
            CheckDbConnecting()
            '-----------
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        End If
        '-----------------------------------------------------------------------
        FONTSZ2 = 11
        ' Each run starts measuring at 11-point Times New Roman, whatever size an earlier run
        ' ended on.
        FONTSZ = 11
        FONTNME = "TIMES NEW ROMAN"

        XFont = New System.Drawing.Font(FONTNME, FONTSZ)
        ' DifLen starts at 0, so the While test is true and at least one sizing pass runs.
        DifLen = 0
        ' J is the field index in the sizing pass and the line counter in the write pass. Each
        ' loop reassigns it.
        Dim J As Double
        ' This loop only repeats while the measured total is wider than 10773, that is, while
        ' DifLen is below 1. Each repeat drops the font one point and measures every row again.
        ' Once DifLen is 1 or more the loop ends, even when the font size was just lowered.
        While DifLen < 1
            BTL1WIDTH = 0                                       '

            ' FldLen1 to FldLen8 hold the widest measured value for sheet columns A to H. They are
            ' reset on every pass because a smaller font gives smaller widths.
            FldLen1 = 0                                     'BUT3 ITEM NO
            FldLen2 = 0                                      'BUT4 P/NO
            FldLen3 = 0                                     'BUT9 C/SNO

            FldLen4 = 0                                      'BUT7 QTY
            FldLen5 = 0                                         '5 MEA
            FldLen6 = 0                                        'SubTtl Qty * Mea
            FldLen7 = 0                                         '5 GW
            FldLen8 = 0                                        'SubTtl Qty * GW
            FldLen9 = 0

            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0

            PIRECNO = 1
            ' Requery restarts every pass from the first row, using the current font.
            Rs1.Requery()
            '-----------------------------------------------------------------------
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            While Rs1.EOF <> True
                ' Every field of the row is checked, not only the ones measured below.
                For J = 0 To Rs1.Fields.Count - 1
                    ' Nulls are overwritten in the table itself and saved by Update. Type 202 is
                    ' ADO adVarWChar, so text fields get "" and every other type gets 0. Without
                    ' this, MeasureString and the MEA * QTY and GW * QTY products below would be
                    ' handed DBNull.
                    If IsDBNull(Rs1.Fields(J)) Then
                        If Rs1.Fields(J).Type = 202 Then
                            Rs1.Fields(J).Value = ""
                        Else
                            Rs1.Fields(J).Value = 0
                        End If

                    End If
                Next
                ' Update runs for every row, so the replaced nulls are written back to TABLE1 in
                ' the database file, not only used for this export.
                Rs1.Update()
                '----------------
                BTLLEN = 0

                ' Column A is sized for the record number of the chosen index, CSREC when
                ' OptIndex1 is checked and ITMREC otherwise, followed by its separator.
                If OptIndex1.Checked Then
                    '----- Master Index by COSTOMER                    
                    Text61.Text = (g.MeasureString(Rs1.Fields("CSREC").Value & ". ", XFont).Width) * 15
                Else
                    '----- Originaly by Item Code Sheet
                    Text61.Text = (g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width) * 15
                End If
                ' FldLen1 to FldLen8 keep the widest value seen over all rows. Text61 to Text68
                ' only carry each row's measurement.
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                '--------- BUT4 1+5
                If OptNbr10.Checked Then
                    ' With OptNbr10 no number field is measured, so columns B and C stay at width
                    ' 0 for the whole pass.
                    FldLen2 = 0
                    FldLen3 = 0
                End If
                '--------- BUT4 1+5
                If OptNbr0.Checked Then
                    ' OptNbr0 to OptNbr3 each measure one number field into column B (PINBR, NBR,
                    ' OURNBR or FCTYNBR) and keep column C at 0.
                    Text62.Text = (g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width) * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                '--------- BUT4 2
                If OptNbr1.Checked Then
                    Text62.Text = (g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width) * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                '--------- BUT4 3
                If OptNbr2.Checked Then
                    Text62.Text = (g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width) * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                '--------- BUT4 4 (Same sa 10/5)
                If OptNbr3.Checked Then
                    Text62.Text = (g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width) * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                '--------- BUT4 1/5
                If OptNbr4.Checked Then
                    ' OptNbr4 to OptNbr9 measure two fields: the first into B through Text62 and
                    ' FldLen2, the second into C through Text63 and FldLen3. The pairs are PINBR
                    ' with NBR, OURNBR or FCTYNBR; NBR with OURNBR or FCTYNBR; and OURNBR with
                    ' FCTYNBR.
                    Text62.Text = (g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width) * 15 '
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = (g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width) * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '-------- BUT4 1/3
                If OptNbr5.Checked Then
                    Text62.Text = (g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width) * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = (g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width) * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '-------- BUT4 1/4
                If OptNbr6.Checked Then
                    Text62.Text = (g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width) * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = (g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width) * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '-------- BUT4 2/3
                If OptNbr7.Checked Then
                    Text62.Text = (g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width) * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = (g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width) * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '-------- BUT4 2/4
                If OptNbr8.Checked Then
                    Text62.Text = (g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width) * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = (g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width) * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '-------- BUT4 3/4
                If OptNbr9.Checked Then
                    Text62.Text = (g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width) * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = (g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width) * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                '---------------------------------------------------------------
                BndLin = 0
                '-------
                '--------- QTYM+15 (Input at SHIPADRS and ComsRec by HvePi) 
                Text64.Text = (g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width) * 15 + 30
                ' A fixed 30 is added to the QTY width, so a QTY measuring 40 is stored as 40 * 15
                ' + 30 = 630.
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                ' The MEA and GW columns reserve extra room equal to the measured width of "1PCS",
                ' and the subtotal columns the width of "SUBM" or "SUBG", all on the same
                ' width-times-15 scale.
                Text65.Text = ((g.MeasureString(Rs1.Fields("MEA").Value, XFont).Width) * 15) + (g.MeasureString("1PCS", XFont).Width) * 15
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                ' The subtotal width is measured on the computed product, not the stored fields.
                ' For example, MEA 1.5 and QTY 4 measures the value 6.
                Text66.Text = (g.MeasureString(Rs1.Fields("MEA").Value * Rs1.Fields("QTY").Value, XFont).Width) * 15 + (g.MeasureString("SUBM", XFont).Width) * 15
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                '------
                Text67.Text = ((g.MeasureString(Rs1.Fields("GW").Value, XFont).Width) * 15) + (g.MeasureString("1PCS", XFont).Width) * 15
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                Text68.Text = (g.MeasureString(Rs1.Fields("GW").Value * Rs1.Fields("QTY").Value, XFont).Width) * 15 + (g.MeasureString("SUBG", XFont).Width) * 15
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                '-----------------------------------------------------------------------
                Rs1.MoveNext()
            End While
            '-----------------------------------------------------------------------
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8
            ' 10773 is the total width budget for A to H in these units, and DifLen is what is
            ' left over. At 11 points a total of 10000 gives DifLen 773. A total of 11000 gives
            ' -227, so the font drops to 10 and the pass repeats.
            DifLen = 10773 - TtlWidth
            ' DifLen of 16 or more is spread over the columns. DifLen from 1 to 15 goes to the
            ' Else branch, which lowers and rebuilds the font and then ends the loop with EaMLen
            ' at 0.
            If DifLen >= 16 Then
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    ' Spare width is shared out equally. It is split 7 ways when a second number
                    ' column C is shown, and 6 ways otherwise. For example, DifLen 700 gives 100
                    ' per column with C, or about 116.7 without it.
                    EaMLen = DifLen / 7
                Else
                    EaMLen = DifLen / 6
                End If
                '-----------------------------------------------------------------------
                If EaMLen < 20 Then
                    ' A share under 20 means DifLen is below 140 with seven shares or below 120
                    ' with six. For DifLen 100 split 7 ways, EaMLen is about 14.3 and is kept.
                    ' FONTSZ drops by one, XFont is not rebuilt, and DifLen 14 ends the loop. The
                    ' lowered FONTSZ is still used for the totals row.
                    FONTSZ = FONTSZ - 1
                    DifLen = 14
                Else
                    EaMLen = EaMLen
                End If
                '-----------------------------------------------------------------------
            Else
                ' Below 9 points the face switches to SMALL FONTS. The font is rebuilt only while
                ' the size stays above 0.
                EaMLen = 0
                If FONTSZ <= 8 Then FONTNME = "SMALL FONTS"
                FONTSZ = FONTSZ - 1
                If FONTSZ > 0 Then XFont = New System.Drawing.Font(FONTNME, FONTSZ)
            End If
        End While
        '-----------------------------------------------------------------------
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        ' Each column width is the measured width plus the equal share, divided by 129.17118 to
        ' give the Excel ColumnWidth value. For example, FldLen1 600 with EaMLen 100 gives 700 /
        ' 129.17118, about 5.42.
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        ' Column C gets a width only for the two-number layouts OptNbr4 to OptNbr9. Otherwise it
        ' is set to 0.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            FldChr3 = (FldLen3 + EaMLen) / 129.17118
        Else
            FldChr3 = 0
        End If
        '-----------------------------------------------------------------------
        If OptNbr0.Checked Then
            FldChr1 = (FldLen1 + EaMLen) / 129.17118
            FldChr2 = (FldLen2 + EaMLen) / 129.17118
            FldChr3 = 0
        End If
        '-----------------------------------------------------------------------
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        FldChr5 = (FldLen5 + EaMLen) / 129.17118
        '-----------------------------------------------------------------------
        FldChr6 = (FldLen6 + EaMLen) / 129.17118
        FldChr7 = (FldLen7 + EaMLen) / 129.17118
        FldChr8 = (FldLen8 + EaMLen) / 129.17118

        '-----------------------------------------------
        If Version = "CN" Then
            ' The page height budget depends on both Version and paper type. PAGEREST holds what
            ' is left of the current page.
            If OptPaper0.Checked = True Then
                PAGEHIGH = 734.855 ' Bond_Paper
            Else
                PAGEHIGH = 669 ' Bank_Paper
            End If
        Else
            If OptPaper0.Checked = True Then
                PAGEHIGH = 805 ' BOND_PAPER
            Else
                PAGEHIGH = 734.855 ' Bank_Paper
            End If
        End If

        ' LINH is the height of one written line, and PAGEREST starts each page at the full
        ' PAGEHIGH. A line is written only while at least 22.92765 remains, which is 1.5 * LINH.
        LINH = 15.2851
        PAGEREST = PAGEHIGH

        ' SignHeight adds PAGEHIGH once for each page break inserted below.
        SignHeight = 0

        '-----------------------------------------------------------------------
        oXL = New Microsoft.Office.Interop.Excel.Application
        ' The widths derived above are applied to A to H of the first worksheet of a new workbook
        ' before any row is written.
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
        '-----------
        Text57.Text = 1 'Printed From Page 1
        ' Text57 is set to 1 with OptPage1 checked and Pag only grows from 1, so the Pag >= Text57
        ' test below is true on every page and TOPRINT is always "Y" in this method.
        OptPage1.Checked = True
        '-----------
        RowTrn = 0
        ' Rect at 1 makes the next kept row write the page title and column header first. RowTrn
        ' is the last sheet row used, and Pag is the current page number.
        Rect = 1
        J = 1
        Pag = 1
        ' TTGW, TTMEA and TTNW start at 0 and are printed in the totals row after the loop.
        TTGW = 0
        TTMEA = 0
        TTNW = 0
        '----------- Start Prinitng Hidin Table Data
        Rs1.MoveFirst()
        ' The write pass walks the same rows in ITMREC order. Every path, whether a row is skipped
        ' or written, reaches MoveNext, so the loop ends at EOF.
        While Rs1.EOF <> True
            '-----------------------------------------------------------------------
            '--------------------------------------------------------------------------
            Me.Text = " 資料庫共有 " & Rs1.RecordCount & " 筆資料, " & " 目前轉到第  " & Rs1.AbsolutePosition & " 筆 !!"
            '--------------------------------------------------------------------------
            If OptPSRec0.Checked = True Then
                ' With OptPSRec0 checked, rows with QTY 0 are skipped. Otherwise every row is
                ' written.
                If Rs1.Fields("QTY").Value <> 0 Then
                    ZEROP = "Y"
                Else
                    ZEROP = "N"
                End If
            Else '--- 全部(For PI Not Allowed Int as ALL Pkg Exist, since ShipAdrs only input QTY)
                ZEROP = "Y"
            End If

            If ZEROP = "Y" Then
                '-----------------------------------------------------------------------
                TtlLin = 1
                OMK = ""
                OMK2 = ""
                BndLin = 0

                TtlLin += BndLin  '
                '--------------------------------------------
                If OptPage1.Checked Then
                    If Pag >= Text57.Text Then
                        TOPRINT = "Y"
                        HAVEPRT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    If OptPage2.Checked Then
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
                '-----------------------------------------------------------------------
                If Rect = 1 Then
                    ' The first kept row writes the first-page title through PiMeaGwTitle, then
                    ' the column header, then its own line through PiMeaGwFldExcel with MTIT "2".
                    MTIT = "1"
                    PiMeaGwTitle()
                    PiMeaGwTle()
                    MTIT = "2"
                    PiMeaGwFldExcel()
                    Rs1.MoveNext()
                Else

                    ' When PAGEREST is too small, the break path lowers J by one so that Next
                    ' brings it back, and the same line is tried again on the new page. For TtlLin
                    ' 1: J is 1, the break sets it to 0, Next makes it 1 again, and the second try
                    ' writes the row.
                    For J = 1 To TtlLin
                        '-----------------------------------------------------------------------
                        '-----------------------------------------------------------------------
                        If PAGEREST >= 22.92765 Then
                            MTIT = "2"
                            MTIT = "2"
                            PiMeaGwFldExcel()
                        Else
                            J = J - 1
                            '-----------------------------
                            If PAGEREST < 0 Then PAGEREST = 0
                            Rect = 1
                            ' The footer takes a new row merged across A to H that holds the
                            ' current page number.
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "H" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            ' This draws a line along the top edge of the footer row.
                            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9

                            ' The footer row absorbs the unused height, so the next page's title
                            ' starts on a fresh sheet. For example, with PAGEREST at 10 the row
                            ' height is 15.2851 + 10 = 25.2851.
                            oXL.Range(Range1).RowHeight = LINH + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                            Pag += 1
                            '-----
                            SignHeight = SignHeight + PAGEHIGH
                            ' After the footer, the next page has its full height budget again and
                            ' Pag already holds its number.
                            PAGEREST = PAGEHIGH
                            MTIT = "1"
                            ' Later pages use ExcelTitle instead of PiMeaGwTitle, then repeat the
                            ' column header.
                            ExcelTitle()
                            PAGTRN = "Y"
                            PiMeaGwTle()
                        End If

                    Next
                    Rs1.MoveNext()
                End If
                '------------------------------------------------------------------------
            Else
                Rs1.MoveNext()
            End If
            '------------------------------------------------------------------------
        End While
        '-----------------------------------------------------------------------
        RowTrn = RowTrn + 2
        ' The totals row sits two rows below the last written row, leaving one row empty. It uses
        ' the FONTSZ left by the sizing pass.
        Range1 = "A" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ     'FONTSZ
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = "TOTAL MEA: " & TTMEA & " CFT NW: " & TTNW & " KGS  GW: " & TTGW & " KGS "
        '------------
        Me.Text = "EXCEL 現正與印表機溝通 !!   "

        ' The margins differ only in BottomMargin, which is 23.2 for A4 and 43.2 for Letter.
        If OptPaper0.Checked = True Then
            oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 40
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
            oSheet.PageSetup.CenterVertically = False
            oSheet.PageSetup.CenterVertically = True
        Else
            oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 40
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 43.2
            oSheet.PageSetup.CenterVertically = False
            oSheet.PageSetup.CenterVertically = True
        End If

        ' The extension here must match the one deleted at the start, since both are chosen by
        ' ExcelVer > 10; otherwise SaveAs would meet an older file.
        If ExcelVer > 10 Then
            oBook.SaveAs("C:\EXCEL-MEA\" & PINO & ".XLSX")
        Else
            oBook.SaveAs("C:\EXCEL-MEA\" & PINO & ".XLS")
        End If

        ' There is no Try block, so an exception before this point skips Close and Quit and leaves
        ' the Excel session started above running.
        oBook.Close()
        oXL.Quit()
        oXL = Nothing
        '-----------------------------------------------------------------------
        ControlHide()
        ' CmdEnd is placed with ScrRate for vertical values and ScrRate2 for horizontal ones. For
        ' example, ScrRate 1 gives a top of 1750 and a height of 900.
        CmdEnd.Visible = True
        CmdEnd.Text = "處理好了, 請點一下這裏 !!  材積重量表已被儲存到 C:\EXCEL-MEA  資料夾中了 !!!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 500
        CmdEnd.Height = ScrRate * 900
        CmdEnd.Width = ScrRate2 * 8600
        '-----------------------------------------------------------------------
    End Sub
#End Region
End Class
