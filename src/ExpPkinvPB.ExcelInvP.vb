' Lays out a packing invoice or PI as a new Excel worksheet built from the item rows in Rs4, and
' paginates it by hand rather than relying on Excel's page breaks. For STA/STB/STM cases it first
' recalculates the totals and may ask whether to continue. It then sets column widths from
' measured field lengths and counts the sheet lines each record needs. Titles, banner rows and
' remark rows are written before each record's lines, which FldKind writes one at a time. Shared
' fields RowTrn (last written row), PAGEREST (points left on the page), Pag, MTIT and xxi carry
' the layout state between this method and the writers it calls. At the end it runs ExcelInvP3 for
' some forms, saves RT totals into PIRECORD, applies the page setup and shows Excel.
Imports ADODB
Imports System.Data.OleDB
Imports System.Math
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlBordersIndex
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs1/Conn1 and Rs4/Conn4 to be open, with Rs4 holding the item rows. On the normal
    ''' path it closes all four; on cancel it hands cleanup to CloseRsConn, closes the form and
    ''' calls CallPiRcReturnToPkstm without creating a workbook.
    ''' </summary>
    Public Sub ExcelInvP()
        Dim i As Integer
        ' Starts as "Y", so every case type other than STA/STB/STM goes on to print; only the
        ' recalculation prompt below can change it to "N".
        ToPrt = "Y"
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
            ' Rs4ChangeToRs7ThenToRs4 recalculates the ST totals, and the NewDci/MDCI comparison
            ' decides whether the user has to be asked about the new amounts.
            Rs4ChangeToRs7ThenToRs4()
            If NewDci <> MDCI Then
                ' The form caption shows the three recalculated totals, with TAMTINV formatted
                ' with thousand separators, because the prompt text refers the user to the amounts
                ' shown at the top.
                Me.Text = " 總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & TAMTCBC & "  [成交價]: " & TAMT
                MsgResponse = MsgBox("此張 INVOICE 重算後金額如最上面所示 ! [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo)
                If MsgResponse = MsgBoxResult.Yes Then
                    ToPrt = "Y"
                Else
                    ToPrt = "N"
                End If
            End If
        End If
        ' Any answer other than Yes exits here, before Rs1 and Conn1 are closed below.
        If ToPrt <> "Y" Then
            Call CloseRsConn()
            Me.Close()
            Call CallPiRcReturnToPkstm()
            Exit Sub
        End If
        ' RsOp1 is set to "N" right after the close so the flag matches the recordset's real
        ' state.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        ' MexicoQty runs only for the two Mexico forms, and it runs before the field widths are
        ' measured.
        If PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
            Call MexicoQty()
        End If
        ' Hides the controls named Label10..Label130 and Text10..Text130; for example, i = 5 gives
        ' "Label15". The string indexer of Controls returns Nothing for an unknown name, so every
        ' one of these 31 pairs must exist on the form.
        For i = 0 To 30
            Me.Controls("Label1" & i).Visible = False
            Me.Controls("Text1" & i).Visible = False
        Next i
        Call ControlHide()
        Call ExcelInvFldLen()
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        FldChr3 = (FldLen3 + EaMLen) / 129.17118
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        FldChr5 = (FldLen5 + EaMLen) / 129.17118
        FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
        FldChr7 = (FldLen7 + EaMLen / 2) / 129.17118
        FldChr8 = (FldLen10 + EaMLen / 2) / 129.17118
        FldChr9 = (FldLen8 + EaMLen / 2) / 129.17118
        FldChr10 = (FldLen10 + EaMLen / 2) / 129.17118
        FldChr11 = (FldLen9 + EaMLen / 2) / 129.17118
        ' PAGEHIGH is the page height in points that pagination counts down from. OptPaper0
        ' matches the A4 setup at the end of this method and the other option matches Letter. With
        ' the CN version A4 gets 734.855 and Letter 669; otherwise A4 gets 805 and Letter 734.855.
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
        ' Every single-line row written here is LINH = 16 points high and is charged against
        ' PAGEREST. RowTrn = 0 means no row has been written yet, because each writer increments
        ' it before use. SignHeight adds up the heights of the pages already finished.
        LINH = 16
        PAGEREST = PAGEHIGH
        SignHeight = 0
        RowTrn = 0
        ' Starts a new Excel instance with one new workbook and uses only its first worksheet.
        oXL = New Microsoft.Office.Interop.Excel.Application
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
        oSheet.Range("K1").ColumnWidth = FldChr11
        ' Rect, Pag and EndRec are shared with the called writers. While Rect is 1, each record
        ' takes the title branch in the loop; any other value selects the page-fitting branch.
        HAVEPRT = "Y"
        Rect = 1
        Pag = 1
        EndRec = "N"
        ' For ST cases Rs4 is requeried before its index is set: BRCN when TaxIndex is "Y",
        ' otherwise ITMREC, which sets the order in which records are laid out.
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
            If TaxIndex = "Y" Then
                Rs4.Requery()
                Rs4.Index = "BRCN"
            Else
                Rs4.Requery()
                Rs4.Index = "ITMREC"
            End If
        End If
        ' NowRec is 1-based, so the progress bar reaches 100 on the last record. Example: with
        ' Trec = 8 and NowRec = 2 the bar shows 25.
        Trec = Rs4.RecordCount
        Rs4.MoveFirst()
        NowRec = 1
        ShowProgressBar()
        While Not Rs4.EOF
            ProgressBar1.Value = NowRec / Trec * 100
            LabelBar.Text = "步驟 (3) 資料庫共有 " & Trec & " 筆資料, " & Chr(13) & Chr(10) & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
            ' TtlLin counts the sheet lines this record will take: one for the first description
            ' line, plus extra description, brand and NCM lines. It is worked out before anything
            ' is written so the space check below can use it.
            TtlLin = 1
            ' OMK3 is the first 70 characters of OTL1, written as a bold full-width row above the
            ' record. It stays empty for ST cases ordered by BRCN.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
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
            ' OMK and OMK2 are the first 90 characters of BTL1 and BTL2. They become remark rows
            ' in FONTSZ2 and are filled only for ST cases.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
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
            ' For SASOINV only SDES2 can add a line, because the i = 1 pass does nothing, so at
            ' most one extra line is added. Format(i, "##") gives unpadded numbers, so field names
            ' run from …1 to …10.
            If PRTFORM = "SASOINV" Then
                For i = 1 To 2
                    DESVAR1 = "SDES" & Format(i, "##")
                    If i > 1 Then
                        If Not IsDBNull(Rs4.Fields(DESVAR1).Value) And Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                Next i
            Else
                ' The description field set comes from the option buttons: OptDes0 uses DESP,
                ' OptDes1 DESE, OptDes2 DESC, and any other choice DES. For example, i = 2 with
                ' OptDes1 gives "DESE2". DESVAR2 is set here but is not read in this method.
                For i = 1 To 10
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format(i, "##")
                        DESVAR2 = "DESC" & Format(i, "##")
                    Else
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESE" & Format(i, "##")
                            DESVAR2 = "DESC" & Format(i, "##")
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format(i, "##")
                                DESVAR2 = "DESC" & Format(i, "##")
                            Else
                                DESVAR1 = "DES" & Format(i, "##")
                                DESVAR2 = "DESC" & Format(i, "##")
                            End If
                        End If
                    End If
                    If i > 1 Then
                        If IsDBNull(Rs4.Fields(DESVAR1).Value) Then
                            Rs4.Fields(DESVAR1).Value = ""
                            Rs4.Update()
                        End If
                        If Not IsDBNull(Rs4.Fields(DESVAR1).Value) And Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                Next i
            End If
            ' For SAYO PIFBND the brand row is FBND with "BRAND: ", measured in XFont and scaled
            ' by 15. If it is wider than FldLen4, FldLen4 is widened for later comparisons, but
            ' column D keeps the width already set. BndLin is 1 either way when OptBnd1 is
            ' checked.
            If CaseType = "SAYO" And PRTFORM = "PIFBND" Then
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
                ' Measures BRAND+MODELA+MODELB+YEA in XFont, scaled by 15, and also its two
                ' halves, keeping the widths in Text64, Text610 and Text611. If the text fits
                ' within FldLen4 it takes one line, otherwise two. Example: a width of 150 × 15 =
                ' 2250 against FldLen4 = 2000 gives BndLin = 2.
                If OptBnd1.Checked = True Then
                    If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                        Text64.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value) & Trim(Rs4.Fields("MODELB").Value) & _
                            Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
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
            TtlLin = TtlLin + BndLin
            ' NCM number lines count only for RT and ELLEVAN with Text58 "Y", and never for
            ' MEXICOPI or PRCEXCEL under RT. Each adds one line only when NCMNBR is not blank.
            If PRTFORM <> "MEXICOPI" And PRTFORM <> "PRCEXCEL" Then
                If CaseType = "RT" And Text58.Text = "Y" Then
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
            ' NcmLin is reused for the ELLEVAN check. Since CaseType cannot be both RT and
            ' ELLEVAN, the two additions together add at most one line.
            TtlLin = TtlLin + NcmLin
            If CaseType = "ELLEVAN" And Text58.Text = "Y" Then
                If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then
                    NcmLin = 1
                Else
                    NcmLin = 0
                End If
            Else
                NcmLin = 0
            End If
            TtlLin = TtlLin + NcmLin
            ' Title branch: ExcelTitle gets MTIT "0" on page 1 and "1" on later pages. XFont is
            ' then reset to FONTSZ before the column titles are written. This branch makes no
            ' page-space check.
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
                ' The Text820 and Text821 banner rows appear only on page 1 and are merged across
                ' A:K. Text820 gets a bottom border only when Text821 is blank, so the block is
                ' closed off only once.
                If Pag = 1 Then
                    If Trim(Text820.Text) <> "" Then
                        RowTrn += 1
                        Range1 = "A" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                        If Trim(Text821.Text) = "" Then
                            oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                        End If
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = Text820.Text
                        PAGEREST = PAGEREST - LINH
                    End If
                    If Trim(Text821.Text) <> "" Then
                        RowTrn += 1
                        Range1 = "A" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = Text821.Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
                ' The Text874 row leaves A:D blank and puts the text in E:K. It is repeated after
                ' every page break further down.
                If Not IsDBNull(Text874.Text) And Trim(Text874.Text) <> "" Then
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "D" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = ""
                    Range1 = "E" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = Text874.Text
                    PAGEREST = PAGEREST - LINH
                End If
                ' OMK3 is drawn bold in FONTSZ with both top and bottom borders. The OMK and OMK2
                ' rows below use FONTSZ2, and OMK gets a bottom border only when OMK2 is empty.
                If OMK3 <> "" Then
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 1
                    oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = OMK3
                    PAGEREST = PAGEREST - LINH
                End If
                If OMK <> "" Then
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ2
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                    If Trim(OMK2) = "" Then
                        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    End If
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = OMK
                    PAGEREST = PAGEREST - LINH
                End If
                If OMK2 <> "" Then
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ2
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = OMK2
                    PAGEREST = PAGEREST - LINH
                End If
                ' FldKind takes no arguments: MTIT "1" marks lines written in this branch, and xxi
                ' passes the line number from 1 to TtlLin. Every line is written without any
                ' page-fit check.
                MTIT = "1"
                For i = 1 To TtlLin
                    xxi = i
                    FldKind()
                Next i
                Rs4.MoveNext()
                NowRec = NowRec + 1
            Else
                For i = 1 To TtlLin
                    xxi = i
                    If i = 1 Then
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
                        If i = 1 Then
                            If OMK3 <> "" Then
                                RowTrn += 1
                                Range1 = "A" & RowTrn
                                Range2 = "K" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 1
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ
                                oXL.Range(Range1).Font.Bold = True
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 1
                                oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                                oXL.Range(Range1).RowHeight = LINH
                                oXL.Range(Range1).Text = OMK3
                                PAGEREST = PAGEREST - LINH
                            End If
                            If OMK <> "" Then
                                RowTrn += 1
                                Range1 = "A" & RowTrn
                                Range2 = "K" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 1
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ2
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                                If Trim(OMK2) = "" Then
                                    oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                                End If
                                oXL.Range(Range1).RowHeight = LINH
                                oXL.Range(Range1).Text = OMK
                                PAGEREST = PAGEREST - LINH
                            End If
                            If OMK2 <> "" Then
                                RowTrn += 1
                                Range1 = "A" & RowTrn
                                Range2 = "K" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 1
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ2
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                                oXL.Range(Range1).RowHeight = LINH
                                oXL.Range(Range1).Text = OMK2
                                PAGEREST = PAGEREST - LINH
                            End If
                        End If
                        ' MTIT "2" marks lines written through the page-fit branch.
                        MTIT = "2"
                        Call FldKind()
                    Else
                        ' Not enough room: decrementing i makes the For loop write the same line
                        ' again after the break, so no line is lost.
                        i = i - 1
                        ' The footer row absorbs whatever space is left, with a height of LINH +
                        ' PAGEREST, so the next title starts a new printed page. A negative
                        ' remainder is clamped to 0 so the footer never drops below LINH. Example:
                        ' PAGEREST = 20 gives a 36-point footer.
                        If PAGEREST < 0 Then
                            PAGEREST = 0
                        End If
                        RowTrn += 1
                        Range1 = "A" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        ' The new page's PAGEREST is reset before the title is written. PAGTRN is
                        ' set to "Y" before ExcelClmTle is called.
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "1"
                        Call ExcelTitle()
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        PAGTRN = "Y"
                        Call ExcelClmTle()
                        If Not IsDBNull(Text874.Text) And Trim(Text874.Text) <> "" Then
                            RowTrn += 1
                            Range1 = "A" & RowTrn
                            Range2 = "D" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = ""
                            Range1 = "E" & RowTrn
                            Range2 = "K" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 1
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Text = Text874.Text
                            PAGEREST = PAGEREST - LINH
                        End If
                    End If
                Next i
                Rs4.MoveNext()
                NowRec = NowRec + 1
                ' After MoveNext, AbsolutePosition equals RecordCount only when the cursor is on
                ' the last record, so EndRec is already "Y" while that last record is processed.
                ' Example: with 5 records, moving from 4 to 5 sets it.
                If Rs4.AbsolutePosition = Rs4.RecordCount Then
                    EndRec = "Y"
                End If
            End If
        End While
        ' ExcelInvP3 runs only for these forms, and it runs while Rs4 is still open.
        If PRTFORM = "INEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTEXCEL" _
                Or PRTFORM = "PIFBND" Or PRTFORM = "SASOINV" Or PRTFORM = "NTURMK" _
                Or PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
            Call ExcelInvP3()
        End If
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        ' RT only: builds the total quantity text from Text430..Text447. If "TOTAL: " plus all the
        ' parts is longer than 110 characters, Text430–438 go into FASNME and Text439–447 into
        ' OMK. Otherwise everything goes into FASNME and OMK is cleared. OMK is reused here for
        ' this purpose.
        If CaseType = "RT" Then
            VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) _
                & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) _
                & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) _
                & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) _
                & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            If Len(VOTP1) > 110 Then
                FASNME = Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) _
                & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) _
                & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
                OMK = Trim(Text439.Text) & Trim(Text440.Text) _
                    & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) _
                    & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            Else
                FASNME = Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) _
                & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) _
                & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) _
                & Trim(Text439.Text) & Trim(Text440.Text) _
                & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) _
                & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
                OMK = ""
            End If
            ' For GoVer values other than LOCAL and AZURE, PIRECORD is opened through a private
            ' password-protected Jet connection, which is why Conn20 is closed only in that case.
            ' Otherwise it uses the shared TempConn set up by CheckDbConnecting. The index is set
            ' before Open, and 512 is adCmdTableDirect, which Seek needs together with a
            ' server-side cursor.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then   '' 2016/07/22
                Call AdoPiMore2()
                Mdb20 = OperDir & "PIMORE2.MDB;"
                Conn20 = New ADODB.Connection
                Rs20 = New Recordset
                Conn20.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb20 + "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs20.CursorLocation = CursorLocationEnum.adUseServer
                Rs20.Index = "PINUMBER"
                SqlString20 = "PIRECORD"
                Rs20.Open(SqlString20, Conn20, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                RsOp20 = "Y"
            Else
                TempMdb = OperDir & "PIMORE2.MDB"
                TempsqlStr = "PIRECORD"
                Call CheckDbConnecting()
                Rs20 = New Recordset
                Rs20.CursorLocation = CursorLocationEnum.adUseServer
                Rs20.Index = "PINUMBER"
                Rs20.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                RsOp20 = "Y"
            End If
            ' Seeks the composite PINUMBER index with PPINO and PKTRN; EOF afterwards means there
            ' is no matching row.
            Rs20.Seek(New Object() {PPINO, PKTRN}, SeekEnum.adSeekFirstEQ)        '' 2016/09/29
            If Rs20.EOF Then
                ' New row: every field is pre-filled, with "" for type 202 (adVarWChar) and 0 for
                ' any other type, before the key and totals are written. The key written is PINO.
                Rs20.AddNew()
                For i = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(i).Type() = 202 Then
                        Rs20.Fields(i).Value = ""
                    Else
                        Rs20.Fields(i).Value = 0
                    End If
                Next i
                Rs20.Fields("PINUMBER").Value = PINO
                Rs20.Fields("BATCH").Value = PKTRN
                Rs20.Fields("QTYDS1").Value = FASNME
                Rs20.Fields("QTYDS2").Value = OMK
                Rs20.Fields("INVAMT").Value = TAMT
                Rs20.Fields("PKCTN").Value = TTPKG
                Rs20.Fields("TGW").Value = TTGW
                Rs20.Fields("TMEA").Value = TTMEA
                Rs20.Update()
            Else
                ' Existing row: each DBNull field is filled the same way and saved with its own
                ' Update, then the totals are overwritten. Either way exactly one PIRECORD row
                ' holds the latest totals.
                For i = 0 To Rs20.Fields.Count - 1
                    If IsDBNull(Rs20.Fields(i).Value) Then
                        If Rs20.Fields(i).Type() = 202 Then
                            Rs20.Fields(i).Value = ""
                        Else
                            Rs20.Fields(i).Value = 0
                        End If
                        Rs20.Update()
                    End If
                Next i
                Rs20.Fields("QTYDS1").Value = FASNME
                Rs20.Fields("QTYDS2").Value = OMK
                Rs20.Fields("INVAMT").Value = TAMT
                Rs20.Fields("PKCTN").Value = TTPKG
                Rs20.Fields("TGW").Value = TTGW
                Rs20.Fields("TMEA").Value = TTMEA
                Rs20.Update()
            End If
            Rs20.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then   '' 2016/07/22
                Conn20.Close()
            End If
            RsOp20 = "N"
        End If
        Me.Text = "EXCEL 現正與印表機溝通 !!   "
        ' The paper size follows OptPaper0, matching the PAGEHIGH choice at the start. The only
        ' difference between the two setups is the bottom margin, 23.2 against 43.2 points.
        If OptPaper0.Checked = True Then
            oSheet.PageSetup.PaperSize = XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 28
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
            oSheet.PageSetup.CenterHorizontally = True
        Else
            oSheet.PageSetup.PaperSize = XlPaperSize.xlPaperLetter
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 28
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 43.2
            oSheet.PageSetup.CenterHorizontally = True
        End If
        ' XlsOpen marks that a workbook is live. UserControl and Visible hand the Excel instance
        ' to the user, who prints or saves from it.
        XlsOpen = "Y"
        oXL.UserControl = True
        oXL.Visible = True
        ' CmdEnd's position and size are scaled by ScrRate and ScrRate2; for example, ScrRate =
        ' 0.1 puts its top at 375.
        Me.CmdEnd.Visible = True
        Me.CmdEnd.Text = "轉好了, 請點一下這裏 !!"
        Me.CmdEnd.Top = ScrRate * 3750
        Me.CmdEnd.Left = ScrRate2 * 1500
        Me.CmdEnd.Height = ScrRate * 500
        Me.CmdEnd.Width = ScrRate2 * 2000
    End Sub
End Class
