' Builds a printable invoice as a new Excel workbook from the rows of the shared Rs4 recordset,
' with each item laid out over one or more sheet rows and pages broken by tracking the height left
' on the page. For the STA, STB and STM case types the amounts are first recalculated, and the
' user may cancel. The method then sizes ten columns from measured field lengths and walks Rs4.
' For each row with a nonzero quantity it counts the lines the item needs, writes remark rows, and
' hands each line to FldKind, which reads the shared counters RowTrn, PAGEREST, MTIT and xxi that
' this method keeps current. After the loop, some print forms get ExcelInvP3, RT cases save their
' totals to the PIRECORD table, and the finished sheet is given page setup and shown to the user.
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    Public Sub ExcelInvP()
        ' ToPrt defaults to "Y", so only the recalculation prompt below can stop the export; every
        ' other case type goes straight to printing.
        ToPrt = "Y"
        If QuareTecMdl01.CaseType = "STA" Or QuareTecMdl01.CaseType = "STB" Or QuareTecMdl01.CaseType = "STM" Then
            ' The recalculation runs before any connection is closed, because the comparison below
            ' and the later loop both depend on the state it leaves in Rs4.
            Rs4ChangeToRs7ThenToRs4()
            ' When the recalculated value differs from the stored one, the three recalculated
            ' totals are put in the form caption, and a Yes/No box (MsgBox style 4) asks whether
            ' to go on; answering No sets ToPrt to "N".
            If NewDci <> ExpTableStru.MDCI Then
                Text = " 總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & System.Convert.ToString(TAMTCBC) & "  [成交價]: " & TAMT
                QuareTecMdl01.MsgResponse = MsgBox("此張 INVOICE 重算後金額如最上面所示 ! [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", 4)
                If QuareTecMdl01.MsgResponse = MsgBoxResult.Yes Then ToPrt = "Y" Else ToPrt = "N"
            End If
        End If
        ' On cancel, the open record sets and the form are closed before CallPiRcReturnToPkstm
        ' runs, so no workbook is ever created.
        If ToPrt <> "Y" Then
            CloseRsConn()
            Close()
            CallPiRcReturnToPkstm()
        Else
            ' Rs1 and its connection are no longer needed once printing is confirmed; RsOp1 = "N"
            ' records that they are closed so that other code does not close them again.
            QuareTecMdl01.Rs1.Close()
            QuareTecMdl01.Conn1.Close()
            QuareTecMdl01.RsOp1 = "N"
            ' Both Mexico forms adjust quantities before any layout, because the line counts and
            ' totals below read the values MexicoQty leaves behind.
            If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then MexicoQty()
            Dim I As Integer
            ' Hides the controls named Label1 or Text1 followed by I, for example I = 5 gives
            ' "Label15" and "Text15", so I = 0 to 30 covers Label10 through Label130; each of
            ' these names must exist on the form, since a missing name yields Nothing.
            For I = 0 To 30
                Me.Controls("Label1" & System.Convert.ToString(I)).Visible = False
                Me.Controls("Text1" & System.Convert.ToString(I)).Visible = False
            Next
            ControlHide()
            ' ExcelInvFldLen must run first because it fills FldLen1 to FldLen9 and EaMLen, which
            ' the column widths below are derived from.
            ExcelInvFldLen()
            ' Converts a measured length plus padding into an Excel column width. Example: FldLen1
            ' = 1000 and EaMLen = 200 give 1200 / 129.17118 ≈ 9.29.
            FldChr1 = (FldLen1 + EaMLen) / 129.17118
            FldChr2 = (FldLen2 + EaMLen) / 129.17118
            ' Column C keeps a width only when none of the seven OptNbr options is checked, or, if
            ' one is, only for RT cases with OptRmk0 checked; otherwise its width is 0, so column
            ' C collapses out of the printout.
            If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                FldChr3 = (FldLen3 + EaMLen) / 129.17118
            Else
                If QuareTecMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
                    FldChr3 = (FldLen3 + EaMLen) / 129.17118
                Else
                    FldChr3 = 0
                End If
            End If
            FldChr4 = (FldLen4 + EaMLen) / 129.17118
            ' Columns E to J receive only half of the padding. Example: FldLen5 = 1000 and EaMLen
            ' = 200 give 1100 / 129.17118 ≈ 8.52.
            FldChr5 = (FldLen5 + EaMLen / 2) / 129.17118
            FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
            FldChr7 = (FldLen9 + EaMLen / 2) / 129.17118
            FldChr8 = (FldLen7 + EaMLen / 2) / 129.17118
            FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
            FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118
            ' PAGEHIGH is the usable height of one page. It depends on both the Version setting
            ' and the paper option, and it is the budget that PAGEREST counts down from on each
            ' page.
            If QuareTecMdl01.Version = "CN" Then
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
            ' Every remark and item line uses a row height of LINH; SignHeight and RowTrn restart
            ' at zero because they accumulate over the whole document.
            LINH = 16
            PAGEREST = PAGEHIGH
            QuareTecMdl01.SignHeight = 0
            RowTrn = 0
            ' A fresh Excel instance and workbook are created on each call; oXL, oBook and oSheet
            ' are shared with the helper methods that write into the sheet.
            oXL = New Excel.Application
            oBook = oXL.Workbooks.Add
            oSheet = oBook.Worksheets(1)
            oXL.Windows.Application.ActiveWindow.DisplayGridlines = False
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
            ' Rect, Pag and EndRec set up the first pass. With Pag = 1, the first title block
            ' receives MTIT = "0", and EndRec stays "N" until the cursor reaches the last record.
            HAVEPRT = "Y"
            Rect = 1
            Pag = 1
            ExpTableStru.EndRec = "N"
            ' For the ST case types, Rs4 is requeried and re-indexed, so rows come out in BRCN
            ' order when TaxIndex is "Y" and in ITMREC order otherwise; other case types use Rs4
            ' as it already stands.
            If QuareTecMdl01.CaseType = "STA" Or QuareTecMdl01.CaseType = "STB" Or QuareTecMdl01.CaseType = "STM" Then
                If TaxIndex = "Y" Then
                    QuareTecMdl01.Rs4.Requery()
                    QuareTecMdl01.Rs4.Index = "BRCN"
                Else
                    QuareTecMdl01.Rs4.Requery()
                    QuareTecMdl01.Rs4.Index = "ITMREC"
                End If
            End If
            ' Trec is taken once before the loop and serves only as the denominator for the
            ' progress bar.
            Trec = QuareTecMdl01.Rs4.RecordCount
            QuareTecMdl01.Rs4.MoveFirst()
            NowRec = 1
            ShowProgressBar()
            While Not QuareTecMdl01.Rs4.EOF
                ' Progress is the share of records reached. Example: NowRec = 3 of Trec = 12 gives
                ' 25, which CInt rounds to a whole percent.
                ProgressBar1.Value = CInt((NowRec / Trec) * 100)
                LabelBar.Text = "步驟 (3) 資料庫共有 " & System.Convert.ToString(Trec) & " 筆資料, " & vbCrLf & "做到 第 " & System.Convert.ToString(NowRec) & " 筆. 完成 " & System.Convert.ToString(ProgressBar1.Value) & "%"
                ' TtlLin starts at 1 for the item's first line. Extra description, brand and NCM
                ' lines are then added to it, and the total decides how many times FldKind runs
                ' for this record.
                TtlLin = 1
                ' Rows with a zero PSHQTY produce no output at all; the Else at the end only
                ' advances the cursor and checks for the last record.
                If QuareTecMdl01.Rs4.Fields("PSHQTY").Value <> 0 Then
                    ' OMK3 is a bold title row taken from the first 70 characters of OTL1. It is
                    ' blanked for ST cases when TaxIndex is "Y", and it is also blank whenever
                    ' OTL1 is null or empty.
                    If QuareTecMdl01.CaseType = "STA" Or QuareTecMdl01.CaseType = "STB" Or QuareTecMdl01.CaseType = "STM" Then
                        If TaxIndex = "Y" Then
                            OMK3 = ""
                        Else
                            If IsDBNull(QuareTecMdl01.Rs4.Fields("OTL1").Value) = False AndAlso QuareTecMdl01.Rs4.Fields("OTL1").Value <> "" Then OMK3 = Mid(QuareTecMdl01.Rs4.Fields("OTL1").Value, 1, 70) Else OMK3 = ""
                        End If
                    Else
                        If IsDBNull(QuareTecMdl01.Rs4.Fields("OTL1").Value) = False AndAlso QuareTecMdl01.Rs4.Fields("OTL1").Value <> "" Then OMK3 = Mid(QuareTecMdl01.Rs4.Fields("OTL1").Value, 1, 70) Else OMK3 = ""
                    End If
                    ' OMK and OMK2 hold up to 90 characters each from BTL1 and BTL2. They are
                    ' filled only for ST cases and are empty for every other case type.
                    If QuareTecMdl01.CaseType = "STA" Or QuareTecMdl01.CaseType = "STB" Or QuareTecMdl01.CaseType = "STM" Then
                        If IsDBNull(QuareTecMdl01.Rs4.Fields("BTL1").Value) = False AndAlso QuareTecMdl01.Rs4.Fields("BTL1").Value <> "" Then OMK = Mid(QuareTecMdl01.Rs4.Fields("BTL1").Value, 1, 90) Else OMK = ""
                        If IsDBNull(QuareTecMdl01.Rs4.Fields("BTL2").Value) = False AndAlso QuareTecMdl01.Rs4.Fields("BTL2").Value <> "" Then OMK2 = Mid(QuareTecMdl01.Rs4.Fields("BTL2").Value, 1, 90) Else OMK2 = ""
                    Else
                        OMK = ""
                        OMK2 = ""
                    End If
                    ' SKINVSP checks only the second SDES field, so its items span at most two
                    ' description lines.
                    If ExpTableStru.PRTFORM = "SKINVSP" Then
                        For I = 1 To 2
                            DESVAR1 = "SDES" & Format(I, "##")
                            If I > 1 Then If IsDBNull(QuareTecMdl01.Rs4.Fields(DESVAR1).Value) = False AndAlso Trim(QuareTecMdl01.Rs4.Fields(DESVAR1).Value) <> "" Then TtlLin = TtlLin + 1
                        Next
                    Else
                        For I = 1 To 10
                            If OptDes0.Checked = True Then
                                DESVAR1 = "DESP" & Format(I, "##")
                            ElseIf OptDes1.Checked = True Then
                                DESVAR1 = "DESE" & Format(I, "##")
                            ElseIf OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format(I, "##")
                            Else
                                DESVAR1 = "DES" & Format(I, "##")
                            End If
                            If I > 1 Then
                                ' A null description field is written back as an empty string and
                                ' saved through Update, so this counting pass also changes the
                                ' database row.
                                If IsDBNull(QuareTecMdl01.Rs4.Fields(DESVAR1).Value) Then
                                    QuareTecMdl01.Rs4.Fields(DESVAR1).Value = ""
                                    QuareTecMdl01.Rs4.Update()
                                End If
                                ' Each nonblank extra description adds one line. Example: DESP2
                                ' and DESP3 filled and the rest blank add 2, so TtlLin becomes 3.
                                If IsDBNull(QuareTecMdl01.Rs4.Fields(DESVAR1).Value) = False And Trim(QuareTecMdl01.Rs4.Fields(DESVAR1).Value) <> "" Then TtlLin = TtlLin + 1
                            End If
                        Next
                    End If
                    ' For ELBEFEN on the PIFBND form, a brand line always counts as exactly one
                    ' line. If the measured brand text is wider than FldLen4, FldLen4 is widened
                    ' to fit it instead of wrapping.
                    If QuareTecMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                        If OptBnd1.Checked = True Then
                            If IsDBNull(QuareTecMdl01.Rs4.Fields("FBND").Value) = False Then Text64.Text = g.MeasureString(Trim(QuareTecMdl01.Rs4.Fields("FBND").Value) & "BRAND: ", XFont).Width * 15 Else Text64.Text = 0
                            If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text) : BndLin = 1 Else BndLin = 1
                        Else
                            BndLin = 0
                        End If
                    Else
                        If OptBnd1.Checked = True Then
                            If IsDBNull(QuareTecMdl01.Rs4.Fields("BRAND").Value) = False Then
                                ' The brand, the models and the year are measured together and
                                ' also in two halves; the full width decides the line count, and
                                ' the halves stay in Text610 and Text611 for later use.
                                Text64.Text = g.MeasureString(Trim(QuareTecMdl01.Rs4.Fields("BRAND").Value) & Trim(QuareTecMdl01.Rs4.Fields("MODELA").Value) & Trim(QuareTecMdl01.Rs4.Fields("MODELB").Value) & Trim(QuareTecMdl01.Rs4.Fields("YEA").Value), XFont).Width * 15
                                Text610.Text = g.MeasureString(Trim(QuareTecMdl01.Rs4.Fields("BRAND").Value) & Trim(QuareTecMdl01.Rs4.Fields("MODELA").Value), XFont).Width * 15
                                Text611.Text = g.MeasureString(Trim(QuareTecMdl01.Rs4.Fields("MODELB").Value) & Trim(QuareTecMdl01.Rs4.Fields("YEA").Value), XFont).Width * 15
                            Else
                                Text64.Text = 0 : Text610.Text = 0 : Text611.Text = 0
                            End If
                            ' A measured width of 0 adds no brand line; a width narrower than
                            ' FldLen4 fits on 1 line, and anything else takes 2. Example: a width
                            ' of 1800 against a FldLen4 of 1500 gives BndLin = 2.
                            If CDbl(Text64.Text) > 0 Then If CDbl(Text64.Text) < FldLen4 Then BndLin = 1 Else BndLin = 2 Else BndLin = 0
                        Else
                            BndLin = 0
                        End If
                    End If
                    TtlLin = TtlLin + BndLin
                    ' For RT cases with Text58 set to "Y", an item with a nonblank NCMNBR gets one
                    ' extra line, except on the MEXICOPI and PRCEXCEL forms.
                    If ExpTableStru.PRTFORM <> "MEXICOPI" And ExpTableStru.PRTFORM <> "PRCEXCEL" Then
                        If QuareTecMdl01.CaseType = "RT" And Text58.Text = "Y" Then If Trim(QuareTecMdl01.Rs4.Fields("NCMNBR").Value) <> "" Then NcmLin = 1 Else NcmLin = 0 Else NcmLin = 0
                    Else
                        NcmLin = 0
                    End If
                    TtlLin = TtlLin + NcmLin
                    ' NcmLin is recomputed here for ELLEVAN. Because one CaseType cannot be both
                    ' RT and ELLEVAN, at most one of the two additions is nonzero.
                    If QuareTecMdl01.CaseType = "ELLEVAN" And Text58.Text = "Y" Then If Trim(QuareTecMdl01.Rs4.Fields("NCMNBR").Value) <> "" Then NcmLin = 1 Else NcmLin = 0 Else NcmLin = 0
                    TtlLin = TtlLin + NcmLin
                    ' When Rect is 1, titles and remark rows are written and every line goes to
                    ' FldKind with no page-fit test; the Else branch tests the space left on the
                    ' page before each line.
                    If Rect = 1 Then
                        ' Both paths call ExcelTitle, and only MTIT differs: "0" for the first
                        ' page and "1" for any later one.
                        If Pag = 1 Then MTIT = "0" : ExcelTitle() Else MTIT = "1" : ExcelTitle()

                        ' XFont is rebuilt after the title so that later width measurements use
                        ' the body font size FONTSZ.
                        XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        ExcelClmTle()
                        If Pag = 1 Then
                            ' The two header lines Text820 and Text821 go out only on page 1. The
                            ' bottom border goes on Text820's row only when Text821 is blank, so
                            ' the block is closed by exactly one bottom line.
                            If Trim(Text820.Text) <> "" Then
                                RowTrn = RowTrn + 1
                                Range1 = "A" & System.Convert.ToString(RowTrn)
                                Range2 = "J" & System.Convert.ToString(RowTrn)
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 3
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                If Trim(Text821.Text) = "" Then oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                                oXL.Range(Range1).RowHeight = LINH
                                oXL.Range(Range1).Text = Text820.Text
                                PAGEREST = PAGEREST - LINH
                            End If
                            If Trim(Text821.Text) <> "" Then
                                RowTrn = RowTrn + 1
                                Range1 = "A" & System.Convert.ToString(RowTrn)
                                Range2 = "J" & System.Convert.ToString(RowTrn)
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 3
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                                oXL.Range(Range1).RowHeight = LINH
                                oXL.Range(Range1).Text = Text821.Text
                                PAGEREST = PAGEREST - LINH
                            End If
                        End If
                        ' The Text874 row leaves columns A to D blank and shows the text centered
                        ' across E to J. The same row is written again after every page break
                        ' below.
                        If IsDBNull(Text874.Text) = False And Trim(Text874.Text) <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & System.Convert.ToString(RowTrn)
                            Range2 = "D" & System.Convert.ToString(RowTrn)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Text = ""
                            Range1 = "E" & System.Convert.ToString(RowTrn)
                            Range2 = "J" & System.Convert.ToString(RowTrn)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Text = Text874.Text
                            PAGEREST = PAGEREST - LINH
                        End If
                        ' Each remark row spans A to J, costs one LINH from PAGEREST, and
                        ' increments RowTrn; FldKind reads RowTrn and PAGEREST to decide where to
                        ' write next.
                        If OMK3 <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & System.Convert.ToString(RowTrn)
                            Range2 = "J" & System.Convert.ToString(RowTrn)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlGeneral
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = True
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlContinuous
                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Text = OMK3
                            PAGEREST = PAGEREST - LINH
                        End If
                        If OMK <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & System.Convert.ToString(RowTrn)
                            Range2 = "J" & System.Convert.ToString(RowTrn)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlGeneral
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ2
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            ' OMK takes a bottom border only when OMK2 is blank, so a pair of
                            ' remark lines shares a single closing line.
                            If Trim(OMK2) = "" Then oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Text = OMK
                            PAGEREST = PAGEREST - LINH
                        End If
                        If OMK2 <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & System.Convert.ToString(RowTrn)
                            Range2 = "J" & System.Convert.ToString(RowTrn)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlGeneral
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ2
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Text = OMK2
                            PAGEREST = PAGEREST - LINH
                        End If
                        MTIT = "1"
                        ' xxi passes the line number within the item to FldKind, which uses it
                        ' together with the MTIT value set just before.
                        For I = 1 To TtlLin
                            xxi = I : FldKind()
                        Next
                        QuareTecMdl01.Rs4.MoveNext()
                        NowRec = NowRec + 1
                    Else
                        For I = 1 To TtlLin
                            xxi = I
                            If I = 1 Then
                                OmkLin = 1.5
                                If OMK3 <> "" Then OmkLin = OmkLin + 1
                                If OMK <> "" Then OmkLin = OmkLin + 1
                                If OMK2 <> "" Then OmkLin = OmkLin + 1
                            Else
                                OmkLin = 1.5
                            End If
                            ' If the line fits, the remark rows go first and the line is then
                            ' written through FldKind with MTIT = "2".
                            If PAGEREST >= LINH * OmkLin Then
                                If I = 1 Then
                                    If OMK3 <> "" Then
                                        RowTrn = RowTrn + 1
                                        Range1 = "A" & System.Convert.ToString(RowTrn)
                                        Range2 = "J" & System.Convert.ToString(RowTrn)
                                        oXL.Range(Range1, Range2).Merge()
                                        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlGeneral
                                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                        oXL.Range(Range1).Font.Size = FONTSZ
                                        oXL.Range(Range1).Font.Bold = True
                                        oXL.Range(Range1).VerticalAlignment = 3
                                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlContinuous
                                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                                        oXL.Range(Range1).RowHeight = LINH
                                        oXL.Range(Range1).Text = OMK3
                                        PAGEREST = PAGEREST - LINH
                                    End If
                                    If OMK <> "" Then
                                        RowTrn = RowTrn + 1
                                        Range1 = "A" & System.Convert.ToString(RowTrn)
                                        Range2 = "J" & System.Convert.ToString(RowTrn)
                                        oXL.Range(Range1, Range2).Merge()
                                        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlGeneral
                                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                        oXL.Range(Range1).Font.Size = FONTSZ2
                                        oXL.Range(Range1).Font.Bold = False
                                        oXL.Range(Range1).VerticalAlignment = 3
                                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                        If Trim(OMK2) = "" Then oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                                        oXL.Range(Range1).RowHeight = LINH
                                        oXL.Range(Range1).Text = OMK
                                        PAGEREST = PAGEREST - LINH
                                    End If
                                    If OMK2 <> "" Then
                                        RowTrn = RowTrn + 1
                                        Range1 = "A" & System.Convert.ToString(RowTrn)
                                        Range2 = "J" & System.Convert.ToString(RowTrn)
                                        oXL.Range(Range1, Range2).Merge()
                                        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlGeneral
                                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                        oXL.Range(Range1).Font.Size = FONTSZ2
                                        oXL.Range(Range1).Font.Bold = False
                                        oXL.Range(Range1).VerticalAlignment = 3
                                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                                        oXL.Range(Range1).RowHeight = LINH
                                        oXL.Range(Range1).Text = OMK2
                                        PAGEREST = PAGEREST - LINH
                                    End If
                                End If
                                MTIT = "2"
                                FldKind()
                            Else
                                I = I - 1
                                ' PAGEREST can be negative at this point; clamping it to 0 keeps
                                ' the footer row at least LINH tall.
                                If PAGEREST < 0 Then PAGEREST = 0
                                RowTrn = RowTrn + 1
                                Range1 = "A" & System.Convert.ToString(RowTrn)
                                Range2 = "J" & System.Convert.ToString(RowTrn)
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 4
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 10
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                                ' The PAGE footer row takes up all the height left on the page.
                                ' Example: PAGEREST = 40 gives a row of 16 + 40 = 56, which pushes
                                ' the next title to the top of a new page.
                                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                                Pag = Pag + 1
                                ' SignHeight grows by one full page height for each break, and
                                ' PAGEREST is reset to the full page for the new title block.
                                QuareTecMdl01.SignHeight = QuareTecMdl01.SignHeight + PAGEHIGH
                                PAGEREST = PAGEHIGH
                                MTIT = "1"
                                ExcelTitle()
                                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                                ' PAGTRN = "Y" is set before ExcelClmTle, telling it that the
                                ' column titles are being repeated after a page break.
                                PAGTRN = "Y"
                                ExcelClmTle()
                                If IsDBNull(Text874.Text) = False And Trim(Text874.Text) <> "" Then
                                    RowTrn = RowTrn + 1
                                    Range1 = "A" & System.Convert.ToString(RowTrn)
                                    Range2 = "D" & System.Convert.ToString(RowTrn)
                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                                    oXL.Range(Range1).RowHeight = LINH
                                    oXL.Range(Range1).Value = ""
                                    Range1 = "E" & System.Convert.ToString(RowTrn)
                                    Range2 = "J" & System.Convert.ToString(RowTrn)
                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).HorizontalAlignment = 3
                                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                    oXL.Range(Range1).Font.Size = FONTSZ
                                    oXL.Range(Range1).Font.Bold = False
                                    oXL.Range(Range1).VerticalAlignment = 3
                                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlContinuous
                                    oXL.Range(Range1).RowHeight = LINH
                                    oXL.Range(Range1).Text = Text874.Text
                                    PAGEREST = PAGEREST - LINH
                                End If
                            End If
                        Next
                        QuareTecMdl01.Rs4.MoveNext()
                        NowRec = NowRec + 1
                        ' After MoveNext, a position equal to RecordCount means the cursor is on
                        ' the last record. Example: with 5 records, reaching the fifth sets EndRec
                        ' to "Y" before that record's lines are written. The Rect = 1 branch does
                        ' not make this check.
                        If QuareTecMdl01.Rs4.AbsolutePosition = QuareTecMdl01.Rs4.RecordCount Then ExpTableStru.EndRec = "Y"
                    End If
                Else
                    QuareTecMdl01.Rs4.MoveNext()
                    If QuareTecMdl01.Rs4.AbsolutePosition = QuareTecMdl01.Rs4.RecordCount Then ExpTableStru.EndRec = "Y"
                End If
            End While
            ' Only these eight print forms get the closing section from ExcelInvP3, which runs
            ' after every item row has been written.
            If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then ExcelInvP3()
            ' Rs4 and Conn4 are closed once all rows are written, and RsOp4 = "N" marks them
            ' closed.
            QuareTecMdl01.Rs4.Close()
            QuareTecMdl01.Conn4.Close()
            QuareTecMdl01.RsOp4 = "N"
            If QuareTecMdl01.CaseType = "RT" Then
                ' The RT total text is built from Text430 to Text447. When "TOTAL: " plus those
                ' fields runs past 110 characters, the first nine fields go into FASNME and the
                ' last nine into OMK; otherwise FASNME holds them all and OMK is blank.
                VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
                If Len(VOTP1) > 110 Then
                    FASNME = Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
                    OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
                Else
                    FASNME = Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
                    OMK = ""
                End If
                ' Apart from the two named GoVer values, PIMORE2.MDB is opened on its own Jet
                ' connection. For those two values, the shared TempConn from ExpModule1 is used
                ' instead, and it is not closed afterwards.
                If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                    ExpBrarorexA.AdoPiMore2()
                    QuareTecMdl01.Mdb20 = QuareTecMdl01.OperDir & "PIMORE2.MDB;"
                    QuareTecMdl01.Conn20 = New ADODB.Connection()
                    QuareTecMdl01.Rs20 = New ADODB.Recordset()
                    QuareTecMdl01.Conn20.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & QuareTecMdl01.Mdb20 & "Jet OLEDB:Database Password=" & QuareTecMdl01.PSWD & ";")
                    ' Seek needs a server-side cursor, a chosen Index and a table-direct open
                    ' (options 512), with keyset cursor 1 and optimistic lock 3, so all three are
                    ' set before Open.
                    QuareTecMdl01.Rs20.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    QuareTecMdl01.Rs20.Index = "PINUMBER"
                    QuareTecMdl01.SqlString20 = "PIRECORD"
                    QuareTecMdl01.Rs20.Open(QuareTecMdl01.SqlString20, QuareTecMdl01.Conn20, 1, 3, 512)
                    QuareTecMdl01.RsOp20 = "Y"
                Else
                    ExpModule1.TempMdb = QuareTecMdl01.OperDir & "PIMORE2.MDB"
                    ExpModule1.TempsqlStr = "PIRECORD"
                    ExpModule1.CheckDbConnecting()
                    QuareTecMdl01.Rs20 = New ADODB.Recordset()
                    QuareTecMdl01.Rs20.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    QuareTecMdl01.Rs20.Index = "PINUMBER"
                    QuareTecMdl01.Rs20.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, 1, 3, 512)
                    QuareTecMdl01.RsOp20 = "Y"
                End If
                ' The row is looked up by PI number and batch; EOF after the seek means no row
                ' exists yet for that pair.
                QuareTecMdl01.Rs20.Seek(New Object() {PPINO, ExpTableStru.PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                If QuareTecMdl01.Rs20.EOF Then
                    QuareTecMdl01.Rs20.AddNew()
                    ' A new row is filled first: type 202 (ADO adVarWChar) fields get "" and all
                    ' other fields get 0, so no field is saved as null before the keys and totals
                    ' are set.
                    For I = 0 To QuareTecMdl01.Rs20.Fields.Count - 1
                        If QuareTecMdl01.Rs20.Fields(I).Type = 202 Then QuareTecMdl01.Rs20.Fields(I).Value = "" Else QuareTecMdl01.Rs20.Fields(I).Value = 0
                    Next
                    QuareTecMdl01.Rs20.Fields("PINUMBER").Value = ExpTableStru.PINO
                    QuareTecMdl01.Rs20.Fields("BATCH").Value = ExpTableStru.PKTRN
                    QuareTecMdl01.Rs20.Fields("QTYDS1").Value = FASNME
                    QuareTecMdl01.Rs20.Fields("QTYDS2").Value = OMK
                    QuareTecMdl01.Rs20.Fields("INVAMT").Value = TAMT
                    QuareTecMdl01.Rs20.Fields("PKCTN").Value = TTPKG
                    QuareTecMdl01.Rs20.Fields("TGW").Value = TTGW
                    QuareTecMdl01.Rs20.Fields("TMEA").Value = TTMEA
                    QuareTecMdl01.Rs20.Update()
                Else
                    ' On an existing row, each null field is replaced in the same way and saved at
                    ' once. The totals are then overwritten with this run's values.
                    For I = 0 To QuareTecMdl01.Rs20.Fields.Count - 1
                        If IsDBNull(QuareTecMdl01.Rs20.Fields(I).Value) Then
                            If QuareTecMdl01.Rs20.Fields(I).Type = 202 Then QuareTecMdl01.Rs20.Fields(I).Value = "" Else QuareTecMdl01.Rs20.Fields(I).Value = 0
                            QuareTecMdl01.Rs20.Update()
                        End If
                    Next
                    QuareTecMdl01.Rs20.Fields("QTYDS1").Value = FASNME
                    QuareTecMdl01.Rs20.Fields("QTYDS2").Value = OMK
                    QuareTecMdl01.Rs20.Fields("INVAMT").Value = TAMT
                    QuareTecMdl01.Rs20.Fields("PKCTN").Value = TTPKG
                    QuareTecMdl01.Rs20.Fields("TGW").Value = TTGW
                    QuareTecMdl01.Rs20.Fields("TMEA").Value = TTMEA
                    QuareTecMdl01.Rs20.Update()
                End If
                QuareTecMdl01.Rs20.Close()
                If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then QuareTecMdl01.Conn20.Close()
                QuareTecMdl01.RsOp20 = "N"
            End If
            Me.Text = "EXCEL 現正與印表機溝通 !!   "
            ' A4 is used when OptPaper0 is checked and Letter otherwise. The two differ only in
            ' bottom margin, which is why PAGEHIGH was chosen by the same option.
            If OptPaper0.Checked = True Then
                oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                oSheet.DisplayPageBreaks = True
                oSheet.PageSetup.LeftMargin = 28.0
                oSheet.PageSetup.RightMargin = 1.0
                oSheet.PageSetup.TopMargin = 28.8
                oSheet.PageSetup.BottomMargin = 23.2
                oSheet.PageSetup.CenterHorizontally = True
            Else
                oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
                oSheet.DisplayPageBreaks = True
                oSheet.PageSetup.LeftMargin = 28.0
                oSheet.PageSetup.RightMargin = 1.0
                oSheet.PageSetup.TopMargin = 28.8
                oSheet.PageSetup.BottomMargin = 43.2
                oSheet.PageSetup.CenterHorizontally = True
            End If
            ' XlsOpen = "Y" marks the workbook as still open. UserControl and Visible hand Excel
            ' over to the user, so the instance stays open after this method returns.
            XlsOpen = "Y"
            oXL.UserControl = True
            oXL.Visible = True
            CmdEnd.Visible = True
            CmdEnd.Text = "轉好了, 請點一下這裏 !!"
            ' CmdEnd is positioned and sized by the screen-scale factors, so it lands in the same
            ' relative spot at any resolution.
            CmdEnd.Top = CInt(QuareTecMdl01.ScrRate * 3750)
            CmdEnd.Left = CInt(QuareTecMdl01.ScrRate2 * 1500)
            CmdEnd.Height = CInt(QuareTecMdl01.ScrRate * 500)
            CmdEnd.Width = CInt(QuareTecMdl01.ScrRate2 * 2000)
        End If
    End Sub
End Class
