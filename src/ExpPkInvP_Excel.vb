' Lays out an invoice or proforma as an Excel worksheet from the records of Rs4, one sheet row per
' printed line, and for RT cases also stores the invoice totals in the PIRECORD table. ExcelInvP
' may first recompute amounts for ST-type cases and let the user stop. It then sizes columns A–J
' from measured field widths and walks Rs4, counting the lines each record needs before it writes
' remark rows and passes each line to FldKind. Page breaks are tracked by hand: PAGEREST holds the
' height left on the current page, and each written row subtracts LINH from it. RowTrn, Pag, MTIT
' and xxi are shared with the title, heading and line helpers, so each must be set before those
' calls.
Imports ADODB
Imports System.Data.SqlClient
Imports System.Math
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs1, Conn1, Rs4 and Conn4 to be open on entry, because the continue path closes all
    ''' four.
    ''' </summary>
    Sub ExcelInvP()
        Dim Iii As Integer

        ' ToPrt starts at "Y", so every case goes on to build the sheet unless the user declines
        ' after an ST-type recompute.
        ToPrt = "Y"
        If QuareTecMdl01.CaseType = "STA" Or QuareTecMdl01.CaseType = "STB" Or QuareTecMdl01.CaseType = "STM" Then
            ' Only STA, STB and STM recalculate, through Rs4ChangeToRs7ThenToRs4. If NewDci then
            ' differs from ExpTableStru.MDCI, the new totals go into the window title and the
            ' message box asks the user to press Yes to continue or No to stop.
            Call Rs4ChangeToRs7ThenToRs4()

            If NewDci <> ExpTableStru.MDCI Then
                Me.Text = " 總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & TAMTCBC & "  [成交價]: " & TAMT
                QuareTecMdl01.MsgResponse = MsgBox("此張 INVOICE 重算後金額如最上面所示 ! [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo, Nothing)
                If QuareTecMdl01.MsgResponse = MsgBoxResult.Yes Then
                    ToPrt = "Y"
                Else
                    ToPrt = "N"
                End If
            End If
        End If
        ' Declining calls CloseRsConn, closes the form, hands control back through
        ' CallPiRcReturnToPkstm and leaves before any Excel object exists. On continue, only Rs1
        ' and Conn1 are released here, and RsOp1 = "N" records that they are closed.
        If ToPrt <> "Y" Then
            Call CloseRsConn()
            Me.Close()
            Call CallPiRcReturnToPkstm()
            Exit Sub
        Else
            QuareTecMdl01.Rs1.Close()
            QuareTecMdl01.Conn1.Close()
            QuareTecMdl01.RsOp1 = "N"
        End If

        If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
            Call MexicoQty()
        End If
        ' Hides Label10 through Label130 and Text10 through Text130 by building their names, so
        ' Iii = 5 gives "Label15" and "Text15". Every one of these controls must exist, because
        ' Controls(name) returns Nothing for an unknown name and setting Visible on it would
        ' throw.
        For Iii = 0 To 30
            Me.Controls("Label1" & CStr(Iii)).Visible = False
            Me.Controls("Text1" & CStr(Iii)).Visible = False
        Next Iii
        ControlHide()
        ' Must run before the width math below, which reads FldLen1–FldLen9 and EaMLen. Each
        ' column width is a measured length plus padding, divided by the same divisor. For
        ' example, FldLen1 = 1000 and EaMLen = 292 give 1292 / 129.17118 ≈ 10.0 for column A.
        Call ExcelInvFldLen()
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        ' Column C gets width 0, which hides it in Excel, whenever any OptNbr option is checked.
        ' The exception is an RT case with OptRmk0 checked, which keeps C sized the same way as A,
        ' B and D.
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
        FldChr5 = (FldLen5 + EaMLen / 2) / 129.17118
        FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
        FldChr7 = (FldLen9 + EaMLen / 2) / 129.17118
        FldChr8 = (FldLen7 + EaMLen / 2) / 129.17118
        FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
        FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118

        ' Page height depends on Version and paper. CN uses 734.855 when OptPaper0 (A4) is checked
        ' and 669 otherwise; other versions use 805 for A4 and 734.855 otherwise. Keep this
        ' consistent with the paper size chosen in page setup at the end.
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
        ' LINH is the height of every single-line row written here. PAGEREST starts at a full page
        ' and drops by LINH per row. RowTrn is the last used sheet row and is incremented before
        ' every write, so the first row written is row 1. SignHeight grows by one PAGEHIGH at each
        ' page break.
        LINH = 16
        PAGEREST = PAGEHIGH
        SignHeight = 0
        RowTrn = 0
        ' Starts a new Excel instance with one workbook and writes only to its first sheet.
        ' Gridlines are switched off so that only the borders set below appear.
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

        ' Rect = 1 and Pag = 1 route the first record through the title path. EndRec stays "N"
        ' until the walk reaches the last record.
        HAVEPRT = "Y"
        Rect = 1
        Pag = 1
        ExpTableStru.EndRec = "N"
        ' After the recompute, ST-type cases requery Rs4 and switch the index that sets the walk
        ' order: BRCN when TaxIndex is "Y", otherwise ITMREC.
        If QuareTecMdl01.CaseType = "STA" Or QuareTecMdl01.CaseType = "STB" Or QuareTecMdl01.CaseType = "STM" Then
            If TaxIndex = "Y" Then
                Rs4.Requery()
                Rs4.Index = "BRCN"
            Else
                Rs4.Requery()
                Rs4.Index = "ITMREC"
            End If
        End If
        ' Trec only feeds the progress bar. NowRec counts only records with nonzero PSHQTY, so
        ' skipped records do not move the bar.
        Trec = Rs4.RecordCount
        Rs4.MoveFirst()
        NowRec = 1
        Call ShowProgressBar()
        While Rs4.EOF = False
            ' The percentage is NowRec / Trec * 100; for example, record 3 of 12 shows 25. The
            ' label repeats the same counts as text.
            ProgressBar1.Value = (NowRec / Trec) * 100
            LabelBar.Text = "步驟 (3) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
            ' TtlLin counts the sheet lines this record takes: one for its first description line,
            ' plus extra description, brand and NCM lines added below.
            TtlLin = 1
            ' A record with PSHQTY 0 writes nothing and is only stepped past.
            If Rs4.Fields("PSHQTY").Value <> 0 Then
                ' OMK3 is the first 70 characters of OTL1, except in ST-type cases with TaxIndex
                ' "Y", which never print it. When set, it becomes a bold full-width row ahead of
                ' the record's lines.
                If QuareTecMdl01.CaseType = "STA" Or QuareTecMdl01.CaseType = "STB" Or QuareTecMdl01.CaseType = "STM" Then
                    If TaxIndex = "Y" Then
                        OMK3 = ""
                    Else
                        If Not IsDBNull(Rs4.Fields("OTL1").Value) And Rs4.Fields("OTL1").Value <> "" Then
                            OMK3 = Mid(Rs4.Fields("OTL1").Value, 1, 70)
                        Else
                            OMK3 = ""
                        End If
                    End If
                Else
                    If Not IsDBNull(Rs4.Fields("OTL1").Value) And Rs4.Fields("OTL1").Value <> "" Then
                        OMK3 = Mid(Rs4.Fields("OTL1").Value, 1, 70)
                    Else
                        OMK3 = ""
                    End If
                End If

                ' OMK and OMK2 take the first 90 characters of BTL1 and BTL2, but only for ST-type
                ' cases. Every other case clears them, so no extra remark rows are written.
                If QuareTecMdl01.CaseType = "STA" Or QuareTecMdl01.CaseType = "STB" Or QuareTecMdl01.CaseType = "STM" Then
                    If Not IsDBNull(Rs4.Fields("BTL1").Value) And Rs4.Fields("BTL1").Value <> "" Then
                        OMK = Mid(Rs4.Fields("BTL1").Value, 1, 90)
                    Else
                        OMK = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("BTL2").Value) And Rs4.Fields("BTL2").Value <> "" Then
                        OMK2 = Mid(Rs4.Fields("BTL2").Value, 1, 90)
                    Else
                        OMK2 = ""
                    End If
                Else

                    OMK = ""
                    OMK2 = ""

                End If
                ' SASOINV reads SDES1 and SDES2, so a record takes at most two description lines
                ' there. Other forms read ten fields whose prefix follows the description option:
                ' DESP for OptDes0, DESE for OptDes1, DESC for OptDes2, otherwise DES. Format(Iii,
                ' "##") yields names such as DESE3 or DES10.
                If ExpTableStru.PRTFORM = "SASOINV" Then
                    For Iii = 1 To 2

                        DESVAR1 = "SDES" & Format(Iii, "##")
                        If Iii > 1 Then
                            If Not IsDBNull(Rs4.Fields(DESVAR1).Value) And Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                                TtlLin = TtlLin + 1
                            End If
                        End If
                    Next Iii
                Else
                    For Iii = 1 To 10

                        If OptDes0.Checked = True Then
                            DESVAR1 = "DESP" & Format(Iii, "##")
                        Else
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESE" & Format(Iii, "##")
                            Else
                                If OptDes2.Checked = True Then
                                    DESVAR1 = "DESC" & Format(Iii, "##")
                                Else
                                    DESVAR1 = "DES" & Format(Iii, "##")
                                End If
                            End If
                        End If
                        If Iii > 1 Then
                            If IsDBNull(Rs4.Fields(DESVAR1).Value) Then
                                Rs4.Fields(DESVAR1).Value = ""
                                Rs4.Update()
                            End If
                            If Not IsDBNull(Rs4.Fields(DESVAR1).Value) And Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                                TtlLin = TtlLin + 1
                            End If
                        End If
                    Next Iii
                End If
                ' For ELBEFEN on PIFBND, a checked OptBnd1 always adds one brand line. The width
                ' of FBND plus "BRAND: ", scaled by 15 and held in Text64, replaces FldLen4 when
                ' it is wider, so later comparisons use the widest brand seen.
                If QuareTecMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs4.Fields("FBND").Value) Then
                            Text64.Text = g.MeasureString(Trim(Rs4.Fields("FBND").Value) & "BRAND: ", XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                            BndLin = 1
                        Else
                            BndLin = 1
                        End If
                    Else
                        BndLin = 0
                    End If
                Else
                    ' Other cases measure BRAND, MODELA, MODELB and YEA together. The brand takes
                    ' one line if its scaled width is below FldLen4, two lines otherwise, and none
                    ' when BRAND is null or OptBnd1 is unchecked. Text610 and Text611 keep the
                    ' widths of the two halves as well.
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                            Text64.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value) & Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                            Text610.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value), XFont).Width * 15
                            Text611.Text = g.MeasureString(Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        If Text64.Text > 0 Then
                            If CDbl(Text64.Text) < FldLen4 Then
                                BndLin = 1
                            Else
                                BndLin = 2
                            End If
                        Else
                            BndLin = 0
                        End If
                    Else
                        BndLin = 0
                    End If
                End If
                ' Example: DES2 and DES3 filled, a brand that fits column D and no NCM give TtlLin
                ' = 1 + 2 + 1 + 0 = 4.
                TtlLin = TtlLin + BndLin
                ' An RT case with Text58 "Y" gets one NCM line when NCMNBR is non-blank, except on
                ' the MEXICOPI and PRCEXCEL forms. This test and the ELLEVAN test below depend on
                ' different case types, so at most one of them adds a line.
                If ExpTableStru.PRTFORM <> "MEXICOPI" And ExpTableStru.PRTFORM <> "PRCEXCEL" Then
                    If QuareTecMdl01.CaseType = "RT" And Text58.Text = "Y" Then
                        If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then
                            NcmLin = 1
                        Else
                            NcmLin = 0
                        End If
                    Else
                        NcmLin = 0
                    End If
                Else
                    NcmLin = 0
                End If
                TtlLin = TtlLin + NcmLin
                ' ELLEVAN gets an NCM line under the same Text58 and NCMNBR rule, on every form.
                If QuareTecMdl01.CaseType = "ELLEVAN" And Text58.Text = "Y" Then
                    If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then
                        NcmLin = 1
                    Else
                        NcmLin = 0
                    End If
                Else
                    NcmLin = 0
                End If
                TtlLin = TtlLin + NcmLin
                ' When Rect is 1, the title is written first (MTIT "0" on page 1, "1" after), then
                ' the column headings. All of the record's lines then go to FldKind with MTIT "1",
                ' without the page-fit test the other branch makes. XFont is rebuilt at FONTSZ
                ' between ExcelTitle and ExcelClmTle.
                If Rect = 1 Then
                    If Pag = 1 Then
                        MTIT = "0"
                        Call ExcelTitle()
                    Else
                        MTIT = "1"
                        Call ExcelTitle()
                    End If
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    Call ExcelClmTle()
                    If Pag = 1 Then
                        ' On page 1 only, Text820 and Text821 each become a centered row merged
                        ' across A:J. The Text820 row gets a bottom border only when Text821 is
                        ' blank, so the pair always closes with a single line under the last row
                        ' written.
                        If Trim(Text820.Text) <> "" Then
                            RowTrn += 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            If Trim(Text821.Text) = "" Then
                                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                            End If
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Text820.Text
                            PAGEREST = PAGEREST - LINH
                        End If
                        If Trim(Text821.Text) <> "" Then
                            RowTrn += 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Text821.Text
                            PAGEREST = PAGEREST - LINH
                        End If

                    End If

                    ' A non-blank Text874 adds one row split into two merged blocks, A:D left
                    ' empty and E:J holding the text, both underlined. The same row is repeated
                    ' after every page break further down.
                    If Not IsDBNull(Text874.Text) And Trim(Text874.Text) <> "" Then
                        RowTrn += 1
                        Range1 = "A" & RowTrn : Range2 = "D" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = ""
                        Range1 = "E" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Text874.Text
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' Remark rows come in a fixed order. OMK3 is bold at FONTSZ with top and
                    ' bottom borders, then OMK and OMK2 follow at FONTSZ2. OMK gets its own bottom
                    ' border only when OMK2 is blank, so the pair shares one closing line. Each
                    ' row takes LINH from PAGEREST.
                    If OMK3 <> "" Then
                        RowTrn += 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = OMK3
                        PAGEREST = PAGEREST - LINH
                    End If

                    If OMK <> "" Then
                        RowTrn += 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ2
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        If Trim(OMK2) = "" Then
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                        End If
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = OMK
                        PAGEREST = PAGEREST - LINH
                    End If

                    If OMK2 <> "" Then
                        RowTrn += 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ2
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = OMK2
                        PAGEREST = PAGEREST - LINH
                    End If
                    ' FldKind runs once per counted line, with xxi holding the line number
                    ' 1..TtlLin. It works on the current Rs4 record, so MoveNext must wait until
                    ' every line is written.
                    MTIT = "1"
                    For Iii = 1 To TtlLin
                        xxi = Iii
                        Call FldKind()
                    Next Iii
                    Rs4.MoveNext()
                    NowRec = NowRec + 1
                Else
                    For Iii = 1 To TtlLin
                        xxi = Iii
                        If Iii = 1 Then
                            OmkLin = 1.5
                            If OMK3 <> "" Then
                                OmkLin = OmkLin + 1
                            End If
                            If OMK <> "" Then
                                OmkLin = OmkLin + 1
                            End If
                            If OMK2 <> "" Then
                                OmkLin = OmkLin + 1
                            End If
                        Else
                            OmkLin = 1.5
                        End If
                        If PAGEREST >= LINH * OmkLin Then
                            If Iii = 1 Then
                                If OMK3 <> "" Then
                                    RowTrn += 1
                                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).HorizontalAlignment = 1
                                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                    oXL.Range(Range1).Font.Size = FONTSZ
                                    oXL.Range(Range1).Font.Bold = True
                                    oXL.Range(Range1).VerticalAlignment = 3
                                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
                                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                    oXL.Range(Range1).RowHeight = LINH
                                    oXL.Range(Range1).Value = OMK3
                                    PAGEREST = PAGEREST - LINH
                                End If
                                If OMK <> "" Then
                                    RowTrn += 1
                                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).HorizontalAlignment = 1
                                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                    oXL.Range(Range1).Font.Size = FONTSZ2
                                    oXL.Range(Range1).Font.Bold = False
                                    oXL.Range(Range1).VerticalAlignment = 3
                                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                    If Trim(OMK2) = "" Then
                                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                    End If
                                    oXL.Range(Range1).RowHeight = LINH
                                    oXL.Range(Range1).Value = OMK
                                    PAGEREST = PAGEREST - LINH
                                End If
                                If OMK2 <> "" Then
                                    RowTrn += 1
                                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).HorizontalAlignment = 1
                                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                    oXL.Range(Range1).Font.Size = FONTSZ2
                                    oXL.Range(Range1).Font.Bold = False
                                    oXL.Range(Range1).VerticalAlignment = 3
                                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                    oXL.Range(Range1).RowHeight = LINH
                                    oXL.Range(Range1).Value = OMK2
                                    PAGEREST = PAGEREST - LINH
                                End If
                            End If
                            MTIT = "2"
                            Call FldKind()
                        Else
                            ' On a page break, Iii is stepped back so that Next retries the same
                            ' line on the new page. A negative PAGEREST is clamped to 0, and the
                            ' "PAGE n" row gets height LINH + PAGEREST to fill the rest of the
                            ' page; for example, PAGEREST 50 gives a row height of 66. Pag then
                            ' rises, PAGEREST resets to PAGEHIGH, and the title, headings and
                            ' Text874 row are repeated with MTIT "1" and PAGTRN "Y".
                            Iii = Iii - 1
                            If PAGEREST < 0 Then PAGEREST = 0
                            RowTrn += 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH + PAGEREST

                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                            Pag = Pag + 1
                            SignHeight = SignHeight + PAGEHIGH

                            PAGEREST = PAGEHIGH
                            MTIT = "1"
                            Call ExcelTitle()
                            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                            PAGTRN = "Y"
                            Call ExcelClmTle()
                            If Not IsDBNull(Text874.Text) And Trim(Text874.Text) <> "" Then
                                RowTrn += 1
                                Range1 = "A" & RowTrn : Range2 = "D" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                oXL.Range(Range1).RowHeight = LINH
                                oXL.Range(Range1).Value = ""
                                Range1 = "E" & RowTrn : Range2 = "J" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 3
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                oXL.Range(Range1).RowHeight = LINH
                                oXL.Range(Range1).Value = Text874.Text
                                PAGEREST = PAGEREST - LINH
                            End If
                        End If
                    Next Iii
                    ' When the new position equals RecordCount, the cursor sits on the last
                    ' record, so EndRec becomes "Y" before that record is handled. Example: with 5
                    ' records, moving onto the fifth gives 5 = 5. Past the last record, ADO
                    ' reports a negative adPosEOF, so the test does not match again.
                    Rs4.MoveNext()
                    NowRec = NowRec + 1
                    If Rs4.AbsolutePosition = Rs4.RecordCount Then
                        ExpTableStru.EndRec = "Y"
                    End If
                End If

            Else
                ' Zero-quantity records still move the cursor and apply the same last-record test.
                Rs4.MoveNext()
                If Rs4.AbsolutePosition = Rs4.RecordCount Then
                    ExpTableStru.EndRec = "Y"
                End If
            End If
        End While
        ' ExcelInvP3 runs only for the eight listed print forms. With any other form, the sheet
        ' ends after the last record's lines.
        If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
            Call ExcelInvP3()
        End If

        ' Rs4 and Conn4 are released once all rows are written, and RsOp4 "N" records that they
        ' are closed.
        Rs4.Close()
        Conn4.Close()
        QuareTecMdl01.RsOp4 = "N"

        ' For RT only, Text430–Text447 are joined into a quantity summary. If "TOTAL: " plus that
        ' text exceeds 110 characters, it is split: Text430–Text438 go into FASNME and
        ' Text439–Text447 into OMK. Otherwise everything goes into FASNME and OMK is emptied.
        ' Example: 18 fields of 6 characters give 7 + 108 = 115, so the split applies.
        If QuareTecMdl01.CaseType = "RT" Then
            VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            If Len(VOTP1) > 110 Then
                FASNME = Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
                OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            Else
                FASNME = Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
                OMK = ""
            End If
            ' Unless GoVer is LOCAL or AZURE, PIMORE2.MDB in OperDir is opened directly through
            ' the Jet 4.0 OLE DB provider with the PSWD password. Mdb20 carries its own trailing
            ' semicolon, which separates Data Source from the password part of the string.
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                AdoPiMore2()
                Mdb20 = OperDir & "PIMORE2.MDB;"
                Conn20 = New ADODB.Connection
                Rs20 = New ADODB.Recordset
                Conn20.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb20 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs20.CursorLocation = CursorLocationEnum.adUseServer
                Rs20.Index = "PINUMBER"
                SqlString20 = "PIRECORD"
                Rs20.Open(SqlString20, Conn20, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp20 = "Y"
            Else
                ' For LOCAL and AZURE, CheckDbConnecting is called with TempMdb and TempsqlStr
                ' set, and the table is then opened on TempConn. Both paths open PIRECORD
                ' table-direct with a server-side keyset cursor and set Index before Open, which
                ' Seek needs.
                TempMdb = OperDir & "PIMORE2.MDB"
                TempsqlStr = "PIRECORD"
                Call CheckDbConnecting()
                Rs20 = New ADODB.Recordset
                Rs20.CursorLocation = CursorLocationEnum.adUseServer
                Rs20.Index = "PINUMBER"
                Rs20.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp20 = "Y"
            End If
            ' Seek looks for the first row matching PPINO and ExpTableStru.PKTRN on the two-part
            ' PINUMBER index. EOF means no such row exists, so one is added.
            Rs20.Seek(New Object() {PPINO, ExpTableStru.PKTRN}, SeekEnum.adSeekFirstEQ)
            If Rs20.EOF = True Then
                Rs20.AddNew()
                ' A new row first has every field set, "" for type 202 (adVarWChar text) and 0 for
                ' any other type, so no column is left null. The key, the summary text, TAMT,
                ' TTPKG, TTGW and TTMEA are then stored.
                For Iii = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(Iii).Type = 202 Then
                        Rs20.Fields(Iii).Value = ""
                    Else
                        Rs20.Fields(Iii).Value = 0
                    End If
                Next Iii
                Rs20.Fields("PINUMBER").Value = ExpTableStru.PINO
                Rs20.Fields("BATCH").Value = ExpTableStru.PKTRN
                Rs20.Fields("QTYDS1").Value = FASNME
                Rs20.Fields("QTYDS2").Value = OMK
                Rs20.Fields("INVAMT").Value = TAMT
                Rs20.Fields("PKCTN").Value = TTPKG
                Rs20.Fields("TGW").Value = TTGW
                Rs20.Fields("TMEA").Value = TTMEA
                Rs20.Update()
            Else
                ' An existing row has only its null fields filled, text with "" and other types
                ' with 0, each saved at once. The summary and totals are then overwritten, while
                ' PINUMBER and BATCH are kept.
                For Iii = 0 To Rs20.Fields.Count - 1
                    If IsDBNull(Rs20.Fields(Iii).Value) Then
                        If Rs20.Fields(Iii).Type = 202 Then
                            Rs20.Fields(Iii).Value = ""
                        Else
                            Rs20.Fields(Iii).Value = 0
                        End If
                        Rs20.Update()
                    End If
                Next Iii

                Rs20.Fields("QTYDS1").Value = FASNME
                Rs20.Fields("QTYDS2").Value = OMK
                Rs20.Fields("INVAMT").Value = TAMT
                Rs20.Fields("PKCTN").Value = TTPKG
                Rs20.Fields("TGW").Value = TTGW
                Rs20.Fields("TMEA").Value = TTMEA
                Rs20.Update()
            End If

            ' Only the directly opened Conn20 is closed here. TempConn from the LOCAL/AZURE path
            ' stays open.
            Rs20.Close()
            If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then Conn20.Close()
            RsOp20 = "N"
        End If


        ' Page setup follows the same paper choice as PAGEHIGH: OptPaper0 selects A4, otherwise
        ' Letter. Letter gets a bottom margin of 43.2 instead of 23.2; the other margins and
        ' horizontal centering are the same.
        Me.Text = "EXCEL 現正與印表機溝通 !!   "
        If OptPaper0.Checked = True Then
            oSheet.PageSetup.PaperSize = XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 28.0#
            oSheet.PageSetup.RightMargin = 1.0#
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
            oSheet.PageSetup.CenterHorizontally = True
        Else
            oSheet.PageSetup.PaperSize = XlPaperSize.xlPaperLetter
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 28.0#
            oSheet.PageSetup.RightMargin = 1.0#
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 43.2
            oSheet.PageSetup.CenterHorizontally = True
        End If

        ' UserControl True keeps the Excel instance running when the program's references go away,
        ' and Visible hands the sheet to the user. XlsOpen "Y" records that a workbook is left
        ' open.
        XlsOpen = "Y"
        oXL.UserControl = True
        oXL.Visible = True

        ' The finish button says the conversion is done and asks the user to click it. Its Top and
        ' Height scale by ScrRate and its Left and Width by ScrRate2.
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 請點一下這裏 !!"
        CmdEnd.Top = QuareTecMdl01.ScrRate * 3750
        CmdEnd.Left = QuareTecMdl01.ScrRate2 * 1500
        CmdEnd.Height = QuareTecMdl01.ScrRate * 500
        CmdEnd.Width = QuareTecMdl01.ScrRate2 * 2000
    End Sub

End Class
