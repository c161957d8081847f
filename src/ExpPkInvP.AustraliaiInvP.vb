' Exports the shipped item lines of an Australia invoice from the Rs4 recordset into a new Excel
' workbook, then shows the workbook and a prompt button. AustraliaiInvP drives the process: it
' sizes seventeen columns, walks the records, and writes a totals row. It hands each line to
' AustraliaInvFldKind, which reads shared form state (MTIT, TtlLin, xxi, RowTrn, PAGEREST, PAGTRN)
' that must be set before each call. AustraliaInvFldLen runs first, and its outcome is checked
' through the AUTOOPEN and TOOLONG flags.
Imports Microsoft.Office.Interop

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Excel widths for columns O, P and Q, computed in AustraliaiInvP from the matching field
    ''' lengths plus EaMLen.
    ''' </summary>
    Dim FldChr15 As Object
    Dim FldChr16 As Object
    Dim FldChr17 As Object
    'Print For Printer Printer Tape 

    Dim AustraliaAmt As Object

    ''' <summary>
    ''' Builds the whole sheet in one pass and leaves Excel open and visible for the user.
    ''' </summary>
    Public Sub AustraliaiInvP()
        Dim K2 As Integer
        ' Hides the controls named by appending K2 to the prefix, so K2 = 5 hides Label15 and K2 =
        ' 10 hides Label110.
        For K2 = 0 To 30
            Controls("Label1" & K2).Visible = False
            Controls("Text1" & K2).Visible = False
        Next K2

        Call AustraliaInvFldLen()
        ' AUTOOPEN "X" stops before any workbook is made; TOOLONG "Y" also closes the connections
        ' and returns to the packing screen.
        If ExpTableStru.AUTOOPEN = "X" Then Exit Sub
        If TOOLONG = "Y" Then
            Call CloseRsConn()
            Call CallPiRcReturnToPkstm()
            Exit Sub
        End If
        Call ControlHide()
        ' Each width is (field length + EaMLen) / 129.17118, so a sum of 1291.7118 gives an Excel
        ' column width of 10.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        FldChr3 = (FldLen3 + EaMLen) / 129.17118
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        FldChr5 = (FldLen5 + EaMLen) / 129.17118
        FldChr6 = (FldLen6 + EaMLen) / 129.17118
        FldChr7 = (FldLen7 + EaMLen) / 129.17118
        FldChr8 = (FldLen8 + EaMLen) / 129.17118
        FldChr9 = (FldLen9 + EaMLen) / 129.17118
        FldChr10 = (FldLen10 + EaMLen) / 129.17118
        FldChr11 = (FldLen11 + EaMLen) / 129.17118
        FldChr12 = (FldLen12 + EaMLen) / 129.17118
        FldChr13 = (FldLen13 + EaMLen) / 129.17118
        FldChr14 = (FldLen14 + EaMLen) / 129.17118
        FldChr15 = (FldLen15 + EaMLen) / 129.17118
        FldChr16 = (FldLen16 + EaMLen) / 129.17118
        FldChr17 = (FldLen17 + EaMLen) / 129.17118
        '---------------------------
        HAVEPRT = "Y"
        TOPRINT = "Y"
        '---------------------------
        PAGEHIGH = 805
        '---------------------------
        LINH = 16
        '----Real Sign Position ??

        SignHeight = 0
        ' Page space starts full at 805; a line fits only while PAGEREST is at least LINH * 1.2 =
        ' 19.2.
        PAGEREST = PAGEHIGH
        '------------------
        oXL = New Microsoft.Office.Interop.Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)
        oXL.Windows.Application.ActiveWindow.DisplayGridlines = False

        ' Columns A to Q take widths FldChr1 to FldChr17 in order.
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
        oSheet.Range("M1").ColumnWidth = FldChr13
        oSheet.Range("N1").ColumnWidth = FldChr14
        oSheet.Range("O1").ColumnWidth = FldChr15
        oSheet.Range("P1").ColumnWidth = FldChr16
        oSheet.Range("Q1").ColumnWidth = FldChr17
        Call ShowProgressBar()
        Text57.Text = 1
        OptPage1.Checked = True
        RowTrn = 0
        ' Rect = 1 marks that no line is written yet, so the first qualifying record also prints
        ' the title and column headings.
        Rect = 1
        Pag = 1
        AustraliaQty = 0
        AustraliaAmt = 0
        '------------------Buttom Set
        K2 = 1

        ' Records are read in ITMREC index order; NowRec counts from 1 for progress, so record 3
        ' of 12 shows 25%.
        Rs4.Requery()
        Rs4.Index = "ITMREC"
        Rs4.MoveFirst()
        NowRec = 1
        While (Not Rs4.EOF)
            ProgressBar1.Value = NowRec / Trec * 100
            LabelBar.Text = "步驟 (4) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & _
                          "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"

            ' Only records with a non-zero PSHQTY are totalled and written; the amount adds QUP *
            ' PSHQTY, so 2.5 * 4 adds 10.
            If (Rs4.Fields("PSHQTY").Value <> 0) Then
                AustraliaQty = AustraliaQty + Rs4.Fields("PSHQTY").Value
                AustraliaAmt = AustraliaAmt + (Rs4.Fields("QUP").Value * Rs4.Fields("PSHQTY").Value)
                ' One line per record, so each loop over TtlLin runs once.
                TtlLin = 1
                XFont = New Font("Tahoma", 10)
                If (Rect = 1) Then
                    PAGTRN = "N"
                    Call AustraliaTitle()
                    Call AustraliaClmTle()
                    MTIT = "1"
                    K2 = 1
                    xxi = K2
                    '---------------Print Here
                    Call AustraliaInvFldKind()
                    Rect = Rect + 1
                    Rs4.MoveNext()
                    NowRec += 1
                Else
                    For K2 = 1 To TtlLin
                        xxi = K2
                        ' If too little room is left, this line is written in page-turn mode: the
                        ' remaining space is clamped at 0, SignHeight grows by a page, and
                        ' PAGEREST is refilled to 805.
                        If (PAGEREST >= LINH * 1.2) Then
                            MTIT = "2"
                            Call AustraliaInvFldKind()
                            If (TtlLin = xxi And OMK <> 0) Then
                            End If
                        Else
                            PAGTRN = "Y"
                            If PAGEREST < 0 Then
                                PAGEREST = 0
                            End If
                            SignHeight += PAGEHIGH
                            XFont = New Font("Tahoma", 10)
                            MTIT = "2"
                            Call AustraliaInvFldKind()
                            PAGTRN = "N"
                            PAGEREST = PAGEHIGH
                        End If
                    Next K2
                    Rs4.MoveNext()
                    NowRec += 1
                End If
            Else
                Rs4.MoveNext()
                NowRec += 1
            End If
        End While

        ' Draws a bottom border across A to Q under the last row written.
        Range1 = "A" & RowTrn
        Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9

        ' The totals row comes next: quantity in J, the MDLR label merged over M:N, and the amount
        ' in O, formatted so 12345.5 shows as 12,345.50.
        RowTrn += 1
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "Tahoma"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).Font.Color = Color.Red
        oXL.Range(Range1).Value = AustraliaQty

        Range1 = "M" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1, Range2).Font.Color = Color.Black
        oXL.Range(Range1, Range2).HorizontalAlignment = 4
        oXL.Range(Range1)().Text = "TOTAL: " & MDLR
        Range1 = "O" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "Tahoma"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).Font.Color = Color.Red
        oXL.Range(Range1).Value = Format(AustraliaAmt, "#,###,##0.00")
        '--------------------------

        oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
        oSheet.DisplayPageBreaks = True
        oSheet.PageSetup.LeftMargin = 15
        oSheet.PageSetup.RightMargin = 1
        oSheet.PageSetup.TopMargin = 28.8
        oSheet.PageSetup.BottomMargin = 23.2

        XlsOpen = "Y"
        ' Gives Excel to the user; XlsOpen records that the workbook is open.
        oXL.UserControl = True
        oXL.Visible = True
        CmdEnd.Visible = True
        ' PIQT "CMB" shows the combined-invoice wording on the button.
        If (PIQT = "CMB") Then
            CmdEnd.Text = "澳洲的合併 INVOICE 轉好了, 請點一下這裏 !!"
        Else
            CmdEnd.Text = "澳洲的INVOICE 轉好了, 請點一下這裏 !!"
        End If
        ' Sizes and places the button by the screen ratios ScrRate and ScrRate2.
        CmdEnd.Top = ScrRate * 3750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub
    ''' <summary>
    ''' Picks the write mode from MTIT: "1" loops xxi over all TtlLin lines, "2" writes the single
    ''' line whose xxi the caller set, and "3" writes nothing.
    ''' </summary>
    Sub AustraliaInvFldKind()
        If MTIT = "1" Then
            XFont = New Font("Tahoma", 10)
            For xxi = 1 To TtlLin
                Call AustraliaInvFldKindA()
                If (TtlLin = xxi And OMK <> 0) Then
                End If
            Next
        End If
        If MTIT = "2" Then
            Call AustraliaInvFldKindA()
        End If
        If MTIT = "3" Then
        End If
    End Sub
End Class
