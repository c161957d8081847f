' Builds an Excel order sheet for the factory whose code is in MFA and saves it as
' C:\EXCEL-ODR\<PINO>\<MFA>.XLSX. A first pass over the Rs1 rows for MFA measures every field's
' text with g.MeasureString and keeps the widest value per column in FldLen1–FldLen9. If the
' columns overrun the fixed width budget, or leave too little slack, the font shrinks and the pass
' repeats. The widths are then converted to Excel column widths. A second pass writes the rows
' through EngTitle, ClmTle and FldKind, which read shared fields such as MTIT, RowTrn, PAGEREST,
' xxi and Pag set here, and it inserts a footer row wherever a page fills. OdrP2, page setup and
' SaveAs follow.
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects MFA, PINO, Rs1, Rs8 and the Graphics g to be ready before the call. Every later step
    ''' runs only if Rs1 holds at least one row whose SFCTY equals MFA.
    ''' </summary>
    Sub Odrp()
        Me.Top = ScrRate * 0
        Me.Left = 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        ' Requery refreshes the recordset, and setting Index must come before Seek. If no CODE
        ' equals MFA, adSeekFirstEQ leaves Rs8 at EOF, and the else branch below handles that.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(MFA, SeekEnum.adSeekFirstEQ)

        ' The dealer value defaults to the text box. A matching Rs8 record replaces it with that
        ' record's SCSTDLR.
        MDLR = Trim(Text5(4).Text)
        If Rs8.EOF = False Then
            CSTMNAME = Trim(Rs8.Fields("NAME").Value) + " TEL:" + Trim(Rs8.Fields("TEL1").Value) + " FAX:" + Trim(Rs8.Fields("FAX1").Value)
            MADDA = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
            MDLR = Rs8.Fields("SCSTDLR").Value
        Else
            ' With no customer record, the header name and address become 60 blanks, so no values
            ' from an earlier call are left in them.
            CSTMNAME = Space(60)
            MADDA = Space(60)
            MDLR = MDLR
        End If

        ' Dir returns an empty string when the folder is absent. The root folder is created before
        ' the PINO subfolder because MkDir makes only one level.
        If Trim(Dir("C:\EXCEL-ODR", FileAttribute.Directory)) = "" Then
            MkDir("C:\EXCEL-ODR")
        End If

        If Trim(Dir("C:\EXCEL-ODR\" + PINO, FileAttribute.Directory)) = "" Then
            MkDir("C:\EXCEL-ODR\" + PINO)
        End If

        ' Seek places Rs1 on the first row whose SFCTY equals MFA. If there is none, Rs1 is at EOF
        ' and the method does nothing more.
        Rs1.Requery()
        Rs1.Index = "SFCTY"
        Rs1.Seek(MFA, SeekEnum.adSeekFirstEQ)

        If Rs1.EOF = False Then
            ' An existing output file is deleted first, so the later SaveAs writes a new file
            ' instead of meeting an old one.
            If Trim(Dir("C:\EXCEL-ODR\" + PINO + "\" + MFA + ".XLSX", FileAttribute.Normal)) <> "" Then
                Kill("C:\EXCEL-ODR\" + PINO + "\" + MFA + ".XLSX")
            End If
            ' QtyAll0 stays "Y" unless some row has BEODRQ above 0. The workbook is only built
            ' when it has become "N".
            QtyAll0 = "Y"
            FONTNME = "TIMES NEW ROMAN"
            FONTSZ = 11
            FONTSZ2 = 11

            ' Starting DifLen at 0 forces at least one measuring pass. The loop only ends once a
            ' pass leaves DifLen of 40 or more and EaMLen of 20 or more.
            DifLen = 0

            Dim i As Double

            Do While DifLen < 15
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

                If FONTSZ < 11 And FONTSZ > 9 Then
                    LENPCNT = 1
                Else
                    LENPCNT = 1
                End If

                ' The previous Font is disposed before a new one is made with the current name and
                ' size, so each pass does not leave a GDI font behind.
                If XFont IsNot Nothing Then XFont.Dispose()
                XFont = New Font(FONTNME, FONTSZ)

                ' The total is reset on each pass, so only the last pass, made with the final
                ' font, counts.
                TAMT = 0

                Rs1.Requery()
                Rs1.Index = "SFCTY"
                Rs1.Seek(MFA, SeekEnum.adSeekFirstEQ)

                ' Rows come in SFCTY order starting at MFA. The first row with another factory
                ' code jumps to the end, and MoveLast followed by MoveNext forces EOF to stop the
                ' loop.
                Do While Rs1.EOF = False
                    If Rs1.Fields("SFCTY").Value = MFA Then
                        If Rs1.Fields("BEODRQ").Value > 0 Then
                            QtyAll0 = "N"
                        End If

                        ' MeasureString width times 15 puts every column in the same units as the
                        ' 11800 budget below. The item number is measured with a trailing period
                        ' added.
                        Text6(1).Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * LENPCNT

                        If CDbl(Text6(1).Text) > FldLen1 Then
                            FldLen1 = CDbl(Text6(1).Text)
                        End If

                        ' The OptNbr choice decides which fields fill columns 2 and 3. Options 10
                        ' and 0–3 use column 2 at most and keep FldLen3 at 0, while options 4–9
                        ' measure a second field into column 3.
                        If OptNbr10.Checked = True Then
                            FldLen2 = 0
                            FldLen3 = 0
                        End If

                        If OptNbr0.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then
                                FldLen2 = CDbl(Text6(2).Text)
                            End If
                            FldLen3 = 0
                        End If

                        If OptNbr1.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(2).Text) > FldLen2 Then
                                FldLen2 = CDbl(Text6(2).Text)
                            End If

                            FldLen3 = 0
                        End If

                        If OptNbr2.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(2).Text) > FldLen2 Then
                                FldLen2 = CDbl(Text6(2).Text)
                            End If

                            FldLen3 = 0
                        End If

                        If OptNbr3.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then
                                FldLen2 = CDbl(Text6(2).Text)
                            End If

                            FldLen3 = 0
                        End If

                        If OptNbr4.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(2).Text) > FldLen2 Then
                                FldLen2 = CDbl(Text6(2).Text)
                            End If
                            Text6(3).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(3).Text) > FldLen3 Then
                                FldLen3 = CDbl(Text6(3).Text)
                            End If
                        End If
                        If OptNbr5.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(2).Text) > FldLen2 Then
                                FldLen2 = CDbl(Text6(2).Text)
                            End If
                            Text6(3).Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(3).Text) > FldLen3 Then
                                FldLen3 = CDbl(Text6(3).Text)
                            End If
                        End If

                        If OptNbr6.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(2).Text) > FldLen2 Then
                                FldLen2 = CDbl(Text6(2).Text)
                            End If

                            Text6(3).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(3).Text) > FldLen3 Then
                                FldLen3 = CDbl(Text6(3).Text)
                            End If
                        End If

                        If OptNbr7.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(2).Text) > FldLen2 Then
                                FldLen2 = CDbl(Text6(2).Text)
                            End If

                            Text6(3).Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(3).Text) > FldLen3 Then
                                FldLen3 = CDbl(Text6(3).Text)
                            End If
                        End If

                        If OptNbr8.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then
                                FldLen2 = CDbl(Text6(2).Text)
                            End If
                            Text6(3).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(3).Text) > FldLen3 Then
                                FldLen3 = CDbl(Text6(3).Text)
                            End If
                        End If
                        If OptNbr9.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(2).Text) > FldLen2 Then
                                FldLen2 = CDbl(Text6(2).Text)
                            End If
                            Text6(3).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT

                            If CDbl(Text6(3).Text) > FldLen3 Then
                                FldLen3 = CDbl(Text6(3).Text)
                            End If
                        End If

                        ' JMC rows carry 16 description fields and other case types carry 10. The
                        ' widest of all of them becomes column 4.
                        If CaseType = "JMC" Then
                            LineQty = 16
                        Else
                            LineQty = 10
                        End If

                        For i = 1 To LineQty

                            ' Format pads to two digits, so i = 3 gives the field name MATNME03.
                            DESVAR1 = "MATNME" + Format(i, "0#")

                            If Not IsDBNull(Rs1.Fields((DESVAR1)).Value) Then
                                Text6(4).Text = g.MeasureString(Rs1.Fields((DESVAR1)).Value, XFont).Width * 15 * LENPCNT
                            Else
                                ' A null description is treated as width 0, so it never widens the
                                ' column.
                                Text6(4).Text = 0
                            End If

                            If CDbl(Text6(4).Text) > FldLen4 Then
                                FldLen4 = CDbl(Text6(4).Text)
                            End If

                        Next

                        ' BndLin is cleared here. The output pass sets it to 1 for NTU to add one
                        ' line per record.
                        BndLin = 0

                        ' The quantity is measured with up to four decimals, plus 30 units of
                        ' padding.
                        Text6(5).Text = g.MeasureString(Format(Rs1.Fields("BEODRQ").Value, "####0.0###"), XFont).Width * 15 * LENPCNT + 30

                        If CDbl(Text6(5).Text) > FldLen5 Then
                            FldLen5 = CDbl(Text6(5).Text)
                        End If

                        Text6(6).Text = g.MeasureString(Rs1.Fields("PUNIT").Value, XFont).Width * 15 * LENPCNT

                        If CDbl(Text6(6).Text) > FldLen6 Then
                            FldLen6 = CDbl(Text6(6).Text)
                        End If

                        ' The OptDci choice fixes the decimals of the unit cost. TAMT uses the
                        ' same rounded cost, so the total matches the printed prices. For example,
                        ' with OptDci1, SCST 12.345 formats to 12.3, and 12.3 × BEODRQ is added.
                        If OptDci0.Checked = True Then
                            Text6(7).Text = g.MeasureString(Format(Rs1.Fields("SCST").Value, "##########"), XFont).Width * 15 * LENPCNT

                            TAMT = TAMT + (CDbl(Format(Rs1.Fields("SCST").Value, "#########0")) * Rs1.Fields("BEODRQ").Value)
                        Else
                            If OptDci1.Checked = True Then
                                Text6(7).Text = g.MeasureString(Format(Rs1.Fields("SCST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT

                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("SCST").Value, "#######0.0")) * Rs1.Fields("BEODRQ").Value)
                            Else
                                If OptDci3.Checked = True Then
                                    Text6(7).Text = g.MeasureString(Format(Rs1.Fields("SCST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT

                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("SCST").Value, "#####0.000")) * Rs1.Fields("BEODRQ").Value)
                                Else
                                    If OptDci4.Checked = True Then
                                        Text6(7).Text = g.MeasureString(Format(Rs1.Fields("SCST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT

                                        TAMT = TAMT + (CDbl(Format(Rs1.Fields("SCST").Value, "####0.0000")) * Rs1.Fields("BEODRQ").Value)
                                    Else
                                        Text6(7).Text = g.MeasureString(Format(Rs1.Fields("SCST").Value, "######0.00"), XFont).Width * 15 * LENPCNT

                                        TAMT = TAMT + (CDbl(Format(Rs1.Fields("SCST").Value, "######0.00")) * Rs1.Fields("BEODRQ").Value)

                                    End If
                                End If
                            End If
                        End If

                        ' Column 7 keeps the widest formatted cost. Column 8 below measures the
                        ' quantity × cost amount with two decimals, using the unrounded cost.
                        If CDbl(Text6(7).Text) > FldLen7 Then
                            FldLen7 = CDbl(Text6(7).Text)
                        End If

                        Text6(8).Text = g.MeasureString(Format(Rs1.Fields("BEODRQ").Value * Rs1.Fields("SCST").Value, "######0.00"), XFont).Width * 15 * LENPCNT

                        If CDbl(Text6(8).Text) > FldLen8 Then
                            FldLen8 = CDbl(Text6(8).Text)
                        End If

                        ' The dealer text is the same for every row, but it is measured per row
                        ' with the current font.
                        Text6(9).Text = g.MeasureString(MDLR, XFont).Width * 15 * LENPCNT
                        If CDbl(Text6(9).Text) > FldLen9 Then
                            FldLen9 = CDbl(Text6(9).Text)
                        End If

                        ' Every matching row gets the dealer value in SCSTDLR and is saved with
                        ' Update. This happens again on each pass, with the same value.
                        Rs1.Fields("SCSTDLR").Value = MDLR

                        Rs1.Update()
                        Rs1.MoveNext()
                    Else
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If
                Loop

                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2

                ' The slack is the 11800 budget minus the measured total and a 40-unit margin. For
                ' example, a total of 11000 leaves 760.
                DifLen = 11800 - TtlWidth - 40

                If DifLen >= 40 Then

                    If Not (OptNbr10.Checked = True) And Not (OptNbr0.Checked = True) And Not (OptNbr1.Checked = True) And Not (OptNbr2.Checked = True) And Not (OptNbr3.Checked = True) Then
                        ' The slack is shared among the columns, over 10 when column 3 is in use
                        ' and over 9 when it is not. For example, 760 / 10 gives EaMLen 76.
                        EaMLen = Int(DifLen / 10)
                    Else
                        EaMLen = Int(DifLen / 9)
                    End If

                    ' A share under 20 units counts as too tight. The font drops one point, and
                    ' DifLen 14 keeps the loop running. For example, a slack of 150 with column 3
                    ' in use gives 15, so the font shrinks.
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 1
                        DifLen = 14
                    Else
                        EaMLen = EaMLen
                    End If

                Else

                    ' When the text overruns, or the slack is between 0 and 39, the font also
                    ' shrinks by one point. Once the size is already 8 or less, the font name
                    ' switches to SMALL FONTS.
                    If FONTSZ <= 8 Then
                        FONTNME = "SMALL FONTS"
                    End If
                    FONTSZ = FONTSZ - 1
                    DifLen = 14
                End If
            Loop

            If QtyAll0 = "N" Then
                ' Dividing by 129.17118 turns measured units into Excel character widths. Columns
                ' 1–4 get the full slack share and the others get half. For example, FldLen1 1200
                ' with EaMLen 76 gives 1276 / 129.17118 ≈ 9.88.
                FldChr1 = (FldLen1 + EaMLen) / 129.17118
                FldChr2 = (FldLen2 + EaMLen) / 129.17118

                ' Column C gets width 0 when option 10 or options 0–3 are chosen, because they
                ' fill no third number column.
                If Not (OptNbr10.Checked = True) And Not (OptNbr0.Checked = True) And Not (OptNbr1.Checked = True) And Not (OptNbr2.Checked = True) And Not (OptNbr3.Checked = True) Then
                    FldChr3 = (FldLen3 + EaMLen) / 129.17118
                Else
                    FldChr3 = 0
                End If

                FldChr4 = (FldLen4 + EaMLen) / 129.17118
                FldChr5 = (FldLen5 + EaMLen / 2) / 129.17118
                FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
                FldChr7 = (FldLen9 + EaMLen / 2) / 129.17118
                FldChr8 = (FldLen7 + EaMLen / 2) / 129.17118

                If PRTFORM = "ODPRNT" Then
                    FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
                    FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118
                Else
                    FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
                    FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118
                End If

                ' Page and line heights are in points, the same unit as RowHeight. PAGEREST tracks
                ' the height left on the current page and SignHeight adds up the full pages
                ' already used.
                PAGEHIGH = 805
                LINH = 15.2851
                PAGEREST = PAGEHIGH
                SignHeight = 0

                ' A new Excel instance is started with one new workbook, and its first worksheet
                ' receives all the output.
                oXL = New Excel.Application

                oBook = oXL.Workbooks.Add

                oSheet = oBook.Worksheets(1)

                ' A width set on a row-1 cell applies to its whole column.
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

                '-- Major loop start

                If FSTPRT <> "STOP" Then
                    ' RowTrn is the last sheet row written, DD counts records for the caption, Pag
                    ' is the current page number and Rect selects the title branch below.
                    RowTrn = 0
                    Rect = 1

                    DD = 1
                    Pag = 1

                    i = 1
                    xxi = i

                    ' Rs1 is rewound to the first MFA row for the output pass.
                    Rs1.Requery()
                    Rs1.Index = "SFCTY"
                    Rs1.Seek(MFA, SeekEnum.adSeekFirstEQ)

                    Do While Rs1.EOF = False

                        ' Each record takes one line for its first description, and more lines are
                        ' added below.
                        TtlLin = 1

                        If Rs1.Fields("SFCTY").Value = MFA Then

                            ' The caption shows progress. RecordCount is the whole recordset, not
                            ' just the MFA rows.
                            Me.Text = "轉換工廠  " & MFA & "到 C:\EXCEL-ODR\" & PINO & " 的目錄 -- 共有  " & Rs1.RecordCount & "  筆資料 !!   目前轉到第   " & DD & "  筆 !! 檔名: " & MFA & ".XLSX"

                            ' Rows whose quantity rounds to 0 at four decimals, or is negative,
                            ' are skipped. For example, 0.00004 formats to "0" and is not printed.
                            If CDbl(Format(Rs1.Fields("BEODRQ").Value, "####0.####")) <= CDbl(Format(0, "####0.####")) Then
                                Rs1.MoveNext()
                                DD = DD + 1
                            Else

                                If CaseType = "JMC" Then
                                    LineQty = 16
                                Else
                                    LineQty = 10
                                End If

                                ' Each non-blank description after the first adds a line. For
                                ' example, a JMC row with MATNME02 and MATNME05 filled takes 3
                                ' lines.
                                For Lti = 1 To LineQty
                                    DESVAR1 = "MATNME" + Format(Lti, "0#")
                                    If Lti > 1 Then

                                        If Not IsDBNull(Rs1.Fields((DESVAR1)).Value) AndAlso Trim(Rs1.Fields((DESVAR1)).Value) <> "" Then
                                            TtlLin = TtlLin + 1
                                        End If

                                    End If
                                Next

                                If CaseType = "NTU" Then
                                    BndLin = 1
                                End If

                                TtlLin = TtlLin + BndLin

                                ' When Rect is 1, the record is written with titles first: MTIT
                                ' "0" on page 1 and "1" after it, then column titles, then FldKind
                                ' with MTIT "1". That consumes one record.
                                If Rect = 1 Then
                                    FF = 1
                                    If Pag = 1 Then
                                        MTIT = "0"
                                        EngTitle()
                                    Else
                                        MTIT = "1"
                                        EngTitle()
                                    End If

                                    ClmTle()
                                    MTIT = "1"
                                    FldKind()
                                    Rs1.MoveNext()
                                    DD = DD + 1

                                Else
                                    ' Otherwise the record's lines are emitted one at a time
                                    ' through FldKind with MTIT "2", as long as PAGEREST still
                                    ' holds at least one line height.
                                    For i = 1 To TtlLin
                                        xxi = i

                                        If PAGEREST >= LINH Then
                                            MTIT = "2"
                                            FldKind()
                                        Else
                                            ' Lowering i makes the For loop repeat the same line
                                            ' after the page break. xxi mirrors i for the helper
                                            ' methods.
                                            i = i - 1
                                            xxi = i

                                            RowTrn = RowTrn + 1

                                            ' The footer row spans columns A to J, merged and
                                            ' centred, with a top border.
                                            Range1 = "A" & RowTrn
                                            Range2 = "J" & RowTrn

                                            XFont = New Font("TIMES NEW ROMAN", 10)

                                            oXL.Range(Range1, Range2).Merge()
                                            oXL.Range(Range1).HorizontalAlignment = 3
                                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                            oXL.Range(Range1).Font.Size = 10
                                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                                            ' The footer row is one line tall plus all the height
                                            ' left on the page, so the next title starts a new
                                            ' page. For example, PAGEREST 10 gives a row height of
                                            ' 25.2851.
                                            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST

                                            ' The footer shows the page number and the
                                            ' continuation label, and the page counter then moves
                                            ' on.
                                            oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                                            Pag = Pag + 1

                                            ' A full page is added to SignHeight and the remaining
                                            ' height is reset before the new page's titles.
                                            SignHeight = SignHeight + PAGEHIGH
                                            PAGEREST = PAGEHIGH

                                            MTIT = "1"
                                            EngTitle()

                                            ' PAGTRN is set to "Y" before ClmTle writes the column
                                            ' titles on the new page.
                                            PAGTRN = "Y"
                                            ClmTle()
                                        End If

                                    Next

                                    ' The record is consumed only after all of its lines have been
                                    ' written.
                                    Rs1.MoveNext()
                                    DD = DD + 1
                                End If

                            End If

                        Else
                            ' Reaching another factory code ends the loop in the same way as the
                            ' first pass, and the caption counter resets.
                            Rs1.MoveLast()
                            Rs1.MoveNext()
                            DD = 1
                        End If

                    Loop

                    ' OdrP2 runs after every record row is on the sheet and before page setup and
                    ' saving.
                    OdrP2()

                    Me.Text = "EXCEL 現正與印表機溝通 !!   "

                    ' The sheet is A4, with margins in points and page breaks shown.
                    oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                    oSheet.DisplayPageBreaks = True
                    oSheet.PageSetup.LeftMargin = 28
                    oSheet.PageSetup.RightMargin = 1
                    oSheet.PageSetup.TopMargin = 28.8
                    oSheet.PageSetup.BottomMargin = 23.2

                    '-- Save Excel Data

                    oSheet.SaveAs("C:\EXCEL-ODR\" + PINO + "\" + MFA + ".XLSX")

                    ' The workbook is closed after SaveAs, and the application reference is
                    ' released.
                    oBook.Close()
                    oXL = Nothing

                End If

            End If

        End If

    End Sub

End Class
